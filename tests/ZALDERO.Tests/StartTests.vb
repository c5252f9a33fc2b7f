''' <summary>
''' Checks what Form1 loads at start and keeps between runs. The cases are defaults and a warning
''' when configure.flt is missing or has a bad field, the settings its close writes, the machine
''' details it shows, and an unmatched key in registers.txt. Run deletes configure.flt unless
''' keepSettings is set, which is how a file written by one run's close, or by File.WriteAllText,
''' reaches the next start.
''' </summary>
<Collection("Program")>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutSettingsTakesDefaultsAndFillsTheMachineBox()
        File.Delete("registers.txt")
        Harness.Run(Sub(form)
                        ' Run removed configure.flt, so the load warns and falls back to COM1 at
                        ' 19200.
                        Assert.Contains("Configure.flt file is wrong! Please check your set value", Dialogs)
                        Assert.Equal("COM1", form.ComboBox1.Text)
                        Assert.Equal("19200", form.ComboBox2.Text)
                        Assert.Equal(Environment.MachineName, form.TextBox13.Text)
                        Assert.Equal(Environment.OSVersion.VersionString, form.TextBox15.Text)
                        Assert.NotEqual("", form.TextBox17.Text)
                        ' The id is read from /etc/machine-id, so this test needs a Linux host;
                        ' TextBox18 ends with it after a space.
                        Assert.EndsWith(" " & File.ReadAllText("/etc/machine-id").Trim(), form.TextBox18.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SettingsWrittenOnCloseComeBackOnTheNextStart()
        Harness.Run(Sub(form)
                        ' Index 3 of the rates is 2400 and index 2 of the parities is Even, as the
                        ' second run reads back.
                        form.ComboBox2.SelectedIndex = 3
                        form.ComboBox3.SelectedIndex = 2
                        form.NumericUpDown5.Value = 250
                        form.NumericUpDown7.Value = 40
                        ' Button5 adds a code 3 query for one register at address 0, the row
                        ' checked below.
                        form.Button5.PerformClick()
                        form.DataGridView1.Rows(0).Cells(1).Value = "Next Row"
                        form.CheckBox2.Checked = True
                        form.NumericUpDown9.Value = 3
                        form.CheckBox3.Checked = True
                        form.CheckBox4.Checked = True
                        form.NumericUpDown10.Value = 7
                    End Sub)
        ' keepSettings leaves the file the first run's close wrote, so no warning appears and each
        ' value returns.
        Harness.Run(Sub(form)
                        Assert.DoesNotContain("Configure.flt file is wrong! Please check your set value", Dialogs)
                        Assert.Equal("2400", form.ComboBox2.Text)
                        Assert.Equal("Even", form.ComboBox3.Text)
                        Assert.Equal(250, form.NumericUpDown5.Value)
                        Assert.Equal(40, form.NumericUpDown7.Value)
                        ' The last cell comes back as the integer 2, not as text.
                        Assert.Equal({"1;3;0;1;", "Next Row", "Wait", "1", 2}, Enumerable.Range(0, 5).Select(Function(i) form.DataGridView1.Rows(0).Cells(i).Value))
                        Assert.True(form.CheckBox2.Checked)
                        Assert.Equal(3, form.NumericUpDown9.Value)
                        Assert.Equal("Row Count Next Row", form.CheckBox4.Text)
                        Assert.True(form.CheckBox4.Visible)
                        Assert.Equal(7, form.NumericUpDown10.Value)
                    End Sub, keepSettings:=True)
    End Sub

    <Fact>
    Public Sub ABadSettingsFieldKeepsTheFieldsBeforeItAndSaysSo()
        ' One query, then a retry count that is no number.
        File.WriteAllText("configure.flt", "0%3%0%0%0%1000%10%0%1;3;0;1;%Same Row%1%" & String.Concat(Enumerable.Repeat("%%%", 15)) & "0%0%x%")
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        Assert.Contains("Configure.flt file is wrong! Please check your set value", Dialogs)
                        Assert.Equal("COM1", form.ComboBox1.Text)
                        Assert.Equal("2400", form.ComboBox2.Text)
                        Assert.Equal(2, form.DataGridView1.Rows(0).Cells(4).Value)
                        ' Code 3 at 0 is framed 01 03 00 00 00 01 84 0A: a byte above 127 crosses the link.
                        form.NumericUpDown2.Value = 3
                        form.NumericUpDown3.Value = 0
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox10.Text = "1")
                        ' TextBox7 and TextBox8 must still agree once the reply to that frame is
                        ' counted.
                        Assert.Equal(form.TextBox7.Text, form.TextBox8.Text)
                    End Sub, keepSettings:=True)
    End Sub

    <Fact>
    Public Sub AnUnmatchedKeyShowsTheMachineCodeInTheAboutBox()
        File.WriteAllText("registers.txt", "no key")
        Dim shown As String = ""
        ' Set before Run, so it also sees the about box the start opens; it gathers the text of
        ' every text box in each dialog.
        Harness.OnDialog = Sub(dialog) shown &= String.Join("|", dialog.Controls.OfType(Of TextBox)().Select(Function(box) box.Text))
        Harness.Run(Sub(form)
                        Assert.Equal("no key", form.TextBox19.Text)
                        ' The machine code is ten three-digit groups and a final 160, each joined
                        ' by a dash.
                        Assert.Matches("^(\d{3}-){10}160$", form.registers)
                        Assert.Contains(form.registers, shown)
                    End Sub)
        ' The key file is removed so that later starts find none.
        File.Delete("registers.txt")
    End Sub

End Class
