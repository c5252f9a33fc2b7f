' Reads one reply frame from SerialPort1, shows its fields, checks its CRC-16 and decides whether
' to poll again. It also saves and restores the form's settings through configure.flt. receive
' decodes the frame by its function code, recomputes the CRC with CRC_16 and compares the two as
' hex text. The result sets the indicators, the good and bad counters and, in send_mode 2 and 3,
' the current grid row; then Timer2 or send_again starts the next request, or the port is closed.
' Form1_FormClosed writes every setting as one %-terminated line, and Form1_Load reads the fields
' back in the same order, so the two must change together.
Imports System.Threading
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Constants
Imports Microsoft.Office.Interop.Excel.XlApplicationInternational
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Threading.SynchronizationLockException
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one received frame and takes a single ReadExisting as the whole reply. Send_mode 1
    ''' and 3 ask for the next frame through Timer2 or send_again. Modes 0 and 2 close the port at
    ''' the end of the normal path. Modes 2 and 3 also record the result in grid row flex_satır_no.
    ''' </summary>
    Private Sub receive()


        Dim receive_buffer As String
        Dim cnt_1 As Integer


        ' Asc of an empty string raises an error. An empty or one-byte read therefore ends in L1,
        ' and so does a frame too long for the 255 bytes of CRC_hex.
        On Error GoTo L1                              'Eğer hata olursa göstergeleri kapat

        receive_buffer = SerialPort1.ReadExisting
        ' Byte 1, the address byte, goes to TextBox3, and byte 2, the function code, goes to
        ' TextBox4. Every later branch tests TextBox4.Text, which VB converts to a number when it
        ' is compared with an integer.
        TextBox3.Text = Asc(Mid(receive_buffer, 1, 1))
        TextBox4.Text = Asc(Mid(receive_buffer, 2, 1))


        Dim CRC_hex(254) As Byte
        Dim crc As Long
        Dim temp, a1 As Integer
        Dim temp_data As Short
        Dim i As Short
        Dim binary_data As String

        ' A 5-byte reply is taken as an exception frame: address, function code, error code and
        ' two CRC bytes. Its CRC is not checked, and error codes other than 1 to 3 leave TextBox11
        ' unchanged.
        If receive_buffer.Length = 5 Then

            If Asc(Mid(receive_buffer, 3, 1)) = 1 Then TextBox11.Text = "Function code error !"
            If Asc(Mid(receive_buffer, 3, 1)) = 2 Then TextBox11.Text = "Wrong Registers !"
            If Asc(Mid(receive_buffer, 3, 1)) = 3 Then TextBox11.Text = "Out of limit !"

            PictureBox2.Visible = True
            PictureBox1.Visible = False
            ' TextBox14 counts bad replies and TextBox10 counts good ones. Val turns an empty box
            ' into 0, so counting can start from blank.
            TextBox14.Text = Val(TextBox14.Text) + 1
            If send_mode = 2 Or send_mode = 3 Then
                ' flex_satır_no is 1-based, hence the -1 for the row index; column 2 holds the
                ' status text.
                DataGridView1.Rows(flex_satır_no - 1).Cells(2).Value = "Bad"
                If send_mode = 3 Then
                    ' A delay of zero sends the next request at once; otherwise Timer2 waits that
                    ' many milliseconds first.
                    If NumericUpDown7.Value > 0 Then
                        Timer2.Interval = NumericUpDown7.Value
                        Timer2.Enabled = True
                    Else
                        Call send_again()
                    End If
                End If
            End If
            Exit Sub
        End If

        ' Read replies: byte 3 is the byte count, and the data runs from byte 4 to the byte before
        ' the CRC. For a 9-byte frame with count 4, the loop covers bytes 4 to 7 and shows each as
        ' a decimal number.
        If TextBox4.Text = 3 Or TextBox4.Text = 4 Then
            TextBox5.Text = Asc(Mid(receive_buffer, 3, 1))
            TextBox6.Text = ""
            For cnt_1 = 4 To (receive_buffer.Length - 2)
                TextBox6.Text = TextBox6.Text & Asc(Mid(receive_buffer, cnt_1, 1)) & " "
            Next cnt_1
        End If

        ' Bit replies: each data byte becomes 8 binary digits, most significant first, because
        ' each remainder is put in front. Byte 5 gives the remainders 1, 0, 1, 0, 0, 0, 0, 0 and
        ' so the text 00000101. binary_data starts as Nothing, which joins as empty text, and it
        ' is reset after each byte.
        If TextBox4.Text = 1 Or TextBox4.Text = 2 Then
            TextBox5.Text = Asc(Mid(receive_buffer, 3, 1))
            TextBox6.Text = ""
            For cnt_1 = 4 To (receive_buffer.Length - 2)
                temp_data = Asc(Mid(receive_buffer, cnt_1, 1))
                For i = 0 To 7
                    a1 = temp_data Mod 2
                    temp_data = temp_data \ 2
                    binary_data = a1 & binary_data
                Next i

                TextBox6.Text = TextBox6.Text & binary_data & " "
                binary_data = ""

            Next cnt_1
        End If

        If TextBox4.Text = 5 Then
            ' Mid returns two characters but Asc uses only the first, so this is byte 3 times 256
            ' plus byte 4, the echoed address. Bytes 0 and 10 give 10. A value byte of 255 is
            ' shown as 1; any other value is shown as 0.
            TextBox5.Text = Asc(Mid(receive_buffer, 3, 2)) * 256 + Asc(Mid(receive_buffer, 4, 2))
            If Asc(Mid(receive_buffer, 5, 1)) = 255 Then TextBox6.Text = 1 Else TextBox6.Text = 0
        End If

        If TextBox4.Text = 6 Then
            TextBox5.Text = Asc(Mid(receive_buffer, 3, 2)) * 256 + Asc(Mid(receive_buffer, 4, 2))
            ' The written value is shown as its two bytes, high then low, not combined into one
            ' number.
            TextBox6.Text = Asc(Mid(receive_buffer, 5, 1)) & " " & Asc(Mid(receive_buffer, 6, 1)) & " "
        End If

        If TextBox4.Text = 15 Or TextBox4.Text = 16 Then
            TextBox5.Text = Asc(Mid(receive_buffer, 3, 2)) * 256 + Asc(Mid(receive_buffer, 4, 2))
            ' Bytes 5 and 6 are combined the same way as the address, giving the echoed count.
            TextBox6.Text = (Asc(Mid(receive_buffer, 5, 2)) * 256 + Asc(Mid(receive_buffer, 6, 2))) & " "
        End If

        ' The received CRC is shown low byte first, as it arrives, in unpadded hex: Hex of 10 is
        ' "A", not "0A".
        TextBox7.Text = Hex(Asc(Mid(receive_buffer, receive_buffer.Length - 1, 1)))
        TextBox7.Text = TextBox7.Text & Hex(Asc(Mid(receive_buffer, receive_buffer.Length, 1)))

        ' Every byte except the two CRC bytes goes into CRC_hex, starting at index 0.
        For cnt_1 = 1 To (receive_buffer.Length - 2)
            CRC_hex(cnt_1 - 1) = Asc(Mid(receive_buffer, cnt_1, 1))
        Next cnt_1


        ' The computed value is split into a high byte (temp) and a low byte (crc - temp * 256).
        ' It is printed low byte first with the same unpadded Hex, so both boxes share one format
        ' and can be compared as text. For 0x4B37, temp is 0x4B and the text is 374B.
        crc = CRC_16(CRC_hex, receive_buffer.Length - 2)
        temp = crc \ 256
        TextBox8.Text = Hex(crc - temp * 256) & Hex(temp)

        If TextBox8.Text = TextBox7.Text Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            TextBox10.Text = Val(TextBox10.Text) + 1
            If send_mode = 2 Or send_mode = 3 Then
                DataGridView1.Rows(flex_satır_no - 1).Cells(2).Value = "Good"
                ' In send_mode 3, the Excel write and the next request happen here while error_cnt
                ' + 1 is below NumericUpDown10. At or above that limit, the lines after this block
                ' run instead.
                If error_cnt + 1 < NumericUpDown10.Value And send_mode = 3 Then

                    If TextBox4.Text = 1 Or TextBox4.Text = 2 Then Call excel_yaz_code_1_2()
                    If TextBox4.Text = 3 Or TextBox4.Text = 4 Then Call excel_yaz_code_3_4()
                    If NumericUpDown7.Value > 0 Then
                        Timer2.Interval = NumericUpDown7.Value
                        Timer2.Enabled = True
                    Else
                        Call send_again()
                    End If
                    Exit Sub
                End If
                ' Reached in send_mode 2, or in send_mode 3 once the limit is met. The reply is
                ' written to Excel by function code and Timer2 is armed for 500 ms. In send_mode
                ' 3, the block at the end then sets Timer2 again from NumericUpDown7 or calls
                ' send_again.
                If TextBox4.Text = 1 Or TextBox4.Text = 2 Then Call excel_yaz_code_1_2()
                If TextBox4.Text = 3 Or TextBox4.Text = 4 Then Call excel_yaz_code_3_4()

                Timer2.Interval = 500
                Timer2.Enabled = True
            End If
        Else
            PictureBox2.Visible = True
            PictureBox1.Visible = False
            TextBox14.Text = Val(TextBox14.Text) + 1
            If send_mode = 2 Or send_mode = 3 Then
                DataGridView1.Rows(flex_satır_no - 1).Cells(2).Value = "Bad"
            End If
            bad_value = True                                             'break attığında göstergeleri çalıştırmamak için

        End If

        ' Modes 1 and 3 request again after every frame that reaches this point, good or bad.
        If send_mode = 1 Or send_mode = 3 Then
            If NumericUpDown7.Value > 0 Then
                Timer2.Interval = NumericUpDown7.Value
                Timer2.Enabled = True
            Else
                Call send_again()
            End If
            Exit Sub
        End If

        ' Modes 0 and 2 close the port after this one frame.
        If send_mode = 0 Or send_mode = 2 Then SerialPort1.Close()
        Exit Sub

' Error path: clears the decoded fields, stops Timer1 and counts a bad reply. Modes 2 and 3 still
' go on to the next request; the other modes close the port if it is open.
L1:
        PictureBox2.Visible = True
        PictureBox1.Visible = False
        bad_value = True                                             'break attığında göstergeleri çalıştırmamak için
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        Timer1.Enabled = False
        TextBox14.Text = Val(TextBox14.Text) + 1
        If send_mode = 2 Or send_mode = 3 Then
            DataGridView1.Rows(flex_satır_no - 1).Cells(2).Value = "Bad"
            If NumericUpDown7.Value > 0 Then
                Timer2.Interval = NumericUpDown7.Value
                Timer2.Enabled = True
            Else
                Call send_again()
            End If
            Exit Sub
        End If

        If SerialPort1.IsOpen Then SerialPort1.Close()

    End Sub


    ''' <summary>
    ''' Computes CRC-16 as used by Modbus RTU. It starts at 0xFFFF, XORs in each of the first
    ''' Byte_ad bytes, then shifts right eight times, XORing in 0xA001 whenever the bit shifted out
    ''' is 1. The standard check input "123456789" gives 0x4B37, which is sent as 37 then 4B.
    ''' </summary>
    Public Function CRC_16(ByVal Byt_array() As Byte, ByVal Byte_ad As Integer) As Long

        Dim I As Byte
        Dim J As Byte
        Dim crc As UInt16

        ' crc is a UInt16, so each >> is an unsigned shift and no sign bit is carried in.
        crc = 65535

        For I = 0 To Byte_ad - 1
            crc = crc Xor Byt_array(I)
            J = 0
            ' The Do ... Loop While runs for J = 0 to 7, one pass per bit of the byte.
            Do
                If (crc And &H1) <> 0 Then
                    crc = (crc >> &H1) Xor &HA001
                Else
                    crc = crc >> &H1
                End If
                J = J + 1
            Loop While J <= 7
        Next
        Return (crc And &HFFFF)
    End Function


    ''' <summary>
    ''' Saves the settings as one line of fields, each ended by %. The order is: the five combo
    ''' indices; NumericUpDown5, 6 and 7; cells 0, 1 and 3 of every grid row; CheckBox1 and 2 as 1
    ''' or 0; NumericUpDown9; CheckBox3 and 4; NumericUpDown10. Form1_Load reads them back by
    ''' position, so adding or moving a field means changing both. The status column is not saved.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim Uzunlukl As Integer
        Dim config_line As String

        If SerialPort1.IsOpen Then SerialPort1.Close()

        config_line = ComboBox1.SelectedIndex & "%" & ComboBox2.SelectedIndex & "%" & ComboBox3.SelectedIndex & "%" & ComboBox4.SelectedIndex & "%" & ComboBox5.SelectedIndex & "%"
        config_line = config_line & NumericUpDown5.Value & "%" & NumericUpDown6.Value & "%" & NumericUpDown7.Value & "%"

        For Uzunlukl = 0 To DataGridView1.RowCount - 1
            ' An empty cell gives an empty field, so the count stays at three per row: cells A, B
            ' and an empty third add A%B%%.
            config_line = config_line & DataGridView1.Rows(Uzunlukl).Cells(0).Value & "%" & DataGridView1.Rows(Uzunlukl).Cells(1).Value & "%" & DataGridView1.Rows(Uzunlukl).Cells(3).Value & "%"
        Next Uzunlukl

        If CheckBox1.Checked = True Then
            config_line = config_line & "1%"
        Else
            config_line = config_line & "0%"
        End If

        If CheckBox2.Checked = True Then
            config_line = config_line & "1%"
        Else
            config_line = config_line & "0%"
        End If

        config_line = config_line & NumericUpDown9.Value & "%"

        If CheckBox3.Checked = True Then
            config_line = config_line & "1%"
        Else
            config_line = config_line & "0%"
        End If

        If CheckBox4.Checked = True Then
            config_line = config_line & "1%"
        Else
            config_line = config_line & "0%"
        End If

        config_line = config_line & NumericUpDown10.Value & "%"

        ' The file is written to the current working directory. PrintLine adds a line break after
        ' the last %, which Form1_Load never reads because it stops after the NumericUpDown10
        ' field.
        FileOpen(1, "configure.flt", OpenMode.Output)

        PrintLine(1, config_line)

        FileClose(1)

        If excel_drm = True Then Call excel_save()

    End Sub

    ''' <summary>
    ''' Restores the form in the layout Form1_FormClosed writes. Each field is found by scanning
    ''' from Start_str to the next %, assigning the text in between, then moving Start_str past that
    ''' %.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Uzunlukl, Start_str, end_str As Integer
        Dim Data_Cell As String
        Dim dataGridView1CellStyle As New DataGridViewCellStyle()

        ' A bad field jumps to L1: text that is not a number, an index outside a combo's items, or
        ' a value outside a NumericUpDown's range. Fields already read keep their values, and
        ' flex_cell_adres at atla still gives the rows read their worksheet columns.
        On Error GoTo L1

        DataGridView1.Width = 316


        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"


        With dataGridView1CellStyle
            .BackColor = Color.Beige
            .ForeColor = Color.Brown
            .Font = New Font("Verdana", 8)
        End With

        DataGridView1.AlternatingRowsDefaultCellStyle = dataGridView1CellStyle

        ' The grid gets 16 rows before parsing, and exactly that many row triples are read. A file
        ' saved with a different row count therefore shifts every later field.
        DataGridView1.RowCount = 16

        ' Default encoding maps each received byte to one character, which receive turns back into
        ' a byte value with Asc.
        SerialPort1.Encoding = System.Text.Encoding.Default

        If My.Computer.FileSystem.FileExists("configure.flt") Then
            Data_Cell = My.Computer.FileSystem.ReadAllText("configure.flt", System.Text.Encoding.Default)
        Else
            MsgBox("Configure.flt file is wrong! Please check your set value")
            ' A missing file sets Data_Cell to "0". A saved file always ends with a line break, so
            ' only this path matches the test below.
            Data_Cell = "0"
        End If

        ' Defaults: every combo at index 0 except ComboBox2 at index 7. The numeric boxes, grid
        ' and check boxes are left as they are.
        If Data_Cell = "0" Then
            ComboBox1.SelectedIndex = 0
            ComboBox2.SelectedIndex = 7
            ComboBox3.SelectedIndex = 0
            ComboBox4.SelectedIndex = 0
            ComboBox5.SelectedIndex = 0
            GoTo atla
        End If

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        ' For "0%7%...", the % at position 2 gives ComboBox1 the text "0". Start_str then becomes
        ' 3, the next % is at 4, and ComboBox2 gets "7". The text converts implicitly to
        ' SelectedIndex.
        For Uzunlukl = 1 To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                ComboBox1.SelectedIndex = Mid(Data_Cell, 1, Uzunlukl - 1)
                Exit For
            End If
        Next Uzunlukl

        ' If a field has no %, its loop ends with Uzunlukl at Length + 1 and that control is not
        ' set. Every later scan then starts past the end, so the remaining controls keep their
        ' current values.
        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                ComboBox2.SelectedIndex = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                ComboBox3.SelectedIndex = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                ComboBox4.SelectedIndex = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                ComboBox5.SelectedIndex = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                NumericUpDown5.Value = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                NumericUpDown6.Value = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                NumericUpDown7.Value = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1

        ' Each row takes three fields, into cells 0, 1 and 3; end_str is the scan index here
        ' because Uzunlukl counts rows.
        For Uzunlukl = 0 To DataGridView1.RowCount - 1
            For end_str = Start_str To Data_Cell.Length
                If Mid(Data_Cell, end_str, 1) = "%" Then
                    DataGridView1.Rows(Uzunlukl).Cells(0).Value = Mid(Data_Cell, Start_str, end_str - Start_str)
                    Exit For
                End If
            Next end_str

            registers = "1ölşdkfm32k09"
            registers_code = "wfekwjef2"
            registers_run_code = "3fefkwefo"

            Start_str = end_str + 1
            For end_str = Start_str To Data_Cell.Length
                If Mid(Data_Cell, end_str, 1) = "%" Then
                    DataGridView1.Rows(Uzunlukl).Cells(1).Value = Mid(Data_Cell, Start_str, end_str - Start_str)
                    Exit For
                End If
            Next end_str

            Start_str = end_str + 1
            For end_str = Start_str To Data_Cell.Length
                If Mid(Data_Cell, end_str, 1) = "%" Then
                    DataGridView1.Rows(Uzunlukl).Cells(3).Value = Mid(Data_Cell, Start_str, end_str - Start_str)
                    Exit For
                End If
            Next end_str
            Start_str = end_str + 1

            ' Rows with something in cell 0 get the status Wait; receive later overwrites it with
            ' Good or Bad.
            If DataGridView1.Rows(Uzunlukl).Cells(0).Value <> "" Then DataGridView1.Rows(Uzunlukl).Cells(2).Value = "Wait"

        Next Uzunlukl

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        ' Check box fields are compared with the number 1, so "1" checks the box and any other
        ' number clears it; a non-number raises an error. The caption is set to match the state.
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                If Mid(Data_Cell, Start_str, Uzunlukl - Start_str) = 1 Then
                    CheckBox1.Checked = True
                    CheckBox1.Text = "Excel Open Mode"
                Else
                    CheckBox1.Checked = False
                    CheckBox1.Text = "Excel Close Mode"
                End If
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                If Mid(Data_Cell, Start_str, Uzunlukl - Start_str) = 1 Then
                    CheckBox2.Checked = True
                    CheckBox2.Text = "Bad Value No Write Ex."
                Else
                    CheckBox2.Checked = False
                    CheckBox2.Text = "Bad Value Empty Row"
                End If
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                NumericUpDown9.Value = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        ' CheckBox3 also shows or hides CheckBox4, whose field comes next.
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                If Mid(Data_Cell, Start_str, Uzunlukl - Start_str) = 1 Then
                    CheckBox3.Checked = True
                    CheckBox3.Text = "Row Count Send Excel"
                    CheckBox4.Visible = True
                Else
                    CheckBox3.Checked = False
                    CheckBox3.Text = "Row Count N.Send Excel"
                    CheckBox4.Visible = False
                End If
                Exit For
            End If
        Next Uzunlukl

        Start_str = Uzunlukl + 1
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                If Mid(Data_Cell, Start_str, Uzunlukl - Start_str) = 1 Then
                    CheckBox4.Checked = True
                    CheckBox4.Text = "Row Count Next Row"
                Else
                    CheckBox4.Checked = False
                    CheckBox4.Text = "Row Count Same row"
                End If
                Exit For
            End If
        Next Uzunlukl
        Start_str = Uzunlukl + 1

        registers = "1ölşdkfm32k09"
        registers_code = "wfekwjef2"
        registers_run_code = "3fefkwefo"

        ' The last field is NumericUpDown10, the limit receive compares with error_cnt in
        ' send_mode 3.
        For Uzunlukl = Start_str To Data_Cell.Length
            If Mid(Data_Cell, Uzunlukl, 1) = "%" Then
                NumericUpDown10.Value = Mid(Data_Cell, Start_str, Uzunlukl - Start_str)
                Exit For
            End If
        Next Uzunlukl
        Start_str = Uzunlukl + 1


atla:
        Call flex_cell_adres()

        Exit Sub
L1:
        ' Only the first bad field shows this message, because parsing stops there.
        MsgBox("Configure.flt file is wrong! Please check your set value")
        ' A bad tag count stops flex_cell_adres at that row, without a second message.
        On Error Resume Next
        Resume atla
    End Sub


End Class
