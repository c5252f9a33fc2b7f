' Copies the digit characters in TextBox6's text into the first worksheet reached through Ex,
' using settings from one row of DataGridView1 chosen by flex_satır_no. The method first collects
' up to a configured number of digits into row 0 of the shared DataArray while all errors are
' skipped. It then writes that array as one horizontal block of cells. A "Same Row" setting writes
' only to worksheet row 1. Any other setting writes to row 1 and to the row given by
' NumericUpDown8, then checks that row's error_rN flag to decide whether buffer_excel runs; write
' failures go to a handler that either passes the digit count to tag_buffer or shows a message and
' clears send_mode and excel_drm. flex_satır_no, the grid row, TextBox6 and Ex all have to be set
' before the call.
Imports System
Imports System.IO.Ports
Imports System.IO
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.DateTime
Imports System.Threading.Timer
Imports System.Management
Imports System.IO.StreamReader
Imports System.Net.Sockets.Socket
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from Form1 state: flex_satır_no,
    ''' DataGridView1, TextBox6, NumericUpDown8 and the error_rN flags. All output goes to the
    ''' worksheet, to DataArray, or on to buffer_excel or tag_buffer. Worked example: flex_satır_no
    ''' = 3, grid row 2 holds "Next Row", a limit of 3 and a column of 5, TextBox6 reads "A123" and
    ''' NumericUpDown8 is 4. The digits 1, 2, 3 go to E1:G1 and to E5:G5. The call then ends if
    ''' error_r3 is 0; otherwise buffer_excel(3, 3) runs.
    ''' </summary>
    Private Sub excel_yaz_code_1_2()
        ' Resume Next stays in force through the whole parsing loop, so a bad grid row does not
        ' stop the method. If flex_satır_no is 0 or past the last grid row, both grid reads fail
        ' and digit_limit stays 0. No digit is then taken, and the method leaves at the
        ' digit_count test without touching Excel. An empty TextBox6 ends the same way, because
        ' the loop never runs.
        On Error Resume Next
        ' i is the 1-based character position passed to Mid, and it runs from 1 to the text
        ' length.
        Dim i As Integer
        ' All four are locals, so each starts from a known value on every call and nothing carries
        ' over between calls. digit_count is both the next write index into DataArray and, after
        ' the loop, the width of the block sent to Excel.
        Dim digit_limit, column_offset, digit_count, digit As Integer
        ' flex_satır_no is 1-based and the grid is 0-based, so grid row flex_satır_no - 1 holds
        ' this row's settings. Cells(3) is the digit limit. If it is empty or will not convert,
        ' digit_limit stays 0 and no digits are taken.
        digit_limit = DataGridView1.Rows(flex_satır_no - 1).Cells(3).Value
        ' Cells(4) holds the first worksheet column. The 2 taken off here is added back at every
        ' write, so Cells(4) = 5 writes from column 5 (E) while buffer_excel receives 3. If this
        ' line fails, column_offset stays 0 and the writes start at column 2.
        column_offset = DataGridView1.Rows(flex_satır_no - 1).Cells(4).Value - 2
        digit = 1
        ' digit_count is a local Integer, so every call starts counting at 0 and fills DataArray
        ' from column 0. Values left from an earlier call are never appended to.
        For i = 1 To TextBox6.Text.Length
            ' The limit is checked before each character, so exactly digit_limit digits are taken
            ' and the rest of the text is ignored. With digit_limit at 0 or below the loop leaves at
            ' once. Example: text "V=1234" with digit_limit = 3 stores 1, 2, 3, and the 4 is never
            ' read.
            If digit_limit <= digit_count Then
                ' If the text holds fewer digits than digit_limit, the loop ends at the last
                ' character instead of here, and the width is smaller. For example, "12" with a
                ' limit of 5 gives digit_count = 2 and a two-cell write.
                Exit For
            Else
                ' Each character is tested on its own, so only single digit characters are taken.
                ' Letters and other characters that IsNumeric rejects are passed over and do not
                ' count toward digit_limit. For "AB12C3" with a limit of 3, the stored digits are
                ' 1, 2, 3.
                If IsNumeric(Mid(TextBox6.Text, i, 1)) Then
                    ' Mid returns a one-character string, and assigning it to the Integer digit
                    ' converts it. DataArray therefore receives the number 7 for the character
                    ' "7", not the text.
                    digit = Mid(TextBox6.Text, i, 1)
                    ' Only row 0 of DataArray is used, at index digit_count. The array needs at
                    ' least digit_limit columns in its second dimension. A store past its end is
                    ' skipped by Resume Next.
                    DataArray(0, digit_count) = digit
                    ' This also runs when the store above was skipped, so digit_count counts
                    ' accepted characters, not successful stores. digit_count is the width used for
                    ' every write below and is what tag_buffer receives.
                    digit_count = digit_count + 1
                End If
            End If
        Next
        ' With no digits taken there is no cell to write, and a range of no columns is an error.
        If digit_count = 0 Then Exit Sub
        ' From here on an error no longer skips the statement but jumps to hata, so a failed Excel
        ' write stops the method at once. digit_count, set while Resume Next was active, keeps its
        ' value and is what the handler passes on. A grid read that fails on the next line also
        ' lands in hata now instead of being skipped.
        On Error GoTo hata
        ' Only the exact text "Same Row" takes this branch. "Next Row", an empty cell or any other
        ' text falls to the Else branch, with its second write and its flag tests. The "Same Row"
        ' branch neither checks flags nor calls buffer_excel, so after its single write control
        ' goes straight to the final Exit Sub.
        If DataGridView1.Rows(flex_satır_no - 1).Cells(1).Value = "Same Row" Then
            ' Ex.Worksheets(1) is the first sheet of whichever workbook Excel has active.
            ' Resize(1, digit_count) limits the write to the digits parsed in this call. Entries of
            ' DataArray past digit_count left from an earlier, longer text fall outside the range
            ' and are not written.
            Ex.Worksheets(1).cells(1, column_offset + 2).Resize(1, digit_count).Value = DataArray
        Else
            ' This first write in the Else branch matches the "Same Row" write, so row 1 always
            ' receives the latest digits whichever mode is set. If it fails, the second write is
            ' not attempted and control goes directly to hata.
            Ex.Worksheets(1).cells(1, column_offset + 2).Resize(1, digit_count).Value = DataArray
            ' The target row is NumericUpDown8.Value + 1, so a value of 4 writes to row 5 and a
            ' value of 0 writes over row 1 a second time. The columns and the width are the same
            ' as in the row-1 write.
            Ex.Worksheets(1).cells(NumericUpDown8.Value + 1, column_offset + 2).Resize(1, digit_count).Value = DataArray
            ' Each row number from 1 to 256 has its own flag, error_r1 to error_r256, and each
            ' test below pairs one row number with its flag. flex_satır_no holds a single value,
            ' so at most one test can match. When that test matches and its flag is 0, the method
            ' ends after the two writes and buffer_excel is not called. When the flag is nonzero,
            ' control falls through every remaining test.
            If flex_satır_no = 1 And error_r1 = 0 Then
                Exit Sub
            End If


            ' The tests are separate If blocks rather than an ElseIf chain, so their order has no
            ' effect on the result. A row number that has no block here never ends the method
            ' early.
            If flex_satır_no = 2 And error_r2 = 0 Then
                Exit Sub
            End If


            If flex_satır_no = 3 And error_r3 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 4 And error_r4 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 5 And error_r5 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 6 And error_r6 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 7 And error_r7 = 0 Then
                Exit Sub

            End If

            ' VB's And evaluates both operands. Every flag named in these tests is therefore read
            ' on each pass, not only the flag for the current row, though only the current row's
            ' flag can change the outcome.
            If flex_satır_no = 8 And error_r8 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 9 And error_r9 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 10 And error_r10 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 11 And error_r11 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 12 And error_r12 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 13 And error_r13 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 14 And error_r14 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 15 And error_r15 = 0 Then
                Exit Sub

            End If


            If flex_satır_no = 16 And error_r16 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 17 And error_r17 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 18 And error_r18 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 19 And error_r19 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 20 And error_r20 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 21 And error_r21 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 22 And error_r22 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 23 And error_r23 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 24 And error_r24 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 25 And error_r25 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 26 And error_r26 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 27 And error_r27 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 28 And error_r28 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 29 And error_r29 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 30 And error_r30 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 31 And error_r31 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 32 And error_r32 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 33 And error_r33 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 34 And error_r34 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 35 And error_r35 = 0 Then
                Exit Sub

            End If


            If flex_satır_no = 36 And error_r36 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 37 And error_r37 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 38 And error_r38 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 39 And error_r39 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 40 And error_r40 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 41 And error_r41 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 42 And error_r42 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 43 And error_r43 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 44 And error_r44 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 45 And error_r45 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 46 And error_r46 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 47 And error_r47 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 48 And error_r48 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 49 And error_r49 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 50 And error_r50 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 51 And error_r51 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 52 And error_r52 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 53 And error_r53 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 54 And error_r54 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 55 And error_r55 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 56 And error_r56 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 57 And error_r57 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 58 And error_r58 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 59 And error_r59 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 60 And error_r60 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 61 And error_r61 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 62 And error_r62 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 63 And error_r63 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 64 And error_r64 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 65 And error_r65 = 0 Then
                Exit Sub

            End If


            If flex_satır_no = 66 And error_r66 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 67 And error_r67 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 68 And error_r68 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 69 And error_r69 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 70 And error_r70 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 71 And error_r71 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 72 And error_r72 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 73 And error_r73 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 74 And error_r74 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 75 And error_r75 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 76 And error_r76 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 77 And error_r77 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 78 And error_r78 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 79 And error_r79 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 80 And error_r80 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 81 And error_r81 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 82 And error_r82 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 83 And error_r83 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 84 And error_r84 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 85 And error_r85 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 86 And error_r86 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 87 And error_r87 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 88 And error_r88 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 89 And error_r89 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 90 And error_r90 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 91 And error_r91 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 92 And error_r92 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 93 And error_r93 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 94 And error_r94 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 95 And error_r95 = 0 Then
                Exit Sub

            End If

            If flex_satır_no = 96 And error_r96 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 97 And error_r97 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 98 And error_r98 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 99 And error_r99 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 100 And error_r100 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 101 And error_r101 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 102 And error_r102 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 103 And error_r103 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 104 And error_r104 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 105 And error_r105 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 106 And error_r106 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 107 And error_r107 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 108 And error_r108 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 109 And error_r109 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 110 And error_r110 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 111 And error_r111 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 112 And error_r112 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 113 And error_r113 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 114 And error_r114 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 115 And error_r115 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 116 And error_r116 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 117 And error_r117 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 118 And error_r118 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 119 And error_r119 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 120 And error_r120 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 121 And error_r121 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 122 And error_r122 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 123 And error_r123 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 124 And error_r124 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 125 And error_r125 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 126 And error_r126 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 127 And error_r127 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 128 And error_r128 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 129 And error_r129 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 130 And error_r130 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 131 And error_r131 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 132 And error_r132 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 133 And error_r133 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 134 And error_r134 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 135 And error_r135 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 136 And error_r136 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 137 And error_r137 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 138 And error_r138 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 139 And error_r139 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 140 And error_r140 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 141 And error_r141 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 142 And error_r142 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 143 And error_r143 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 144 And error_r144 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 145 And error_r145 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 146 And error_r146 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 147 And error_r147 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 148 And error_r148 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 149 And error_r149 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 150 And error_r150 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 151 And error_r151 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 152 And error_r152 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 153 And error_r153 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 154 And error_r154 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 155 And error_r155 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 156 And error_r156 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 157 And error_r157 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 158 And error_r158 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 159 And error_r159 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 160 And error_r160 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 161 And error_r161 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 162 And error_r162 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 163 And error_r163 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 164 And error_r164 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 165 And error_r165 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 166 And error_r166 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 167 And error_r167 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 168 And error_r168 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 169 And error_r169 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 170 And error_r170 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 171 And error_r171 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 172 And error_r172 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 173 And error_r173 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 174 And error_r174 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 175 And error_r175 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 176 And error_r176 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 177 And error_r177 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 178 And error_r178 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 179 And error_r179 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 180 And error_r180 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 181 And error_r181 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 182 And error_r182 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 183 And error_r183 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 184 And error_r184 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 185 And error_r185 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 186 And error_r186 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 187 And error_r187 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 188 And error_r188 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 189 And error_r189 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 190 And error_r190 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 191 And error_r191 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 192 And error_r192 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 193 And error_r193 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 194 And error_r194 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 195 And error_r195 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 196 And error_r196 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 197 And error_r197 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 198 And error_r198 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 199 And error_r199 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 200 And error_r200 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 201 And error_r201 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 202 And error_r202 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 203 And error_r203 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 204 And error_r204 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 205 And error_r205 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 206 And error_r206 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 207 And error_r207 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 208 And error_r208 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 209 And error_r209 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 210 And error_r210 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 211 And error_r211 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 212 And error_r212 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 213 And error_r213 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 214 And error_r214 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 215 And error_r215 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 216 And error_r216 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 217 And error_r217 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 218 And error_r218 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 219 And error_r219 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 220 And error_r220 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 221 And error_r221 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 222 And error_r222 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 223 And error_r223 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 224 And error_r224 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 225 And error_r225 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 226 And error_r226 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 227 And error_r227 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 228 And error_r228 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 229 And error_r229 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 230 And error_r230 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 231 And error_r231 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 232 And error_r232 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 233 And error_r233 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 234 And error_r234 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 235 And error_r235 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 236 And error_r236 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 237 And error_r237 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 238 And error_r238 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 239 And error_r239 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 240 And error_r240 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 241 And error_r241 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 242 And error_r242 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 243 And error_r243 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 244 And error_r244 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 245 And error_r245 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 246 And error_r246 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 247 And error_r247 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 248 And error_r248 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 249 And error_r249 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 250 And error_r250 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 251 And error_r251 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 252 And error_r252 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 253 And error_r253 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 254 And error_r254 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 255 And error_r255 = 0 Then
                Exit Sub

            End If
            If flex_satır_no = 256 And error_r256 = 0 Then
                Exit Sub

            End If
            ' This is reached only when the current row's flag is nonzero, or when flex_satır_no
            ' lies outside 1 to 256, since no flag test matches those rows. It passes column_offset,
            ' which is the column offset rather than the worksheet column, and digit_count, the
            ' number of digits written.
            buffer_excel(column_offset, digit_count)

        End If
        ' Without this Exit Sub, a run with no error would fall into hata with Err.Number at 0.
        ' That matches neither tested number, so the run would show the "Excel file not found !"
        ' message and reset send_mode and excel_drm.
        Exit Sub
