' Builds a Modbus RTU request from the form's controls, appends its CRC, writes it to SerialPort1
' and then polls for the reply with Timer1. send assembles the slave address, function code, start
' address and a function-specific body, opens the port if needed and starts Timer1.
' SerialPort1_DataReceived only counts events into receive_count, and on each tick Timer1_Tick
' compares that count with receive_count_copy to tell a finished reply from one still arriving or
' one that never came. A finished reply goes to receive, while a missing or oversized one marks
' the request bad; in send_mode 3 it retries or moves on instead of closing the port.
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        send_mode = 1
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        ' A running Timer1 means a request is still waiting for its reply, so the click is ignored
        ' rather than writing a second frame.
        If Timer1.Enabled = False Then
            send()
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        bad_value = False
        CheckBox1.Enabled = True 'repeated message kutusu
        send_mode = 0
        ' TextBox14 is the failure counter that Timer1_Tick increments, so both counters restart
        ' from zero here.
        TextBox10.Text = 0
        TextBox14.Text = 0

    End Sub

    Private Sub send()

        Dim j, k, m, i As Integer
        Dim crc As Long
        Dim data As String
        Dim str As String
        Dim data_bytes(254) As Byte

        ' Any other function code is rejected before anything is cleared or written.
        If NumericUpDown2.Value <> 1 And NumericUpDown2.Value <> 2 And NumericUpDown2.Value <> 3 And NumericUpDown2.Value <> 4 And NumericUpDown2.Value <> 5 And NumericUpDown2.Value <> 6 And NumericUpDown2.Value <> 15 And NumericUpDown2.Value <> 16 Then
            MsgBox("This software only support function code 1-2-3-4-5-6-15-16")
            Exit Sub
        End If


        TextBox11.Text = ""

        ' The frame starts with the slave address and function code, one character per byte.
        data = Chr(NumericUpDown1.Value) & Chr(NumericUpDown2.Value)

        ' Integer assignment rounds rather than truncates, so the check below turns it into a
        ' floor. For 400, 400/256 = 1.5625 rounds to 2, and 512 > 400 drops it to 1, giving bytes
        ' 1 and 144.
        j = NumericUpDown3.Value / 256

        If (j * 256) > NumericUpDown3.Value Then
            j = j - 1
        End If

        data = data & Chr(j) & Chr(NumericUpDown3.Value - (j * 256))

        ' Read functions send the quantity from NumericUpDown4 as a high and low byte, split the
        ' same way as the start address.
        If NumericUpDown2.Value = 1 Or NumericUpDown2.Value = 2 Or NumericUpDown2.Value = 3 Or NumericUpDown2.Value = 4 Then     '# of data registers (2 bytes)

            j = NumericUpDown4.Value / 256

            If (j * 256) > NumericUpDown4.Value Then
                j = j - 1
            End If

            data = data & Chr(j) & Chr(NumericUpDown4.Value - (j * 256))

        End If

        If NumericUpDown2.Value = 5 Or NumericUpDown2.Value = 6 Then     'Data registers-values to be written (2 bytes)

            Dim number_count As Integer

            ' TextBox2 must hold exactly two space-terminated values, each sent as one byte, so
            ' spaces are counted as values.
            For i = 1 To TextBox2.Text.Length

                If Mid(TextBox2.Text, i, 1) = " " Then
                    number_count = number_count + 1
                End If

            Next

            If number_count <> 2 Then
                MsgBox("Send string lenght wrong !")
                Exit Sub
            End If

            For i = 1 To TextBox2.Text.Length

                If Mid(TextBox2.Text, i, 1) = " " Then
                    Exit For
                End If

            Next

            data = data & Chr(CInt(Mid(TextBox2.Text, 1, i - 1)))

            For j = i + 1 To TextBox2.Text.Length

                If Mid(TextBox2.Text, j, 1) = " " Then
                    Exit For
                End If

            Next

            data = data & Chr(CInt(Mid(TextBox2.Text, i + 1, j - 1)))

        End If

        If NumericUpDown2.Value = 15 Then

            Dim number_count As Integer

            For i = 1 To TextBox2.Text.Length

                If Mid(TextBox2.Text, i, 1) = " " Then
                    number_count = number_count + 1
                End If

            Next

            ' The coil count is rounded up to whole bytes. For 10 coils, 10/8 = 1.25 becomes 1,
            ' and 8 < 10 raises it to 2, so TextBox2 must then hold two space-terminated groups.
            i = NumericUpDown4.Value / 8  'i sayıya tamamlamak için gereken BYTE sayısı

            If (i * 8) < NumericUpDown4.Value Then
                i = i + 1
            End If


            If i <> number_count Then
                MsgBox("Send string lenght wrong !")
                Exit Sub
            End If

            'Data Output counter(2 BYTE girilir bunların yazılacağı bit sayısını verir 1-255 arasındadır)

            j = NumericUpDown4.Value / 256

            If (j * 256) > NumericUpDown4.Value Then
                j = j - 1
            End If

            data = data & Chr(j) & Chr(NumericUpDown4.Value - (j * 256))

            data = data & Chr(i)     'no of data to be written on databytes(1 byte)

            'Data to be output eklemek için.

            m = 1

            ' Walks TextBox2 group by group, with m at the start of a group and k stopping on its
            ' terminating space.
            Do

                For k = m To TextBox2.Text.Length

                    If Mid(TextBox2.Text, k, 1) = " " Then
                        Exit For
                    End If

                Next

                str = Mid(TextBox2.Text, m, k - m)

                ' Each group is read as eight 0/1 digits with the first digit most significant, so
                ' "10000001" gives 128 + 1 = 129.
                i = (Mid(str, 1, 1) * 128) + (Mid(str, 2, 1) * 64) + (Mid(str, 3, 1) * 32) + (Mid(str, 4, 1) * 16)
                i = i + (Mid(str, 5, 1) * 8) + (Mid(str, 6, 1) * 4) + (Mid(str, 7, 1) * 2) + (Mid(str, 8, 1))

                data = data & Chr(i)

                m = k + 1

            Loop Until m >= TextBox2.Text.Length

        End If

        If NumericUpDown2.Value = 16 Then

            Dim number_count As Integer

            For i = 1 To TextBox2.Text.Length

                If Mid(TextBox2.Text, i, 1) = " " Then
                    number_count = number_count + 1
                End If

            Next

            ' Two byte values are needed per register, so 3 registers require 6 space-terminated
            ' values, and the byte count sent below is the same 6.
            If (NumericUpDown4.Value * 2) <> number_count Then
                MsgBox("Send string lenght wrong !")
                Exit Sub
            End If


            j = NumericUpDown4.Value / 256

            If (j * 256) > NumericUpDown4.Value Then
                j = j - 1
            End If

            data = data & Chr(j) & Chr(NumericUpDown4.Value - (j * 256))

            data = data & Chr(NumericUpDown4.Value * 2)     'no of data to be written on databytes(1 byte)

            'Data to be output eklemek için.

            m = 1

            Do
                For k = m To TextBox2.Text.Length

                    If Mid(TextBox2.Text, k, 1) = " " Then
                        Exit For
                    End If

                Next

                ' Each token is one decimal byte value, so a register's high and low bytes are
                ' entered as separate tokens.
                data = data & Chr(Mid(TextBox2.Text, m, k - m))

                m = k + 1

            Loop Until m >= TextBox2.Text.Length

        End If

        ' data_bytes holds 255 bytes, so the frame without its CRC must not be longer than that.
        For i = 1 To data.Length
            data_bytes(i - 1) = Asc(Mid(data, i, 1))
        Next

        ' CRC_16 covers only the first data.Length bytes of data_bytes, that is, the frame built
        ' so far.
        crc = CRC_16(data_bytes, data.Length)

        j = crc \ 256

        If (j * 256) > crc Then
            j = j - 1
        End If

        ' The display and the frame both put the CRC low byte first. For example, CRC 0x1234 shows
        ' as 3412, and Hex adds no leading zero to a byte below 0x10.
        TextBox1.Text = Hex((crc - (j * 256))) & Hex(j)

        data = data & Chr(crc - (j * 256)) & Chr(j)

        ' TextBox9 shows the full frame length, including the two CRC bytes.
        TextBox9.Text = data.Length

        If SerialPort1.IsOpen = False Then

            SerialPort1.PortName = ComboBox1.Text
            ' Open errors are read back from Err, so a bad port name shows a message and nothing
            ' is sent.
            On Error Resume Next
            SerialPort1.Open()

            If Err.Number <> 0 Then
                MsgBox("Serial port not open !", MsgBoxStyle.Information, Err.Number)
                Exit Sub
            End If

        End If

        ' The counters start at zero before the write, so Timer1_Tick can tell silence from
        ' incoming data and a quick reply is still counted.
        receive_count = 0
        receive_count_copy = 0
        SerialPort1.Write(data, 0, data.Length)
        ' The first tick waits NumericUpDown5 ms for the reply to begin.
        Timer1.Interval = NumericUpDown5.Value
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim no_answer As Boolean

        ' Every later tick uses the NumericUpDown6 gap that decides whether the reply has stopped
        ' arriving.
        Timer1.Interval = NumericUpDown6.Value

        ' If no DataReceived event came since the previous tick, anything received counts as a
        ' complete reply, and nothing received counts as a timeout.
        If receive_count = receive_count_copy Then

            If receive_count > 0 Then
                Timer1.Enabled = False
                hata_cnt = 0
                receive()
                Exit Sub
            End If

            hata_cnt = hata_cnt + 1

            ' In send_mode 3, a timeout discards unread input, steps flex_satır_no back by one and
            ' calls send_excelli again. After more than NumericUpDown9 timeouts, it closes the
            ' port and fails instead.
            If send_mode = 3 Then
                If hata_cnt > NumericUpDown9.Value Then
                    If SerialPort1.IsOpen Then
                        SerialPort1.Close()
                    End If
                    no_answer = True

                Else
                    Timer1.Interval = NumericUpDown5.Value
                    flex_satır_no = flex_satır_no - 1
                    SerialPort1.ReadExisting()
                    send_excelli()
                End If

            Else
                no_answer = True
            End If

        End If

        ' While data is still arriving, the count is stored for the next tick. Beyond 550 events,
        ' waiting stops and control falls through to the failure path below.
        If no_answer = False Then
            If receive_count > 550 Then
                Timer1.Enabled = False
                MsgBox("Receive not complete ! Because too many data receive.")
            Else
                receive_count_copy = receive_count
                Exit Sub
            End If
        End If

        ' The failure path shows PictureBox2, sets bad_value, clears the result boxes and adds one
        ' to TextBox14.
        PictureBox2.Visible = True
        PictureBox1.Visible = False

        hata_cnt = 0

        bad_value = True

        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox11.Text = ""

        TextBox14.Text = Val(TextBox14.Text) + 1

        Timer1.Enabled = False

        If send_mode = 2 Or send_mode = 3 Then

            ' flex_satır_no is one-based here, so grid row flex_satır_no - 1 is the one marked.
            DataGridView1.Rows(flex_satır_no - 1).Cells(2).Value = "Bad"

            ' send_mode 3 continues with the next request, either after a NumericUpDown7 ms pause
            ' through Timer2 or at once, and leaves the port open.
            If send_mode = 3 Then

                If NumericUpDown7.Value > 0 Then
                    Timer2.Interval = NumericUpDown7.Value
                    Timer2.Enabled = True
                Else
                    send_again()
                End If

                Exit Sub
            End If

        End If

        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

    End Sub

    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        ' Counts events rather than bytes, since one event can cover several bytes. Timer1_Tick
        ' only checks whether this count has changed.
        receive_count = receive_count + 1

    End Sub

End Class
