''' <summary>
''' Value editor for function codes 6 (one register) and 16 (Form1.NumericUpDown4 registers). Each
''' row holds one register address, from Form1.NumericUpDown3 on, and its decimal value 0 to 65535.
''' OK writes every value as "high low " into Form1.TextBox2, high byte first, which is the text
''' send() reads. Example: 400 gives "1 144 ". Cancel or closing the box leaves TextBox2 unchanged.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, count As Integer

        ' Code 6 writes one register; code 16 writes as many as Form1 asks for.
        If Form1.NumericUpDown2.Value = 6 Then
            count = 1
        Else
            count = Form1.NumericUpDown4.Value
        End If

        Label1.Text = "Code " & Form1.NumericUpDown2.Value & " : " & count & " register value(s), 0 - 65535"

        DataGridView1.Rows.Clear()
        If count > 0 Then DataGridView1.Rows.Add(count)

        For i = 0 To count - 1
            DataGridView1.Rows(i).Cells(0).Value = (Form1.NumericUpDown3.Value + i).ToString
            DataGridView1.Rows(i).Cells(1).Value = "0"
        Next

        If count > 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        End If
        DataGridView1.Select()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i As Integer
        Dim value As Double
        Dim high, low As Integer
        Dim data As String
        Dim cell As Object

        ' A value still being typed is committed first.
        DataGridView1.EndEdit()

        data = ""

        For i = 0 To DataGridView1.RowCount - 1

            cell = DataGridView1.Rows(i).Cells(1).Value

            If IsNumeric(cell) = False Then
                MsgBox("Address " & DataGridView1.Rows(i).Cells(0).Value & " : value must be a number from 0 to 65535")
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
                Exit Sub
            End If

            value = CDbl(cell)

            If value < 0 Or value > 65535 Or value <> Int(value) Then
                MsgBox("Address " & DataGridView1.Rows(i).Cells(0).Value & " : value must be a whole number from 0 to 65535")
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
                Exit Sub
            End If

            high = value \ 256
            low = value Mod 256

            data = data & high & " " & low & " "

        Next

        Form1.TextBox2.Text = data

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
