''' <summary>
''' Exercises Form1's single and repeated sends through SerialPort1: the port settings, the captions
''' each function code sets, requests it refuses to frame, good replies from the device on COM1, and
''' bad replies from the scripted peer on COM2. Request only fills the code, start, count and value
''' boxes. Button1 then sends once, and the tests wait on the good counter in TextBox10 or the bad
''' counter in TextBox14. Framed builds peer replies with the form's own CRC_16, so a reply is well
''' formed unless a test breaks it on purpose.
''' </summary>
<Collection("Program")>
Public Class SerialTests

    ''' <summary>
    ''' Fills the request boxes without sending; values is the space-separated byte text read from
    ''' TextBox2, left empty for reads.
    ''' </summary>
    Private Shared Sub Request(ByVal form As ZALDERO.Form1, ByVal code As Integer, ByVal start As Integer, Optional ByVal count As Integer = 1, Optional ByVal values As String = "")
        form.NumericUpDown2.Value = code
        form.NumericUpDown3.Value = start
        form.NumericUpDown4.Value = count
        form.TextBox2.Text = values
    End Sub

    ''' <summary>A reply from the scripted device on COM2, with its CRC appended low byte first.</summary>
    Private Shared Function Framed(ByVal form As ZALDERO.Form1, ParamArray ByVal bytes As Byte()) As Byte()
        ' The CRC covers every byte given; the two appended bytes go low byte first, then the high
        ' byte taken by a right shift of eight.
        Dim crc As Long = form.CRC_16(bytes, bytes.Length)
        Return bytes.Concat({CByte(crc And 255), CByte(crc >> 8)}).ToArray()
    End Function

    <Fact>
    Public Sub PortSettingsReachTheSerialPort()
        Harness.Run(Sub(form)
                        ' Each combo box index picks one port property, so index 2 of the port
                        ' list is COM3 and index 10 of the rates is 115200; the port takes them
                        ' without any Send.
                        form.ComboBox1.SelectedIndex = 2
                        form.ComboBox2.SelectedIndex = 10
                        form.ComboBox3.SelectedIndex = 1
                        form.ComboBox4.SelectedIndex = 1
                        form.ComboBox5.SelectedIndex = 1
                        Assert.Equal("COM3", form.SerialPort1.PortName)
                        Assert.Equal(115200, form.SerialPort1.BaudRate)
                        Assert.Equal(IO.Ports.Parity.Odd, form.SerialPort1.Parity)
                        Assert.Equal(7, form.SerialPort1.DataBits)
                        Assert.Equal(IO.Ports.StopBits.Two, form.SerialPort1.StopBits)
                    End Sub)
    End Sub

    <Fact>
    Public Sub FunctionCodeSetsTheCaptions()
        Harness.Run(Sub(form)
                        form.TextBox2.Text = "1 2 "
                        ' Changing the code clears the typed values; code 6 writes a single
                        ' register, so the count box is turned off.
                        form.NumericUpDown2.Value = 15
                        Assert.Equal("", form.TextBox2.Text)
                        Assert.Equal({"       Number of Coils:", "Start Adr :", "N.of Regis.:"}, {form.Label4.Text, form.Label7.Text, form.Label10.Text})
                        Assert.True(form.NumericUpDown4.Enabled)
                        form.NumericUpDown2.Value = 6
                        Assert.Equal({"Number of Registers:", "Start Adr :", "Rcv String:"}, {form.Label4.Text, form.Label7.Text, form.Label10.Text})
                        Assert.False(form.NumericUpDown4.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SendWritesARegisterAndReadsItBack()
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        ' Code 6 writes 1 144 to register 5, and the reply echoes the address 5
                        ' into TextBox5.
                        Request(form, 6, 5, 1, "1 144 ")
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox10.Text = "1")
                        Assert.Equal("5", form.TextBox5.Text)
                        Request(form, 3, 5)
                        form.Button1.PerformClick()
                        Until(Function() form.TextBox10.Text = "2")
                        ' The read reply is split into slave 1, function 3, a byte count of 2, and
                        ' the register bytes written above.
                        Assert.Equal({"1", "3", "2", "1 144 "}, {form.TextBox3.Text, form.TextBox4.Text, form.TextBox5.Text, form.TextBox6.Text})
                        Assert.Equal("8", form.TextBox9.Text)
                        Assert.Equal(form.TextBox7.Text, form.TextBox8.Text)
                        Assert.True(form.PictureBox1.Visible)
                        Assert.False(form.PictureBox2.Visible)
                        Assert.Equal("", form.TextBox14.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SendRefusesWhatItCannotFrame()
        Harness.Run(Sub(form)
                        Dialogs.Clear()
                        ' Each send here fails before a frame goes out: code 7 is unknown, code 6
                        ' needs two value bytes rather than three, and ten coils need two bytes
                        ' where only one is typed.
                        Request(form, 7, 0)
                        form.Button1.PerformClick()
                        Request(form, 6, 0, 1, "1 2 3 ")
                        form.Button1.PerformClick()
                        Request(form, 15, 0, 10, "00000001 ")
                        form.Button1.PerformClick()
                        Request(form, 3, 0)
                        ' COM9 cannot be opened, so the last send stops at the port check and the
                        ' receive timer stays off.
                        form.ComboBox1.Text = "COM9"
                        form.Button1.PerformClick()
                        Assert.Equal({"This software only support function code 1-2-3-4-5-6-15-16", "Send string lenght wrong !", "Send string lenght wrong !", "Serial port not open !"}, Dialogs)
                        Assert.False(form.Timer1.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ReceiveCountsBadRepliesAndNamesExceptions()
        Harness.StartPeer()
        Harness.Run(Sub(form)
                        form.ComboBox1.Text = "COM2"
                        Request(form, 3, 0)
                        ' The first reply keeps the frame and its low CRC byte but puts 0 in place
                        ' of the high byte, so it is counted as bad. The next three are exception
                        ' replies with codes 1 to 3, and Nothing leaves the last request
                        ' unanswered.
                        Dim answers As New Queue(Of Byte())({
                            Framed(form, 1, 3, 2, 0, 7).Take(6).Concat({CByte(0)}).ToArray(),
                            Framed(form, 1, &H83, 1), Framed(form, 1, &H83, 2), Framed(form, 1, &H83, 3), Nothing})
                        Harness.Reply = Function(request) answers.Dequeue()
                        Dim errors As New List(Of String)
                        For bad As Integer = 1 To 5
                            form.Button1.PerformClick()
                            ' Every failure, whether CRC, exception or silence, adds one to
                            ' TextBox14; only the exception replies leave a message in TextBox11.
                            Until(Function() form.TextBox14.Text = CStr(bad))
                            errors.Add(form.TextBox11.Text)
                            Assert.True(form.PictureBox2.Visible)
                        Next
                        Assert.Equal({"", "Function code error !", "Wrong Registers !", "Out of limit !", ""}, errors)
                        Assert.Equal("", form.TextBox6.Text)
                        Assert.Equal("", form.TextBox10.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SendRepeatGoesOnUntilStop()
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        Request(form, 3, 0)
                        ' Button2 repeats the send until Button3 stops it, and stopping zeroes
                        ' both counters.
                        form.Button2.PerformClick()
                        Until(Function() Val(form.TextBox10.Text) >= 3)
                        form.Button3.PerformClick()
                        Assert.Equal({"0", "0"}, {form.TextBox10.Text, form.TextBox14.Text})
                        ' A reply already in flight at the stop may still count once, hence at
                        ' most 1 and then no change over the next half second.
                        Pump(500)
                        Dim after As String = form.TextBox10.Text
                        Pump(500)
                        Assert.Equal(after, form.TextBox10.Text)
                        Assert.True(Val(after) <= 1)
                    End Sub)
    End Sub

    <Fact>
    Public Sub UnregisteredSendingStopsAfterAHundredSends()
        ' With no registers.txt the program runs unregistered.
        File.Delete("registers.txt")
        Harness.StartDevice()
        Harness.Run(Sub(form)
                        Request(form, 3, 0)
                        form.NumericUpDown5.Value = 30
                        form.NumericUpDown6.Value = 10
                        form.Button2.PerformClick()
                        ' The second about box marks the limit; the 60-second wait leaves room for
                        ' a hundred sends at the settings above.
                        Until(Function() Dialogs.Where(Function(d) d = "AboutBox1").Count() = 2, 60)
                        Pump(500)
                        ' Good and bad replies together reach 101 and go no further.
                        Assert.Equal(101, Val(form.TextBox10.Text) + Val(form.TextBox14.Text))
                    End Sub)
    End Sub

End Class
