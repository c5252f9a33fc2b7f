' Moves values between the selected grid rows and the first worksheet of Ex, and checks a
' machine-bound registration code. excel_yaz_code_15 and excel_yaz_code_16 read sheet cells into
' the text of row flex_satır_no, as 8-bit groups or as high/low byte pairs, and ilk writes those
' same row fields back into sheet row 1. excel_save finds an unused numbered file name, saves,
' then quits. first runs once from Timer3 after the form is shown: it builds codes from WMI
' hardware data and the grid row count, and compares the second code with registers.txt. A
' mismatch starts Timer4, which opens AboutBox1.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the text of the selected grid row from coil cells: it keeps the first data_start-1
    ''' characters, then writes each cell as one bit character. Example: byt_cnt 2 reads 16 cells
    ''' and appends "10100000 00000001 ;".
    ''' </summary>
    Private Sub excel_yaz_code_15(ByVal data_start As Integer, ByVal byt_cnt As Integer)

        ' excel_say counts finished bytes and excel_say2 counts bits inside the current byte.
        Dim excel_say As Integer
        Dim excel_say2 As Integer
        Dim text_code As String
        Dim column_offset As Integer
        Dim bilgi_code As String

        ' Errors while reading the grid row are ignored here, so a failed read leaves
        ' column_offset or text_code at its default.
        On Error Resume Next

        'satır sayısu header row 11-1=10 data row start 

        column_offset = DataGridView1.Rows.Item(flex_satır_no - 1).Cells(4).Value - 2
        text_code = DataGridView1.Rows.Item(flex_satır_no - 1).Cells(0).Value
        ' Keeps only the prefix before the data area. For example, data_start 5 keeps the first 4
        ' characters, and the rebuilt bit groups replace everything after them.
        text_code = Mid(text_code, 1, data_start - 1)

        ' From here any failure in a worksheet read jumps to L1, and the row text is left
        ' unchanged.
        On Error GoTo L1

L3:

        ' "Same Row" reads sheet row 1; otherwise the source row is NumericUpDown8 plus one. The
        ' column starts at the value in grid column 4 and moves right one cell per bit.
        If DataGridView1.Rows.Item(flex_satır_no - 1).Cells(1).Value = "Same Row" Then
            bilgi_code = Ex.Worksheets(1).Cells(1, column_offset + 2).Value
        Else
            bilgi_code = Ex.Worksheets(1).Cells(NumericUpDown8.Value + 1, column_offset + 2).Value
        End If

        ' Non-numeric or empty cells count as 0, and any other nonzero number becomes 1. So a cell
        ' holding 7 adds the character "1".
        If Not IsNumeric(bilgi_code) Then
            bilgi_code = 0
        End If

        If (bilgi_code <> 0) Then
            bilgi_code = 1
        End If

        text_code = text_code & bilgi_code
        column_offset = column_offset + 1

        excel_say2 = excel_say2 + 1
        ' The loops are tested at the bottom, so at least one full byte of 8 cells is always read,
        ' even when byt_cnt is 0.
        If (excel_say2 < 8) Then GoTo L3
        excel_say2 = 0

        text_code = text_code & " "

        excel_say = excel_say + 1
        If (byt_cnt > excel_say) Then GoTo L3

        text_code = text_code & ";"
        DataGridView1.Rows.Item(flex_satır_no - 1).Cells(0).Value = text_code

        Exit Sub
L1:
        ' These two error numbers end the sub silently. Any other error shows the message and
        ' clears send_mode and excel_drm.
        If (Err.Number = -2147418111) Or (Err.Number = 50290) Then
            Exit Sub
        End If

        MsgBox("Excel file not found !", vbInformation, Err.Erl)
        send_mode = 0
        excel_drm = False

    End Sub


    ''' <summary>
    ''' Rebuilds the selected row's text from register cells. Each cell becomes a "high low "
    ''' decimal pair, and byt_cnt counts bytes, so byt_cnt 4 reads two cells.
    ''' </summary>
    Private Sub excel_yaz_code_16(ByVal data_start As Integer, ByVal byt_cnt As Integer)

        Dim reg_yuksek As Integer
        Dim excel_say2 As Integer
        Dim text_code As String
        Dim column_offset As Integer
        Dim bilgi_code As String

        On Error Resume Next

        'satır sayısu header row 11-1=10 data row start 

        column_offset = DataGridView1.Rows.Item(flex_satır_no - 1).Cells(4).Value - 2
        text_code = DataGridView1.Rows.Item(flex_satır_no - 1).Cells(0).Value
        text_code = Mid(text_code, 1, data_start - 1)

        On Error GoTo L1

L3:

        If DataGridView1.Rows.Item(flex_satır_no - 1).Cells(1).Value = "Same Row" Then
            bilgi_code = Ex.Worksheets(1).Cells(1, column_offset + 2).Value
        Else
            bilgi_code = Ex.Worksheets(1).Cells(NumericUpDown8.Value + 1, column_offset + 2).Value
        End If

        If Not IsNumeric(bilgi_code) Then
            bilgi_code = 0
        End If


        ' Values outside 0..65535 are written as 0 0, which keeps both halves within one byte.
        If (bilgi_code > 65535 Or bilgi_code < 0) Then bilgi_code = 0
        ' Assigning the Double quotient to an Integer rounds instead of truncating, so the next
        ' line corrects an overshoot. For 700: 700/256 = 2.73 rounds to 3, and 768 > 700 drops it
        ' to 2. The low byte is then 700 - 512 = 188, giving "2 188 ".
        reg_yuksek = bilgi_code / 256

        If ((reg_yuksek) * 256 > bilgi_code) Then reg_yuksek = reg_yuksek - 1

        text_code = text_code & reg_yuksek & " " & bilgi_code - (reg_yuksek * 256) & " "
        column_offset = column_offset + 1
        excel_say2 = excel_say2 + 2
        ' The counter advances by two bytes per cell, and the test sits at the bottom, so at least
        ' one register is always written.
        If (byt_cnt > excel_say2) Then GoTo L3

        text_code = text_code & ";"
        DataGridView1.Rows.Item(flex_satır_no - 1).Cells(0).Value = text_code

        Exit Sub
L1:
        If (Err.Number = -2147418111) Or (Err.Number = 50290) Then
            Exit Sub
        End If

        MsgBox("Excel file not found !", vbInformation, Err.Erl)
        send_mode = 0
        excel_drm = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The Visible property of Ex is only touched while excel_drm is True. Otherwise only the
        ' caption changes.
        If CheckBox1.Checked = True Then
            CheckBox1.Text = "Excel Open Mode"
            If excel_drm = True Then
                Ex.Visible = True
            End If
        Else
            CheckBox1.Text = "Excel Close Mode"
            If excel_drm = True Then
                Ex.Visible = False
            End If
        End If
    End Sub


    Private Sub excel_save()

        Dim text_code As String
        Dim dizin As String
        Dim sayı As Integer

        On Error GoTo L1
        text_code = Windows.Forms.Application.ExecutablePath
        ' Strips the last 28 characters of the executable path and builds "<tarih> 0.xls" in the
        ' Data folder under that directory.
        dizin = Mid(text_code, 1, text_code.Length - 28) & "Data\" & tarih & " 0" & ".xls"

        sayı = 0
        ' Probes suffixes 1, 2, … until a free name is found. Before each new suffix, the previous
        ' one is cut off along with ".xls": 5 characters while it had one digit (up to sayı 10), 6
        ' for two digits (up to sayı 100), and 7 after that. Example: "X 9.xls" exists, so sayı 10
        ' cuts 5 characters and tries "X 10.xls".
        Do While My.Computer.FileSystem.FileExists(dizin)
            sayı = sayı + 1
            If (sayı < 10) Then dizin = Mid(dizin, 1, dizin.Length - 5)
            If (sayı = 10) Then dizin = Mid(dizin, 1, dizin.Length - 5)
            If ((sayı > 10) And (sayı < 100)) Then dizin = Mid(dizin, 1, dizin.Length - 6)
            If (sayı = 100) Then dizin = Mid(dizin, 1, dizin.Length - 6)
            If (sayı > 100) Then dizin = Mid(dizin, 1, dizin.Length - 7)

            ' The check runs after the increment, so suffix 999 is the last name tried before the
            ' message.
            If (sayı > 999) Then
                MsgBox("Maximum number of file !")
                Exit Sub
            End If
            dizin = dizin & sayı & ".xls"
        Loop

        excel_kaydettim = True

        ' Captures row 1, columns 1 to tag_sayısı+1, into DataArray before the workbook is saved
        ' and Ex quits.
        DataArray = Ex.Worksheets(1).cells(1, 1).Resize(1, tag_sayısı + 1).Value
        Ex.ActiveWorkbook.SaveAs(dizin)
        Ex.Quit()
        Exit Sub
L1:
        MsgBox("Excel file not saved !", vbInformation, Err.Erl)

    End Sub

    Private Sub excel_ac_kp()

        '--------------------
        On Error GoTo hata

        ' Any failure in saving the active workbook falls through to excel_ac.
        Ex.ActiveWorkbook.Save()
        Exit Sub

hata:

        excel_ac()

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            CheckBox2.Text = "Bad Value No Write Ex."
        Else
            CheckBox2.Text = "Bad Value Empty Row"
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox3.Text = "Row Count Send Excel"
            CheckBox4.Visible = True
        Else
            CheckBox3.Text = "Row Count N.Send Excel"
            CheckBox4.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        send_mode = 0
        PictureBox1.Visible = False
        PictureBox2.Visible = False

        ' Returns while Timer1 is running, but only after send_mode is reset and both pictures are
        ' hidden.
        If Timer1.Enabled = True Then Exit Sub
        send()

    End Sub
    Private Sub first()

        Dim ilk_tb As String
        Dim code As String
        Dim yer As Integer
        Dim deger As Integer
        Dim kmt_krk As Integer
        Dim ikinci As String
        Dim ikinci_6 As String
        Dim ucuncu As String
        Dim ucuncu_5 As String
        Dim ilk_10 As String

        TextBox13.Text = Environment.MachineName
        TextBox15.Text = Environment.OSVersion.VersionString
        TextBox16.Text = Mother()
        TextBox17.Text = diskId()
        TextBox18.Text = Cpu()


        ' Removes leading spaces from the processor name before the processor id is appended.
        For yer = 1 To TextBox18.Text.Length
            If Mid$(TextBox18.Text, yer, 1) <> " " Then
                TextBox18.Text = Mid$(TextBox18.Text, yer, TextBox18.Text.Length - (yer) + 1)
                Exit For
            End If
        Next


        code = cpuId()
        TextBox18.Text = TextBox18.Text & " " & code

        ikinci_6 = code
        ' Takes the five characters just before the last one, first of the processor id and then
        ' of TextBox17. Both strings need at least six characters, because Mid rejects a start
        ' below 1.
        ikinci_6 = Mid(ikinci_6, (ikinci_6.Length - 5), 5)
        ikinci_6 = ikinci_6 & Microsoft.VisualBasic.Mid(TextBox17.Text, (TextBox17.Text.Length - 5), 5)

        code = ""
        For yer = 1 To ikinci_6.Length
            If yer > 20 Then Exit For

            ' Each character becomes a three-digit group. Asc is multiplied by 8 and halved, then
            ' squared and multiplied by the position and the grid row count, and 1111 is
            ' subtracted. For "1" at position 1 with 10 rows: 49 becomes 196, then 38416 × 10 -
            ' 1111 = 383049, which is cut to "383".
            kmt_krk = Asc(Mid(ikinci_6, yer, 1))
            kmt_krk = CInt(kmt_krk << 3)
            kmt_krk = kmt_krk / 2
            kmt_krk = kmt_krk * kmt_krk * yer * DataGridView1.RowCount
            kmt_krk = kmt_krk - 1111


            ikinci = CStr(kmt_krk)
            If ikinci.Length > 3 Then ikinci = Mid(ikinci, 1, 3)
            If ikinci.Length < 3 Then ikinci = ikinci & "0"
            If ikinci.Length < 2 Then ikinci = ikinci & "00"
            If ikinci.Length < 1 Then ikinci = ikinci & "000"

            code = code & ikinci & "-"

        Next

        ' Ten groups of "ddd-" make 40 characters. Taking 39 from position 1 drops only the
        ' trailing dash.
        code = Mid(code, (code.Length - 39), 39)

        code = code & "-" & DataGridView1.RowCount.ToString

        ' A row count below 100 gets a "0" appended to it.
        If DataGridView1.RowCount < 100 Then
            code = code & 0
        End If

        registers = code

        ikinci = ""
        ' Only the first 25 characters are hashed: Asc × 4, times itself plus 100, times the
        ' position, minus 1. Results shorter than 3 digits are cubed first. Each group keeps the
        ' three digits just before its last digit.
        For yer = 1 To code.Length

            If yer > 25 Then Exit For

            kmt_krk = Asc(Mid(code, yer, 1))
            kmt_krk = CInt(kmt_krk << 3)
            kmt_krk = kmt_krk / 2
            kmt_krk = kmt_krk * (kmt_krk + 100) * yer
            kmt_krk = kmt_krk - 1

            ucuncu = CStr(kmt_krk)
            If ucuncu.Length < 3 Then ucuncu = CStr(CDbl(ucuncu) * CDbl(ucuncu) * CDbl(ucuncu))
            ucuncu = Mid(ucuncu, (ucuncu.Length - 3), 3)

            ikinci = ikinci & ucuncu & "-"
        Next

        ' From 25 groups (100 characters), this keeps characters 61 to 99, which are groups 16 to
        ' 25 without the final dash.
        ikinci = Mid(ikinci, (ikinci.Length - 39), 39)
        registers_run_code = ikinci

        ' registers.txt is resolved against the current directory. If the file is missing,
        ' registers_code keeps its earlier value. Only the first 39 characters are compared.
        If My.Computer.FileSystem.FileExists("registers.txt") Then registers_code = My.Computer.FileSystem.ReadAllText("registers.txt", Encoding.Default)
        registers_code = Mid(registers_code, 1, 39)
        TextBox19.Text = registers_code

        If registers_code <> registers_run_code Then Timer4.Enabled = True

    End Sub


    ''' <summary>
    ''' All processor instances are visited, so the Name of the last one is returned.
    ''' </summary>
    Function Cpu() As String
        Dim info As ManagementObject
        Dim searcher As New ManagementClass("Win32_Processor")
        Dim infoCollection As ManagementObjectCollection = searcher.GetInstances()
        For Each info In infoCollection
            Cpu = info("Name")
        Next
    End Function

    Private Function diskId() As String
        Return identifier("Win32_DiskDrive", "Model") _
        & identifier("Win32_DiskDrive", "Manufacturer") _
        & identifier("Win32_DiskDrive", "Signature") _
        & identifier("Win32_DiskDrive", "TotalHeads")
    End Function

    Private Function Mother() As String
        Return identifier("Win32_BaseBoard", "Model") _
        & identifier("Win32_BaseBoard", "Manufacturer") _
        & identifier("Win32_BaseBoard", "Name") _
        & identifier("Win32_BaseBoard", "SerialNumber")
    End Function

    Private Function cpuId() As String
        Dim returnInfo As String

        returnInfo = identifier("Win32_Processor", "UniqueId")

        ' Falls back to ProcessorId when UniqueId yields an empty string.
        If returnInfo = "" Then
            returnInfo = identifier("Win32_Processor", "ProcessorId")
        End If

        cpuId = returnInfo

    End Function

    ''' <summary>
    ''' Returns the property of the first instance whose value converts to a non-empty string.
    ''' Instances that throw, for example on a missing value, are skipped. If none succeeds, the
    ''' result is "".
    ''' </summary>
    Private Function identifier(ByVal wmiClass As String, _
       ByVal wmiProperty As String) As String

        Dim result As String = ""
        Dim mc As New System.Management.ManagementClass(wmiClass)
        Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()

        For Each m As System.Management.ManagementObject In moc

            If result = "" Then

                Try
                    result = m(wmiProperty).ToString()
                Catch
                End Try

            End If
        Next

        Return result

    End Function


    Private Sub m_scala()

        ' ShowDialog is skipped while AboutBox1 is already shown, so repeated calls cannot stack
        ' dialogs.
        If Not AboutBox1.Visible Then AboutBox1.ShowDialog()

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Waits until the form is visible, then runs first once and stops itself.
        If Me.Visible = False Then Exit Sub
        first()
        Timer3.Enabled = False
    End Sub

    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        ' Disables itself first, so the modal dialog is raised only once per enable.
        Timer4.Enabled = False
        m_scala()
    End Sub


    ''' <summary>
    ''' Parses each grid row's ';'-separated fields and writes the data fields into sheet row 1,
    ''' starting at the column in grid column 4. The first empty row ends all processing.
    ''' </summary>
    Private Sub ilk()

        Dim baslangic As Integer
        Dim yuksek As Double
        Dim dusuk As Double
        Dim hucre As Integer
        Dim fonksiyon As Integer
        Dim satir As Integer
        Dim yer As Integer
        Dim alan As Integer
        Dim konum As Integer
        Dim bas As Integer
        Dim bit As Integer
        Dim bayt As Integer
        Dim veri As String
        Dim satir_text As String
        Dim bayt_text As String

        For satir = 0 To DataGridView1.RowCount - 1

            satir_text = DataGridView1.Rows(satir).Cells(0).Value
            If satir_text = "" Then Exit Sub

            alan = 0
            fonksiyon = 0

            For yer = 1 To satir_text.Length
                If Mid(satir_text, yer, 1) = ";" Then

                    ' The second field (alan 1) sets the function code for that row. The data
                    ' field is field 3 for codes 5 and 6, and field 5 for codes 15 and 16. Each
                    ' field must end with ';' to be seen.
                    If alan = 1 Then fonksiyon = Mid(satir_text, baslangic, yer - baslangic)

                    If fonksiyon = 6 Or fonksiyon = 5 Then
                        If alan = 3 Then
                            veri = Mid(satir_text, baslangic, yer - baslangic)
                            bas = 1
                            bit = 0
                            ' Field 3 holds "high low " with a trailing space. For "2 188 " the
                            ' cell gets 2*256 + 188 = 700.
                            For konum = 1 To veri.Length
                                If Mid(veri, konum, 1) = " " Then
                                    If bit > 0 Then
                                        dusuk = Mid(veri, bas, konum - bas)
                                        Exit For
                                    End If
                                    yuksek = Mid(veri, bas, konum - bas)
                                    bas = konum + 1
                                    bit = bit + 1
                                End If
                            Next
                            Ex.Worksheets(1).Cells(1, DataGridView1.Rows(satir).Cells(4).Value).Value = yuksek * 256 + dusuk
                        End If
                    End If

                    If fonksiyon = 15 Then
                        If alan = 5 Then
                            veri = Mid(satir_text, baslangic, yer - baslangic)
                            bas = 1
                            bit = 0
                            bayt = 0
                            ' Each space-terminated token is one byte of bit characters. Bit n of
                            ' byte b goes to the column b*8+n-1 to the right of the start column.
                            For konum = 1 To veri.Length
                                If Mid(veri, konum, 1) = " " Then
                                    bayt_text = Mid(veri, bas, konum - bas)
                                    For bit = 1 To bayt_text.Length
                                        ' Byte 0, bit 1 lands in the column held in grid column 4,
                                        ' where excel_yaz_code_15 reads it back.
                                        hucre = bayt * 8 + bit - 1 + DataGridView1.Rows(satir).Cells(4).Value
                                        Ex.Worksheets(1).Cells(1, hucre).value = Mid(bayt_text, bit, 1)
                                    Next
                                    bayt = bayt + 1
                                    bas = konum + 1
                                End If
                            Next
                        End If
                    End If

                    If fonksiyon = 16 Then
                        If alan = 5 Then
                            veri = Mid(satir_text, baslangic, yer - baslangic)
                            bas = 1
                            bit = 0
                            bayt = 0
                            For konum = 1 To veri.Length
                                If Mid(veri, konum, 1) = " " Then
                                    ' bayt counts tokens, and every second token completes a pair.
                                    ' For "2 188 0 5 " the first pair (bayt 2) writes 700 at the
                                    ' start column, and the second (bayt 4) writes 5 one column to
                                    ' the right.
                                    bayt = bayt + 1
                                    If bit > 0 Then
                                        dusuk = Mid(veri, bas, konum - bas)
                                        hucre = bayt / 2 - 1 + DataGridView1.Rows(satir).Cells(4).Value
                                        Ex.Worksheets(1).Cells(1, hucre).value = yuksek * 256 + dusuk
                                        bit = 0
                                    Else
                                        yuksek = Mid(veri, bas, konum - bas)
                                        bit = bit + 1
                                    End If
                                    bas = konum + 1
                                End If
                            Next
                        End If
                    End If

                    ' The next field starts after this ';', and alan is the zero-based index of
                    ' the field that was just closed.
                    baslangic = yer + 1
                    alan = alan + 1
                End If
            Next
        Next

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox4.Text = "Row Count Next Row"
        Else
            ' CheckBox4 is only visible while CheckBox3 is checked, and its caption follows its
            ' own state.
            CheckBox4.Text = "Row Count Same Row"
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
End Class
