''' <summary>
''' Value editor for function code 15 (write multiple coils). One tick per coil, Form1.NumericUpDown4
''' coils from address Form1.NumericUpDown3. OK writes one group of eight 0/1 characters per byte
''' into Form1.TextBox2, each group followed by a space, the first character worth 128 as send()
''' reads it. Coil k of the request (k from 0) is bit k Mod 8 of byte k \ 8, so it is character
''' 8 - (k Mod 8) of group k \ 8. Example: 10 coils with coils 0 and 9 on give
''' "00000001 00000010 ". Cancel or closing the box leaves TextBox2 unchanged.
''' </summary>
Public Class Form5

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim k, count As Integer

        count = Form1.NumericUpDown4.Value

        Label1.Text = "Code 15 : " & count & " coil(s), tick = ON"

        CheckedListBox1.BeginUpdate()
        CheckedListBox1.Items.Clear()

        For k = 0 To count - 1
            CheckedListBox1.Items.Add("Coil " & (Form1.NumericUpDown3.Value + k))
        Next

        CheckedListBox1.EndUpdate()

        If count > 0 Then
            CheckedListBox1.SelectedIndex = 0
        End If
        CheckedListBox1.Select()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim k, bit, byte_no, count, byte_count As Integer
        Dim data As String

        count = CheckedListBox1.Items.Count

        byte_count = count \ 8
        If byte_count * 8 < count Then
            byte_count = byte_count + 1
        End If

        data = ""

        For byte_no = 0 To byte_count - 1

            ' The group is written from bit 7 down to bit 0. Bits past the last coil stay 0.
            For bit = 7 To 0 Step -1
                k = byte_no * 8 + bit
                If k < count AndAlso CheckedListBox1.GetItemChecked(k) Then
                    data = data & "1"
                Else
                    data = data & "0"
                End If
            Next

            data = data & " "

        Next

        Form1.TextBox2.Text = data

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
