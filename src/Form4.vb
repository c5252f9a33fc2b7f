''' <summary>
''' Value editor for function code 5 (write single coil). OK writes "255 0 " for ON or "0 0 " for
''' OFF into Form1.TextBox2, the two space-ended bytes that send() expects. Cancel or closing the
''' box leaves TextBox2 unchanged.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The default instance is reused, and Load runs again on every ShowDialog, so the address
        ' is read fresh each time.
        Label1.Text = "Coil Address : " & Form1.NumericUpDown3.Value
        RadioButton2.Checked = True

        Button1.Select()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If RadioButton1.Checked = True Then
            Form1.TextBox2.Text = "255 0 "
        Else
            Form1.TextBox2.Text = "0 0 "
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
