' Each call of send_excelli takes the next filled row of DataGridView1 and wraps back to row 1
' when the list runs out, and that wrap is the only point where the pass counter in NumericUpDown8
' can count up. Before building a frame it may reset the counter and call the workbook routines,
' calls excel_ac_kp while any error counter is over the NumericUpDown10 limit, and writes the pass
' number to column 1 of the first worksheet. A pass whose write fails with one of two listed error
' numbers is queued in ErrorArray_cnt and flushed with a later successful write. The row's
' semicolon-separated fields are then packed into a string of byte values, a checksum from CRC_16
' is appended low byte first, and the frame is written to SerialPort1 before Timer1 is started.
' flex_satır_no, error_cnt, ErrorArray_cnt and bad_value carry state from one call to the next.
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles exactly one grid row per call. Only the a04 path clears send_mode, while a port that
    ''' fails to open just shows a message and returns with send_mode unchanged.
    ''' </summary>
    Private Sub send_excelli()
        Dim crc As Long
        Dim sayi As Integer
        Dim sayi2 As Integer, deger As Integer, snd_hex As Integer
        Dim i As Integer, x As Integer, adr_bas As Integer, adr_bit As Integer, z As Integer, snd_str As String, data As String, dat_str As String, bit_str As String, j As Integer, function_code As Integer, m As Integer, t_yap As Boolean
        ' Local buffer for the checksum input, indexes 0 to 254, created new on every call. Only
        ' the first data.Length bytes are filled and passed to CRC_16.
        Dim data_bytes(254) As Byte

        TextBox11.Text = ""
        ' flex_satır_no is 1-based, so the row index used everywhere below is flex_satır_no - 1.
        ' Example: with rows 1 to 3 filled and row 4 empty or missing, 3 becomes 4, the check
        ' fails and the code wraps to 1.
        flex_satır_no = flex_satır_no + 1
        If flex_satır_no <= DataGridView1.RowCount Then
            ' A row with an empty first cell ends the list even when filled rows follow it, so
            ' rows after a blank one are never reached.
            If DataGridView1.Rows(flex_satır_no - 1).Cells(0).Value <> "" Then GoTo a01
        End If
        flex_satır_no = 1
        ' Marks that this call starts a new pass. Without it NumericUpDown8 is not incremented
        ' below.
        t_yap = True

