''' <summary>
''' Shows the data of the last reply, Form1.TextBox6, one value a line with its address from
''' Form1.NumericUpDown3 on. For codes 3 and 4 each pair of space-separated decimal bytes is joined
''' high byte first, as excel_yaz_code_3_4 joins them: "1 144 0 7 " gives 400 and 7. For the other
''' codes each space-separated value is listed as TextBox6 holds it; for codes 1 and 2 each value
''' is one byte of eight coils, so its line names the eight addresses it covers.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, code, start, count As Integer
        Dim values() As String
        Dim lines As String

        code = Form1.NumericUpDown2.Value
        start = Form1.NumericUpDown3.Value

        values = Form1.TextBox6.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        lines = ""
        count = 0

        If code = 3 Or code = 4 Then

            ' A lone byte left at the end makes no register and is not shown.
            For i = 0 To (values.Length \ 2) - 1
                lines = lines & (start + i) & " : " & (Val(values(i * 2)) * 256 + Val(values(i * 2 + 1))) & vbCrLf
                count = count + 1
            Next

        ElseIf code = 1 Or code = 2 Then

            ' Each group reads most significant bit first, so its first character is the highest
            ' of its eight addresses.
            For i = 0 To values.Length - 1
                lines = lines & (start + i * 8) & " - " & (start + i * 8 + 7) & " : " & values(i) & vbCrLf
                count = count + 1
            Next

        Else

            For i = 0 To values.Length - 1
                lines = lines & (start + i) & " : " & values(i) & vbCrLf
                count = count + 1
            Next

        End If

        Label1.Text = "Code " & code & " : " & count & " value(s)   Address : Value"
        TextBox1.Text = lines
        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = 0

        Button1.Select()

    End Sub

End Class
