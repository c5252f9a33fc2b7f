''' <summary>
''' Drives Form1's value editors and reply view against the device on COM1. Edit sets the function
''' code, start address 20 and count, and installs an OnDialog callback that fills whichever editor
''' opens and presses its accept button. It then raises a click on TextBox2 to open the editor,
''' sends, and waits for the good-reply counter in TextBox10 to rise by one. Each test then checks
''' the send box, the echoed reply in TextBox6, or the text a dialog showed.
''' </summary>
<Collection("Program")>
Public Class DialogTests

    ''' <summary>
    ''' One left-button click at 0,0, shared by every raised click in this class.
    ''' </summary>
    Private Shared ReadOnly Click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)

    ''' <summary>Opens the value editor with a click on TextBox2, lets fill set it and press OK, then sends.</summary>
    Private Shared Sub Edit(ByVal form As ZALDERO.Form1, ByVal code As Integer, ByVal count As Integer, ByVal fill As Action(Of Form))
        form.NumericUpDown2.Value = code
        form.NumericUpDown3.Value = 20
        form.NumericUpDown4.Value = count
        Harness.OnDialog = Sub(dialog)
                               fill(dialog)
                               dialog.AcceptButton.PerformClick()
                           End Sub
        ' The harness timer hands the opened editor to OnDialog, which fills it and accepts it, so
        ' TextBox2 holds the edited values before Send.
        Raise(form.TextBox2, "OnMouseClick", Click)
        ' Read before Send, so the wait below needs exactly one new good reply, whatever earlier
        ' sends counted.
        Dim good As Integer = Val(form.TextBox10.Text)
        form.Button1.PerformClick()
        Until(Function() Val(form.TextBox10.Text) = good + 1)
    End Sub

    <Fact>
    Public Sub TheRegisterEditorWritesWhatSendReads()
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        ' 400 in the register grid becomes the byte pair 1 144, since 1 × 256 +
                        ' 144 = 400; the same bytes come back in the reply box.
                        Edit(form, 6, 1, Sub(dialog) CType(dialog, ZALDERO.Form2).DataGridView1.Rows(0).Cells(1).Value = "400")
                        Assert.Equal("1 144 ", form.TextBox2.Text)
                        Assert.Equal("1 144 ", form.TextBox6.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub EachWriteCodeHasItsEditorAndOthersHaveNone()
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        ' With ten coils, checking item 0 sets the lowest bit of the first byte
                        ' and item 9 the second bit of the second byte, giving 00000001 00000010.
                        Edit(form, 15, 10, Sub(dialog)
                                               CType(dialog, ZALDERO.Form5).CheckedListBox1.SetItemChecked(0, True)
                                               CType(dialog, ZALDERO.Form5).CheckedListBox1.SetItemChecked(9, True)
                                           End Sub)
                        Assert.Equal("00000001 00000010 ", form.TextBox2.Text)
                        Edit(form, 5, 1, Sub(dialog) CType(dialog, ZALDERO.Form4).RadioButton1.Checked = True)
                        Assert.Equal("255 0 ", form.TextBox2.Text)
                        ' Function code 3 has no editor, so the click shows a message box instead
                        ' of opening a form.
                        form.NumericUpDown2.Value = 3
                        Harness.OnDialog = Nothing
                        Raise(form.TextBox2, "OnMouseClick", Click)
                        Assert.Equal("This function only support function code 5-6-15-16", Dialogs.Last())
                        ' The coils written above read back from the device.
                        form.NumericUpDown2.Value = 1
                        form.NumericUpDown4.Value = 10
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox6.Text = "00000001 00000010 ")
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheReplyViewListsRegistersByAddress()
        Harness.StartDevice()
        Dim shown As String = ""
        Harness.Run(Sub(form)
                        form.TextBox2.Text = "1 144 0 7 "
                        form.NumericUpDown2.Value = 16
                        form.NumericUpDown3.Value = 30
                        form.NumericUpDown4.Value = 2
                        ' Changing the function code above clears TextBox2, so the values are
                        ' typed again after it.
                        form.TextBox2.Text = "1 144 0 7 "
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox10.Text = "1")
                        form.NumericUpDown2.Value = 3
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox10.Text = "2")
                        Harness.OnDialog = Sub(dialog) shown = CType(dialog, ZALDERO.Form3).TextBox1.Text
                        Raise(form.TextBox6, "OnMouseClick", Click)
                        ' The view pairs each address from 30 with its register value: 1 144 is
                        ' 400 and 0 7 is 7.
                        Assert.Equal("30 : 400" & vbCrLf & "31 : 7" & vbCrLf, shown)
                    End Sub)
    End Sub

End Class
