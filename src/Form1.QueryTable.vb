' Sets up and runs a table of device queries on this form. The function-code selector relabels the
' input fields, and the combo boxes set the serial port's name, speed, parity, data bits and stop
' bits. The buttons add query rows to DataGridView1 or delete them; each filled row holds a
' semicolon-separated query in column 0, a Same Row/Next Row toggle in column 1, "Wait" in column
' 2, its tag count in column 3 and a start position in column 4 that flex_cell_adres derives from
' the counts. Filled rows stay packed at the top of the grid, so every loop stops at the first
' empty row. Button7 checks the tag total, makes sure Excel is open and starts sending, while
' Timer2 repeats sends according to the shared send_mode and sayac fields.
Imports System.Threading
Imports System.IO.Ports

Imports Microsoft.Office.Interop
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NumericUpDown2 holds the function code. Clearing TextBox2 drops data typed for the previous
    ''' code, and codes 5 and 6 disable the count field because they write a single value; any other
    ''' code leaves the labels as they were.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged

        TextBox2.Text = ""

        If NumericUpDown2.Value = 1 Or NumericUpDown2.Value = 2 Then

            Label4.Text = "       Number of Coils:"
            NumericUpDown4.Enabled = True
            Label7.Text = "Byte Count:"
            Label10.Text = "Rcv String:"

        End If

        If NumericUpDown2.Value = 3 Or NumericUpDown2.Value = 4 Then

            Label4.Text = "Number of Registers:"
            NumericUpDown4.Enabled = True
            Label7.Text = "Byte Count:"
            Label10.Text = "Rcv String:"

        End If

        If NumericUpDown2.Value = 5 Or NumericUpDown2.Value = 6 Then

            Label4.Text = "Number of Registers:"
            NumericUpDown4.Enabled = False
            Label7.Text = "Start Adr :"
            Label10.Text = "Rcv String:"

        End If

        If NumericUpDown2.Value = 15 Then

            Label4.Text = "       Number of Coils:"
            NumericUpDown4.Enabled = True
            Label7.Text = "Start Adr :"
            Label10.Text = "N.of Regis.:"
        End If

        If NumericUpDown2.Value = 16 Then

            Label4.Text = "Number of Registers:"
            NumericUpDown4.Enabled = True
            Label7.Text = "Start Adr :"
            Label10.Text = "N.of Regis.:"
        End If


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged


        ' SerialPort rejects a new PortName while it is open, so the port is closed first and left
        ' closed.
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        SerialPort1.PortName = ComboBox1.Text

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        ' The text is converted implicitly to Integer, so an entry that is not a number throws.
        SerialPort1.BaudRate = ComboBox2.Text
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        ' Any text other than these three leaves the parity unchanged.
        If ComboBox3.Text = "None" Then
            SerialPort1.Parity = Parity.None
        End If
        If ComboBox3.Text = "Odd" Then
            SerialPort1.Parity = Parity.Odd
        End If
        If ComboBox3.Text = "Even" Then
            SerialPort1.Parity = Parity.Even
        End If

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        SerialPort1.DataBits = ComboBox4.Text
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        ' The text is converted through its number to the StopBits enumeration, so "1" gives One
        ' and "2" gives Two.
        SerialPort1.StopBits = ComboBox5.Text
    End Sub


    ''' <summary>
    ''' Clicking the data box opens the value editor for the write codes: Form2 for 6 and 16, Form4
    ''' for 5 and Form5 for 15.
    ''' </summary>
    Private Sub TextBox2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox2.MouseClick


        If NumericUpDown2.Value = 6 Or NumericUpDown2.Value = 16 Then
            Form2.ShowDialog()
        ElseIf NumericUpDown2.Value = 5 Then
            Form4.ShowDialog()
        ElseIf NumericUpDown2.Value = 15 Then
            Form5.ShowDialog()
        Else
            MsgBox("This function only support function code 5-6-15-16")
        End If

    End Sub




    ''' <summary>
    ''' Builds one query from the numeric fields and writes it into the first empty row; if no row
    ''' is empty, nothing is added.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim i, k, mod_ As Integer

        ' tag_kontrol runs before the new row exists, so only the tags already in the table are
        ' counted.
        If tag_kontrol() = False Then
            Exit Sub
        Else


            For i = 0 To DataGridView1.RowCount - 1

                If DataGridView1.Rows(i).Cells(0).Value = "" Then


                    If NumericUpDown2.Value = 1 Or NumericUpDown2.Value = 2 Or NumericUpDown2.Value = 3 Or NumericUpDown2.Value = 4 Then

                        DataGridView1.Rows(i).Cells(0).Value = NumericUpDown1.Value & ";" & NumericUpDown2.Value & ";" & NumericUpDown3.Value & ";" & NumericUpDown4.Value & ";"
                        DataGridView1.Rows(i).Cells(1).Value = "Same Row"
                        DataGridView1.Rows(i).Cells(2).Value = "Wait"

                        If NumericUpDown2.Value = 3 Or NumericUpDown2.Value = 4 Then
                            DataGridView1.Rows(i).Cells(3).Value = NumericUpDown4.Value

                        Else

                            ' Assigning the division to an Integer rounds to the nearest even
                            ' whole number, and the check below corrects a round-down. For 20
                            ' coils: 2.5 becomes 2, 16 < 20 gives 3, so 24 tags are booked; for
                            ' 12: 1.5 becomes 2 and 16 tags.
                            mod_ = NumericUpDown4.Value / 8

                            If mod_ * 8 < NumericUpDown4.Value Then
                                mod_ = mod_ + 1
                            End If

                            DataGridView1.Rows(i).Cells(3).Value = mod_ * 8

                        End If


                    End If


                    If NumericUpDown2.Value = 5 Or NumericUpDown2.Value = 6 Then


                        ' A single write carries one two-byte value, entered here as zeros and
                        ' counted as one tag.
                        TextBox2.Text = "0 0 "

                        DataGridView1.Rows(i).Cells(0).Value = NumericUpDown1.Value & ";" & NumericUpDown2.Value & ";" & NumericUpDown3.Value & ";" & TextBox2.Text & ";"
                        DataGridView1.Rows(i).Cells(1).Value = "Same Row"
                        DataGridView1.Rows(i).Cells(2).Value = "Wait"
                        DataGridView1.Rows(i).Cells(3).Value = 1

                    End If


                    If NumericUpDown2.Value = 15 Then


                        ' Coils are packed eight per byte, so mod_ becomes the byte count and the
                        ' query string holds one eight-bit zero group per byte.
                        mod_ = NumericUpDown4.Value / 8
                        If mod_ * 8 < NumericUpDown4.Value Then
                            mod_ = mod_ + 1
                        End If
                        DataGridView1.Rows(i).Cells(3).Value = mod_ * 8

                        TextBox2.Text = ""

                        For k = 1 To mod_
                            TextBox2.Text = TextBox2.Text & "00000000 "
                        Next

                        DataGridView1.Rows(i).Cells(0).Value = NumericUpDown1.Value & ";" & NumericUpDown2.Value & ";" & NumericUpDown3.Value & ";" & NumericUpDown4.Value & ";" & mod_ & ";" & TextBox2.Text & ";"
                        DataGridView1.Rows(i).Cells(1).Value = "Same Row"
                        DataGridView1.Rows(i).Cells(2).Value = "Wait"

                    End If


                    If NumericUpDown2.Value = 16 Then

                        TextBox2.Text = ""

                        ' Each register adds a two-byte zero pair, and the byte count in the query
                        ' is twice the register count.
                        For k = 1 To NumericUpDown4.Value
                            TextBox2.Text = TextBox2.Text & "0 0 "
                        Next

                        DataGridView1.Rows(i).Cells(0).Value = NumericUpDown1.Value & ";" & NumericUpDown2.Value & ";" & NumericUpDown3.Value & ";" & NumericUpDown4.Value & ";" & NumericUpDown4.Value * 2 & ";" & TextBox2.Text & ";"
                        DataGridView1.Rows(i).Cells(1).Value = "Same Row"
                        DataGridView1.Rows(i).Cells(2).Value = "Wait"
                        DataGridView1.Rows(i).Cells(3).Value = NumericUpDown4.Value

                    End If

                    ' For an unlisted code the empty row is still left unfilled, because the loop
                    ' ends below either way.
                    If NumericUpDown2.Value <> 16 And NumericUpDown2.Value <> 5 And NumericUpDown2.Value <> 6 And NumericUpDown2.Value <> 15 And NumericUpDown2.Value <> 1 And NumericUpDown2.Value <> 2 And NumericUpDown2.Value <> 3 And NumericUpDown2.Value <> 4 Then

                        MsgBox("This software only support function code 1-2-3-5-6-15-16")

                    End If

                    ' Only one row is filled per click.
                    Exit For

                End If

            Next

            ' Start positions are recomputed after every change to the counts.
            flex_cell_adres()

        End If

    End Sub

    ''' <summary>
    ''' Sums column 3 over the filled rows into the shared field tag_sayısı and returns False, after
    ''' a message, once the running total exceeds the limit for this grid size.
    ''' </summary>
    Friend Function tag_kontrol()

        Dim ii As Integer

        tag_sayısı = 0

        ' Above 128 rows no limit applies and tag_sayısı stays 0.
        If DataGridView1.RowCount > 128 Then
            Return True
        End If

        For ii = 0 To DataGridView1.RowCount - 1

            If DataGridView1.Rows(ii).Cells(0).Value = "" Then Exit For

            tag_sayısı = tag_sayısı + DataGridView1.Rows(ii).Cells(3).Value

            ' Limits depend on the exact row count: 16 rows allow 32 tags, 32 allow 128, 64 allow
            ' 512 and 128 allow 1024; other sizes are unchecked.
            If DataGridView1.RowCount = 16 Then
                If tag_sayısı > 32 Then
                    MsgBox("Max. Number Of Tag 32 ! Your Tag " & tag_sayısı)
                    Return False
                End If
            End If


            If DataGridView1.RowCount = 32 Then
                If tag_sayısı > 128 Then
                    MsgBox("Max. Number Of Tag 128 ! Your Tag " & tag_sayısı)
                    Return False
                End If
            End If


            If DataGridView1.RowCount = 64 Then
                If tag_sayısı > 512 Then
                    MsgBox("Max. Number Of Tag 512 ! Your Tag " & tag_sayısı)
                    Return False
                End If
            End If


            If DataGridView1.RowCount = 128 Then
                If tag_sayısı > 1024 Then
                    MsgBox("Max. Number Of Tag 1024 ! Your Tag " & tag_sayısı)
                    Return False
                End If
            End If


        Next

        Return True

    End Function

    ''' <summary>
    ''' Deletes the current row by shifting every later row up one place, so filled rows stay
    ''' contiguous.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim select_row As Integer

        Dim i As Integer

        select_row = DataGridView1.CurrentRow.Index

        For i = select_row To DataGridView1.RowCount - 2

            DataGridView1.Rows(i).Cells(0).Value = DataGridView1.Rows(i + 1).Cells(0).Value
            DataGridView1.Rows(i).Cells(1).Value = DataGridView1.Rows(i + 1).Cells(1).Value
            DataGridView1.Rows(i).Cells(2).Value = DataGridView1.Rows(i + 1).Cells(2).Value
            DataGridView1.Rows(i).Cells(3).Value = DataGridView1.Rows(i + 1).Cells(3).Value
            ' The start position is cleared here and rebuilt by flex_cell_adres below.
            DataGridView1.Rows(i).Cells(4).Value = ""

        Next

        ' Dropping the last row and appending a blank one removes the duplicated bottom row while
        ' keeping the row count, on which tag_kontrol's limits depend.
        DataGridView1.RowCount = DataGridView1.RowCount - 1
        DataGridView1.RowCount = DataGridView1.RowCount + 1

        flex_cell_adres()

    End Sub

    ''' <summary>
    ''' Gives each filled row a start position of 2 plus the tag counts of the rows above it. Counts
    ''' 8, 1 and 16 give positions 2, 10 and 11.
    ''' </summary>
    Private Sub flex_cell_adres()

        Dim co As Integer
        Dim ii As Integer

        co = 1

        For ii = 0 To DataGridView1.RowCount - 1

            If DataGridView1.Rows(ii).Cells(0).Value = "" Then
                Exit Sub
            End If

            DataGridView1.Rows(ii).Cells(4).Value = co + 1

            co = co + DataGridView1.Rows(ii).Cells(3).Value


        Next

    End Sub

    ''' <summary>
    ''' Clicking column 1 of a filled row toggles it between Same Row and Next Row; the clicked cell
    ''' is read from CurrentCellAddress.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick

        Dim co, row As Integer

        co = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y

        If co <> 1 Then Exit Sub

        If DataGridView1.Rows(row).Cells(0).Value = "" Then Exit Sub

        If DataGridView1.Rows(row).Cells(1).Value = "Same Row" Then
            DataGridView1.Rows(row).Cells(1).Value = "Next Row"
        Else
            DataGridView1.Rows(row).Cells(1).Value = "Same Row"
        End If


    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        send_again()

    End Sub

    ''' <summary>
    ''' Each tick switches Timer2 off and issues at most one send, so the timer must be re-enabled
    ''' for the next one.
    ''' </summary>
    Private Sub send_again()

        sayac = sayac + 1

        ' The check below runs only on every 101st call, when the counter resets.
        If sayac > 100 Then

            sayac = 0

            ' When the two codes differ, sending stops and m_scala is called instead.
            If registers_run_code <> registers_code Then
                Timer2.Enabled = False
                m_scala()
                Exit Sub
            End If

        End If

        Timer2.Enabled = False

        ' Mode 1 uses send, mode 3 uses send_excelli, and any other mode, such as the 2 set by
        ' Button7, sends nothing from here.
        If send_mode = 1 Then
            send()
        End If

        If send_mode = 3 Then
            send_excelli()
        End If

    End Sub

    ''' <summary>
    ''' Starts an Excel-backed run of the query table after checking the tag limits and that at
    ''' least one query exists.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim i As Integer

        ' m_scala runs here without ending the method; the start continues afterwards.
        If registers_run_code <> registers_code Then
            m_scala()
        End If

        If tag_kontrol() = False Then
            Exit Sub
        End If

        If DataGridView1.Rows(0).Cells(0).Value = "" Then
            MsgBox("Query not found")
            Exit Sub
        End If

        ' If touching Ex fails because Excel is not open, execution jumps to selam and opens it
        ' even when excel_drm is True.
        On Error GoTo selam
        Ex.ActiveWorkbook.Application.ScreenUpdating = True

        If excel_drm = False Then
selam:
            excel_ac()
        End If
        ' If excel_ac did not manage to set excel_drm, nothing is sent.
        If excel_drm = False Then Exit Sub
        ' From here a failing step, such as a query that is no number, is shown as itself instead of
        ' opening the workbook again. GoTo -1 ends a jump to selam, so that this handler takes it.
        On Error GoTo -1
        On Error GoTo hata_send



        ' Row selection is cleared before the run starts.
        For i = 0 To DataGridView1.RowCount - 1

            DataGridView1.Rows(i).Selected = False

        Next

        send_mode = 2
        PictureBox1.Visible = False
        PictureBox2.Visible = False

        ' The first send happens at once only while Timer1 is stopped.
        If Timer1.Enabled = False Then
            send_excelli()
        End If
        ' Leaving here keeps the normal path from falling into the error handler.
        Exit Sub
hata_send:
        ' The error text is shown with its number as the box title.
        MsgBox(Err.Description, MsgBoxStyle.Information, (Err.Number))
    End Sub

    ''' <summary>
    ''' Opens Form3 as a modal dialog when the box is clicked.
    ''' </summary>
    Private Sub TextBox6_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox6.MouseClick

        Form3.ShowDialog()

    End Sub

End Class