' hata handles errors from the worksheet writes and grid reads after the switch. It also handles
' any error that buffer_excel lets escape, because buffer_excel is called while this handler is
' active.
hata:
        ' These two error numbers are the only ones that skip the message and leave send_mode and
        ' excel_drm unchanged. Or evaluates both comparisons, which only reads Err.Number twice.
        If Err.Number = -2147418111 Or Err.Number = 50290 Then
            ' The grid is read again while the handler is running, and an error raised here is not
            ' caught by hata but goes to the caller. With "Same Row" or any other text in the
            ' cell, these two errors end the method quietly with nothing more done.
            If DataGridView1.Rows(flex_satır_no - 1).Cells(1).Value = "Next Row" Then
                ' tag_buffer receives only the count. The digits themselves stay in DataArray
                ' columns 0 to digit_count - 1.
                tag_buffer(digit_count)
            End If
        Else
            ' Every other error number shows this same message, whatever actually failed in the
            ' writes, the grid reads or buffer_excel. The caption is Err.Erl converted to text.
            MsgBox("Excel file not found !", MsgBoxStyle.Information, Err.Erl)
            ' This method only writes send_mode and excel_drm, never reads them. Both keep these
            ' values until other code of the form sets them again.
            send_mode = 0
            ' Neither reset undoes a write that succeeded before a later statement failed. If the
            ' row-1 write went through and the second write failed, row 1 keeps the new digits.
            excel_drm = False
        End If
    End Sub

End Class