a01:
        ' Runs on any call, not only on a wrap, whenever the counter has passed 65534 or the
        ' current day no longer equals tarih_gun.
        If NumericUpDown8.Value > 65534 Or Date.Now.Day <> tarih_gun Then
            ' Reset before excel_save and excel_ac are called, so the first pass after them is
            ' numbered 1, or 2 if this same call also wrapped and logging is on.
            NumericUpDown8.Value = 1
            Call excel_save()
            Call excel_ac()
        End If

        If error_cnt > NumericUpDown10.Value _
        OrElse error_r1 > NumericUpDown10.Value OrElse error_r2 > NumericUpDown10.Value OrElse error_r3 > NumericUpDown10.Value OrElse error_r4 > NumericUpDown10.Value _
        OrElse error_r5 > NumericUpDown10.Value OrElse error_r6 > NumericUpDown10.Value OrElse error_r7 > NumericUpDown10.Value OrElse error_r8 > NumericUpDown10.Value _
        OrElse error_r9 > NumericUpDown10.Value OrElse error_r10 > NumericUpDown10.Value OrElse error_r11 > NumericUpDown10.Value OrElse error_r12 > NumericUpDown10.Value _
        OrElse error_r13 > NumericUpDown10.Value OrElse error_r14 > NumericUpDown10.Value OrElse error_r15 > NumericUpDown10.Value OrElse error_r16 > NumericUpDown10.Value _
        OrElse error_r17 > NumericUpDown10.Value OrElse error_r18 > NumericUpDown10.Value OrElse error_r19 > NumericUpDown10.Value OrElse error_r20 > NumericUpDown10.Value _
        OrElse error_r21 > NumericUpDown10.Value OrElse error_r22 > NumericUpDown10.Value OrElse error_r23 > NumericUpDown10.Value OrElse error_r24 > NumericUpDown10.Value _
        OrElse error_r25 > NumericUpDown10.Value OrElse error_r26 > NumericUpDown10.Value OrElse error_r27 > NumericUpDown10.Value OrElse error_r28 > NumericUpDown10.Value _
        OrElse error_r29 > NumericUpDown10.Value OrElse error_r30 > NumericUpDown10.Value OrElse error_r31 > NumericUpDown10.Value OrElse error_r32 > NumericUpDown10.Value _
        OrElse error_r33 > NumericUpDown10.Value OrElse error_r34 > NumericUpDown10.Value OrElse error_r35 > NumericUpDown10.Value OrElse error_r36 > NumericUpDown10.Value _
        OrElse error_r37 > NumericUpDown10.Value OrElse error_r38 > NumericUpDown10.Value OrElse error_r39 > NumericUpDown10.Value OrElse error_r40 > NumericUpDown10.Value _
        OrElse error_r41 > NumericUpDown10.Value OrElse error_r42 > NumericUpDown10.Value OrElse error_r43 > NumericUpDown10.Value OrElse error_r44 > NumericUpDown10.Value _
        OrElse error_r45 > NumericUpDown10.Value OrElse error_r46 > NumericUpDown10.Value OrElse error_r47 > NumericUpDown10.Value OrElse error_r48 > NumericUpDown10.Value _
        OrElse error_r49 > NumericUpDown10.Value OrElse error_r50 > NumericUpDown10.Value OrElse error_r51 > NumericUpDown10.Value OrElse error_r52 > NumericUpDown10.Value _
        OrElse error_r53 > NumericUpDown10.Value OrElse error_r54 > NumericUpDown10.Value OrElse error_r55 > NumericUpDown10.Value OrElse error_r56 > NumericUpDown10.Value _
        OrElse error_r57 > NumericUpDown10.Value OrElse error_r58 > NumericUpDown10.Value OrElse error_r59 > NumericUpDown10.Value OrElse error_r60 > NumericUpDown10.Value _
        OrElse error_r61 > NumericUpDown10.Value OrElse error_r62 > NumericUpDown10.Value OrElse error_r63 > NumericUpDown10.Value OrElse error_r64 > NumericUpDown10.Value _
        OrElse error_r65 > NumericUpDown10.Value OrElse error_r66 > NumericUpDown10.Value OrElse error_r67 > NumericUpDown10.Value OrElse error_r68 > NumericUpDown10.Value _
        OrElse error_r69 > NumericUpDown10.Value OrElse error_r70 > NumericUpDown10.Value OrElse error_r71 > NumericUpDown10.Value OrElse error_r72 > NumericUpDown10.Value _
        OrElse error_r73 > NumericUpDown10.Value OrElse error_r74 > NumericUpDown10.Value OrElse error_r75 > NumericUpDown10.Value OrElse error_r76 > NumericUpDown10.Value _
        OrElse error_r77 > NumericUpDown10.Value OrElse error_r78 > NumericUpDown10.Value OrElse error_r79 > NumericUpDown10.Value OrElse error_r80 > NumericUpDown10.Value _
        OrElse error_r81 > NumericUpDown10.Value OrElse error_r82 > NumericUpDown10.Value OrElse error_r83 > NumericUpDown10.Value OrElse error_r84 > NumericUpDown10.Value _
        OrElse error_r85 > NumericUpDown10.Value OrElse error_r86 > NumericUpDown10.Value OrElse error_r87 > NumericUpDown10.Value OrElse error_r88 > NumericUpDown10.Value _
        OrElse error_r89 > NumericUpDown10.Value OrElse error_r90 > NumericUpDown10.Value OrElse error_r91 > NumericUpDown10.Value OrElse error_r92 > NumericUpDown10.Value _
        OrElse error_r93 > NumericUpDown10.Value OrElse error_r94 > NumericUpDown10.Value OrElse error_r95 > NumericUpDown10.Value OrElse error_r96 > NumericUpDown10.Value _
        OrElse error_r97 > NumericUpDown10.Value OrElse error_r98 > NumericUpDown10.Value OrElse error_r99 > NumericUpDown10.Value OrElse error_r100 > NumericUpDown10.Value _
        OrElse error_r101 > NumericUpDown10.Value OrElse error_r102 > NumericUpDown10.Value OrElse error_r103 > NumericUpDown10.Value OrElse error_r104 > NumericUpDown10.Value _
        OrElse error_r105 > NumericUpDown10.Value OrElse error_r106 > NumericUpDown10.Value OrElse error_r107 > NumericUpDown10.Value OrElse error_r108 > NumericUpDown10.Value _
        OrElse error_r109 > NumericUpDown10.Value OrElse error_r110 > NumericUpDown10.Value OrElse error_r111 > NumericUpDown10.Value OrElse error_r112 > NumericUpDown10.Value _
        OrElse error_r113 > NumericUpDown10.Value OrElse error_r114 > NumericUpDown10.Value OrElse error_r115 > NumericUpDown10.Value OrElse error_r116 > NumericUpDown10.Value _
        OrElse error_r117 > NumericUpDown10.Value OrElse error_r118 > NumericUpDown10.Value OrElse error_r119 > NumericUpDown10.Value OrElse error_r120 > NumericUpDown10.Value _
        OrElse error_r121 > NumericUpDown10.Value OrElse error_r122 > NumericUpDown10.Value OrElse error_r123 > NumericUpDown10.Value OrElse error_r124 > NumericUpDown10.Value _
        OrElse error_r125 > NumericUpDown10.Value OrElse error_r126 > NumericUpDown10.Value OrElse error_r127 > NumericUpDown10.Value OrElse error_r128 > NumericUpDown10.Value _
        OrElse error_r129 > NumericUpDown10.Value OrElse error_r130 > NumericUpDown10.Value OrElse error_r131 > NumericUpDown10.Value OrElse error_r132 > NumericUpDown10.Value _
        OrElse error_r133 > NumericUpDown10.Value OrElse error_r134 > NumericUpDown10.Value OrElse error_r135 > NumericUpDown10.Value OrElse error_r136 > NumericUpDown10.Value _
        OrElse error_r137 > NumericUpDown10.Value OrElse error_r138 > NumericUpDown10.Value OrElse error_r139 > NumericUpDown10.Value OrElse error_r140 > NumericUpDown10.Value _
        OrElse error_r141 > NumericUpDown10.Value OrElse error_r142 > NumericUpDown10.Value OrElse error_r143 > NumericUpDown10.Value OrElse error_r144 > NumericUpDown10.Value _
        OrElse error_r145 > NumericUpDown10.Value OrElse error_r146 > NumericUpDown10.Value OrElse error_r147 > NumericUpDown10.Value OrElse error_r148 > NumericUpDown10.Value _
        OrElse error_r149 > NumericUpDown10.Value OrElse error_r150 > NumericUpDown10.Value OrElse error_r151 > NumericUpDown10.Value OrElse error_r152 > NumericUpDown10.Value _
        OrElse error_r153 > NumericUpDown10.Value OrElse error_r154 > NumericUpDown10.Value OrElse error_r155 > NumericUpDown10.Value OrElse error_r156 > NumericUpDown10.Value _
        OrElse error_r157 > NumericUpDown10.Value OrElse error_r158 > NumericUpDown10.Value OrElse error_r159 > NumericUpDown10.Value OrElse error_r160 > NumericUpDown10.Value _
        OrElse error_r161 > NumericUpDown10.Value OrElse error_r162 > NumericUpDown10.Value OrElse error_r163 > NumericUpDown10.Value OrElse error_r164 > NumericUpDown10.Value _
        OrElse error_r165 > NumericUpDown10.Value OrElse error_r166 > NumericUpDown10.Value OrElse error_r167 > NumericUpDown10.Value OrElse error_r168 > NumericUpDown10.Value _
        OrElse error_r169 > NumericUpDown10.Value OrElse error_r170 > NumericUpDown10.Value OrElse error_r171 > NumericUpDown10.Value OrElse error_r172 > NumericUpDown10.Value _
        OrElse error_r173 > NumericUpDown10.Value OrElse error_r174 > NumericUpDown10.Value OrElse error_r175 > NumericUpDown10.Value OrElse error_r176 > NumericUpDown10.Value _
        OrElse error_r177 > NumericUpDown10.Value OrElse error_r178 > NumericUpDown10.Value OrElse error_r179 > NumericUpDown10.Value OrElse error_r180 > NumericUpDown10.Value _
        OrElse error_r181 > NumericUpDown10.Value OrElse error_r182 > NumericUpDown10.Value OrElse error_r183 > NumericUpDown10.Value OrElse error_r184 > NumericUpDown10.Value _
        OrElse error_r185 > NumericUpDown10.Value OrElse error_r186 > NumericUpDown10.Value OrElse error_r187 > NumericUpDown10.Value OrElse error_r188 > NumericUpDown10.Value _
        OrElse error_r189 > NumericUpDown10.Value OrElse error_r190 > NumericUpDown10.Value OrElse error_r191 > NumericUpDown10.Value OrElse error_r192 > NumericUpDown10.Value _
        OrElse error_r193 > NumericUpDown10.Value OrElse error_r194 > NumericUpDown10.Value OrElse error_r195 > NumericUpDown10.Value OrElse error_r196 > NumericUpDown10.Value _
        OrElse error_r197 > NumericUpDown10.Value OrElse error_r198 > NumericUpDown10.Value OrElse error_r199 > NumericUpDown10.Value OrElse error_r200 > NumericUpDown10.Value _
        OrElse error_r201 > NumericUpDown10.Value OrElse error_r202 > NumericUpDown10.Value OrElse error_r203 > NumericUpDown10.Value OrElse error_r204 > NumericUpDown10.Value _
        OrElse error_r205 > NumericUpDown10.Value OrElse error_r206 > NumericUpDown10.Value OrElse error_r207 > NumericUpDown10.Value OrElse error_r208 > NumericUpDown10.Value _
        OrElse error_r209 > NumericUpDown10.Value OrElse error_r210 > NumericUpDown10.Value OrElse error_r211 > NumericUpDown10.Value OrElse error_r212 > NumericUpDown10.Value _
        OrElse error_r213 > NumericUpDown10.Value OrElse error_r214 > NumericUpDown10.Value OrElse error_r215 > NumericUpDown10.Value OrElse error_r216 > NumericUpDown10.Value _
        OrElse error_r217 > NumericUpDown10.Value OrElse error_r218 > NumericUpDown10.Value OrElse error_r219 > NumericUpDown10.Value OrElse error_r220 > NumericUpDown10.Value _
        OrElse error_r221 > NumericUpDown10.Value OrElse error_r222 > NumericUpDown10.Value OrElse error_r223 > NumericUpDown10.Value OrElse error_r224 > NumericUpDown10.Value _
        OrElse error_r225 > NumericUpDown10.Value OrElse error_r226 > NumericUpDown10.Value OrElse error_r227 > NumericUpDown10.Value OrElse error_r228 > NumericUpDown10.Value _
        OrElse error_r229 > NumericUpDown10.Value OrElse error_r230 > NumericUpDown10.Value OrElse error_r231 > NumericUpDown10.Value OrElse error_r232 > NumericUpDown10.Value _
        OrElse error_r233 > NumericUpDown10.Value OrElse error_r234 > NumericUpDown10.Value OrElse error_r235 > NumericUpDown10.Value OrElse error_r236 > NumericUpDown10.Value _
        OrElse error_r237 > NumericUpDown10.Value OrElse error_r238 > NumericUpDown10.Value OrElse error_r239 > NumericUpDown10.Value OrElse error_r240 > NumericUpDown10.Value _
        OrElse error_r241 > NumericUpDown10.Value OrElse error_r242 > NumericUpDown10.Value OrElse error_r243 > NumericUpDown10.Value OrElse error_r244 > NumericUpDown10.Value _
        OrElse error_r245 > NumericUpDown10.Value OrElse error_r246 > NumericUpDown10.Value OrElse error_r247 > NumericUpDown10.Value OrElse error_r248 > NumericUpDown10.Value _
        OrElse error_r249 > NumericUpDown10.Value OrElse error_r250 > NumericUpDown10.Value OrElse error_r251 > NumericUpDown10.Value OrElse error_r252 > NumericUpDown10.Value _
        OrElse error_r253 > NumericUpDown10.Value OrElse error_r254 > NumericUpDown10.Value OrElse error_r255 > NumericUpDown10.Value OrElse error_r256 > NumericUpDown10.Value Then
            ' Called on every send while the condition holds, not only when a counter first
            ' crosses the limit. The error_r counters are not changed anywhere in this method.
            Call excel_ac_kp()
        End If

        ' When CheckBox2 is checked and bad_value is set, the pass is neither counted nor logged
        ' in this call.
        If CheckBox2.Checked = False Or bad_value = False Then
            If t_yap = True Then NumericUpDown8.Value = NumericUpDown8.Value + 1
            If CheckBox3.Checked = True Then
                ' From here any run-time error jumps to a00, which uses Err.Number to decide
                ' whether to queue the pass or abandon the send.
                On Error GoTo a00
                If error_cnt = 0 Then
                    ' With CheckBox4 unchecked only cell A1 is kept, overwritten with the latest
                    ' pass number. With it checked each pass gets its own row, numbered like the
                    ' pass.
                    If CheckBox4.Checked = False Then
                        Ex.Worksheets(1).Cells(1, 1).Value = (NumericUpDown8.Value)
                    End If
                    If CheckBox4.Checked = True Then
                        Ex.Worksheets(1).Cells(NumericUpDown8.Value, 1).Value = (NumericUpDown8.Value)
                    End If
                Else
                    ' Flushes the queued pass numbers together with the current one in a single
                    ' block that ends at the current row. Example: error_cnt = 2 and pass 10
                    ' writes entries 0..2 to rows 8..10. The start row is held at 1 after a
                    ' counter reset. A pass queued earlier in this same pass is the current one.
                    If ErrorArray_cnt(error_cnt - 1, 0) = NumericUpDown8.Value Then error_cnt = error_cnt - 1
                    ' After the optional drop, error_cnt indexes the next free slot, so the
                    ' current pass goes after the queued ones and the block holds error_cnt + 1
                    ' entries.
                    ErrorArray_cnt(error_cnt, 0) = NumericUpDown8.Value
                    i = NumericUpDown8.Value - error_cnt
                    If i < 1 Then i = 1
                    If CheckBox4.Checked = False Then
                        Ex.Worksheets(1).Cells(1, 1).Value = (NumericUpDown8.Value)
                    End If
                    If CheckBox4.Checked = True Then
                        ' The whole queue array is assigned to the range in one call.
                        Ex.Worksheets(1).cells(i, 1).Resize(error_cnt + 1, 1).Value = (ErrorArray_cnt)
                    End If
                    ' The queue is emptied only after the block write succeeded.
                    error_cnt = 0
                End If
