''' <summary>
''' Shown by m_scala while the program is unregistered. It shows the program's title and version
''' and the machine's registration code, Form1.registers, in a read-only text box so the user can
''' copy it when asking for a key. It only shows; it reads and writes no key.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim title As String

        title = My.Application.Info.Title
        If title = "" Then
            title = My.Application.Info.AssemblyName
        End If

        Me.Text = "About " & title
        Label1.Text = title
        Label2.Text = "Version " & My.Application.Info.Version.ToString

        ' first() sets registers; it is read on every showing, since the box is reused.
        TextBox1.Text = Form1.registers

        Button1.Select()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

End Class