' Reached both by falling through after a successful write, with Err.Number 0, and by the jump
' from a failing write.
a00:
                ' Only these two Err.Number values lead to queueing. The pass is then retried with
                ' the next write that succeeds.
                If Err.Number = -2147418111 Or Err.Number = 50290 Then
                    ' If the block write at 124 threw, the current pass already sits at index
                    ' error_cnt. Incrementing first and storing at error_cnt - 1 puts it into that
                    ' same slot, so it is not queued twice.
                    error_cnt = error_cnt + 1
                    ErrorArray_cnt(error_cnt - 1, 0) = NumericUpDown8.Value
                ElseIf Err.Number = 0 Then

                Else
                    ' Any other error abandons this send: no frame is built or written.
                    GoTo a04
                End If
            Else
                ' With sheet logging off nothing is queued, and any backlog left from earlier
                ' calls is discarded.
                error_cnt = 0
            End If
        End If
        ' Cleared on every call, whether or not it suppressed logging above.
        bad_value = False

        ' In send_mode 2 the row being sent is highlighted in the grid.
        If send_mode = 2 Then
            DataGridView1.Rows(flex_satır_no - 1).Selected = True
        End If

        ' The cell holds decimal fields, each closed by ';': address, function code, a 16-bit
        ' number, and then, depending on the code, a 16-bit count, a one-byte count and a
        ' space-separated data field.
        snd_str = DataGridView1.Rows(flex_satır_no - 1).Cells(0).Value
        For i = 1 To snd_str.Length
            If Mid(snd_str, i, 1) = ";" Then
                ' Each field value is used directly as a character code, so data becomes a string
                ' of byte values that is later turned back into bytes for the checksum.
                data = Chr(CInt(Mid(snd_str, 1, i - 1)))
                Exit For
            End If
        Next i

        ' i stopped on the ';' that closed the previous field, so the next field starts at i + 1.
        ' The same step follows every field below.
        x = i + 1
        For i = x To snd_str.Length
            If Mid(snd_str, i, 1) = ";" Then
                function_code = CInt(Mid(snd_str, x, i - x))
                data = data & Chr(function_code)
                Exit For
            End If
        Next i

        x = i + 1
        For i = x To snd_str.Length
            If Mid(snd_str, i, 1) = ";" Then
                sayi = CInt(Mid(snd_str, x, i - x))
                ' Assigning the Double quotient to an Integer rounds to the nearest value, so m
                ' can come out one too high and the next line corrects it. Example: 500 / 256 =
                ' 1.95 gives m = 2, 512 > 500 so m = 1, and the bytes are 1 and 244. For 300, m =
                ' 1 and the bytes are 1 and 44.
                m = sayi / 256
                If m * 256 > sayi Then m = m - 1
                data = data & Chr(m) & Chr(sayi - m * 256)
                Exit For
            End If
        Next i

        x = i + 1

        ' Codes 1 to 4 carry one more 16-bit field, split high byte first the same way.
        If function_code = 1 Or function_code = 2 Or function_code = 3 Or function_code = 4 Then
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    sayi = CInt(Mid(snd_str, x, i - x))
                    m = sayi / 256
                    If m * 256 > sayi Then m = m - 1
                    data = data & Chr(m) & Chr(sayi - m * 256)
                    Exit For
                End If
            Next i
            x = i + 1
        End If

        ' Codes 15 and 16 carry a 16-bit count and then a single byte count. The byte count is
        ' kept in sayi2 and also passed to the Excel helpers below.
        If function_code = 15 Or function_code = 16 Then
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    sayi = CInt(Mid(snd_str, x, i - x))
                    m = sayi / 256
                    If m * 256 > sayi Then m = m - 1
                    data = data & Chr(m) & Chr(sayi - m * 256)
                    Exit For
                End If
            Next i
            x = i + 1
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    sayi2 = CInt(Mid(snd_str, x, i - x))
                    data = data & Chr(sayi2)
                    Exit For
                End If
            Next i
            x = i + 1
        End If

        ' Codes 5 and 6 carry one data field of two space-terminated numbers, which become the two
        ' value bytes.
        If function_code = 5 Or function_code = 6 Then
            ' The cell is read again after this call, so the parse uses whatever text the cell
            ' holds once excel_yaz_code_6 has run.
            Call excel_yaz_code_6(x)
            snd_str = DataGridView1.Rows(flex_satır_no - 1).Cells(0).Value
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    dat_str = Mid(snd_str, x, i - x) : Exit For
                End If
            Next i

            For j = 1 To dat_str.Length
                If Mid(dat_str, j, 1) = " " Then
                    ' Each number must be followed by a space to be found. Example: '0 5 ' gives
                    ' adr_bas = 0 and deger = 5.
                    adr_bas = CInt(Mid(dat_str, 1, j - 1)) : Exit For
                End If
            Next j
            adr_bit = j + 1
            For j = adr_bit To dat_str.Length
                If Mid(dat_str, j, 1) = " " Then
                    deger = CInt(Mid(dat_str, adr_bit, j - adr_bit)) : Exit For
                End If
            Next j
            If function_code = 5 Then
                ' Code 5 sends only two forms: a pair summing to zero is sent unchanged, and any
                ' other pair, such as '1 0 ', becomes 255 and 0.
                If (adr_bas + deger) <> 0 Then
                    adr_bas = 255 : deger = 0
                End If
            End If
            ' For code 6 both numbers are sent as given, the first as the high byte.
            data = data & Chr(adr_bas) & Chr(deger)
        End If

        If function_code = 15 Then
            ' Called with the data field start and the byte count before the cell is read again.
            Call excel_yaz_code_15(x, sayi2)

            snd_str = DataGridView1.Rows(flex_satır_no - 1).Cells(0).Value
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    dat_str = Mid(snd_str, x, i - x) : Exit For
                End If
            Next i

            ' Code 15 data is a list of 8-character bit strings, each ending in a space, packed
            ' one byte per string.
            z = 1
            Do
                For j = z To dat_str.Length
                    If Mid(dat_str, j, 1) = " " Then
                        bit_str = Mid(dat_str, z, j - z) : Exit For
                    End If
                Next j

                ' The first character is the most significant bit. Example: '10000001' gives 128 +
                ' 1 = 129, and '00000011' gives 3.
                snd_hex = CDbl(Mid(bit_str, 1, 1)) * 128 + CDbl(Mid(bit_str, 2, 1)) * 64 + CDbl(Mid(bit_str, 3, 1)) * 32 + CDbl(Mid(bit_str, 4, 1)) * 16
                snd_hex = snd_hex + CDbl(Mid(bit_str, 5, 1)) * 8 + CDbl(Mid(bit_str, 6, 1)) * 4 + CDbl(Mid(bit_str, 7, 1)) * 2 + CDbl(Mid(bit_str, 8, 1))

                data = data & Chr(snd_hex)

                ' The loop stops once the closing space is at the last position, so the field must
                ' end with a space. Example: '10000001 00000011 ' (18 characters) stops after the
                ' second string with j = 18.
                z = j + 1
            Loop Until j >= dat_str.Length
        End If

        ' Code 16 data is pairs of space-terminated numbers: high byte, then low byte for each
        ' register.
        If function_code = 16 Then
            ' As for code 15, the helper runs before the cell text is read again.
            Call excel_yaz_code_16(x, sayi2)

            snd_str = DataGridView1.Rows(flex_satır_no - 1).Cells(0).Value
            For i = x To snd_str.Length
                If Mid(snd_str, i, 1) = ";" Then
                    dat_str = Mid(snd_str, x, i - x) : Exit For
                End If
            Next i

            z = 1
            Do
                For j = z To dat_str.Length
                    If Mid(dat_str, j, 1) = " " Then
                        adr_bas = CInt(Mid(dat_str, z, j - z)) : Exit For
                    End If
                Next j
                z = j + 1
                For j = z To dat_str.Length
                    If Mid(dat_str, j, 1) = " " Then
                        deger = CInt(Mid(dat_str, z, j - z)) : Exit For
                    End If
                Next j

                data = data & Chr(adr_bas) & Chr(deger)

                z = j + 1
                ' j is moved past the closing space so the loop test sees the next start. Example:
                ' '1 2 3 4 ' (8 characters) appends 1, 2, 3, 4 and stops with j = 9.
                j = z

            Loop Until j >= dat_str.Length
        End If

        ' data_bytes holds 255 bytes, so the frame before the checksum must not be longer than that.
        For i = 1 To data.Length
            ' Asc turns each character back into its code, so CRC_16 works on the same values that
            ' were put in with Chr.
            data_bytes(i - 1) = Asc(Mid(data, i, 1))
        Next

        crc = CRC_16(data_bytes, data.Length)
        ' Splits the 16-bit checksum into bytes. Example: crc = 4660 (hex 1234) gives j = 18 (hex
        ' 12) and a low byte of 52 (hex 34), so the frame ends in 34 12.
        j = crc \ 256
        If j * 256 > crc Then j = j - 1
        ' Hex does not pad, so a byte below 16 shows as one digit: low 5 and high 12 appear as
        ' 512.
        TextBox1.Text = Hex((crc - j * 256)) & Hex(j)                                         'crc register'ının kendi içinde byte sırasını değiştirdi
        data = data & Chr(crc - j * 256) & Chr(j)                               'gerekliyse swap'lı göndereceğiz

        ' The length shown includes the two checksum bytes.
        TextBox9.Text = data.Length

        ' The port is opened only when closed, and its name is taken from ComboBox1 at that
        ' moment. PortName cannot be changed while the port is open.
        If SerialPort1.IsOpen = False Then
            SerialPort1.PortName = ComboBox1.Text
            On Error Resume Next
            SerialPort1.Open()
            ' On failure the call returns before the counters are cleared and before the write, so
            ' no frame goes out and Timer1 is not started.
            If Err.Number Then
                MsgBox("Serial port not open !", MsgBoxStyle.Information, (Err.Number))
                Exit Sub
            End If
        End If
        ' The receive counters are cleared for the new reply before the write, so a quick reply is
        ' still counted. The reply wait starts only after the write.
        receive_count = 0
        receive_count_copy = 0
        SerialPort1.Write(data, 0, data.Length)

        ' Interval is in milliseconds, so NumericUpDown5 sets how long after the write Timer1
        ' first fires.
        Timer1.Interval = NumericUpDown5.Value
        Timer1.Enabled = True

        ' Codes 1 to 4, 6 and 16 set their own caption pairs. For codes 5 and 15 the captions keep
        ' the text from the previous send.
        If function_code = 1 Or function_code = 2 Or function_code = 3 Or function_code = 4 Then
            Label7.Text = "Byte Count:"
            Label10.Text = "Rcv String:"
        End If
        If function_code = 6 Then
            Label7.Text = "Start Adr :"
            Label10.Text = "Rcv String:"
        End If
        If function_code = 16 Then
            Label7.Text = "Start Adr :"
            Label10.Text = "N.of Regis.:"
        End If
        ' Keeps the normal path from running into the a04 handler.
        Exit Sub

' Reached only from a00, for an error number it does not queue.
a04:
        MsgBox("Excel file not found !", MsgBoxStyle.Information, (Err.Number))
        ' Sending is switched off and excel_drm cleared. flex_satır_no already points at the row
        ' that was not sent.
        send_mode = 0
        excel_drm = False
    End Sub

End Class
