Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Rebuild the register setup only when it changed since the last run.
        If registers_run_code <> registers_code Then
            m_scala()
        End If

        If tag_kontrol() = False Then Exit Sub
        If DataGridView1.Rows(0).Cells(0).Value = "" Then MsgBox("Query not found") : Exit Sub
        On Error GoTo hata_excel_ac
        If excel_drm = False Then
hata_excel_ac:
            excel_ac()
        End If
        If excel_drm = False Then Exit Sub
        ' From here a failing step, such as a query that is no number, is shown as itself instead of
        ' setting the workbook up again.
        On Error GoTo hata_send
        send_mode = 3
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        If Timer1.Enabled = False Then send_excelli()
        Exit Sub
hata_send:
        MsgBox(Err.Description, MsgBoxStyle.Information, (Err.Number))
    End Sub
    Private Sub excel_ac()
        ' A failing step up to the opening of the run copy ends the setup at hata, so excel_drm
        ' stays False and the next start tries again.
        On Error GoTo hata
        Ex = New Microsoft.Office.Interop.Excel.ApplicationClass

        Dim path, path2 As String
        path = Application.ExecutablePath
        path2 = Mid(path, 1, path.Length - 28) & "Original_run.xls"
        Dim path_DbLog As String
        path_DbLog = Mid(path, 1, path.Length - 28) & "Data\"
        ' Under Mono, Dir finds nothing in an empty folder, so the folder itself is looked for.
        If My.Computer.FileSystem.DirectoryExists(path_DbLog) = False Then MkDir(path_DbLog)
        path = Mid(path, 1, path.Length - 28) & "Original.xls"
        If My.Computer.FileSystem.FileExists(path) = False Then
            Ex.Workbooks.Add()
            Ex.ActiveWorkbook.SaveAs(path)
            Ex.ActiveWorkbook.Close()
        End If
        ' Copy the template to the run file each time, so logging never writes into Original.xls
        ' and the previous run file is replaced.
        FileCopy(path, path2)
        If CheckBox1.Checked = True Then
            Ex.Visible = True
        Else
            Ex.Visible = False
        End If

        Ex.Workbooks.Open(path2)
        ' The run copy is open: a failing header write is passed over and the setup goes on.
        On Error Resume Next
        ' Reuse the saved header row from DataArray across one row of tag_sayısı + 1 columns, e.g.
        ' 5 tags fill A1:F1; the flag is cleared so this happens once.
        If excel_kaydettim = True Then
            excel_kaydettim = False
            Ex.Worksheets(1).cells(1, 1).Resize(1, tag_sayısı + 1).Value = DataArray
        Else
            ilk()

        End If
        excel_drm = True
        tarih_gun = Now.Day
        tarih = Now.Day & " " & DateAndTime.Month(Date.Today) & " " & DateAndTime.Year(Date.Today)
        Exit Sub
hata:
        MsgBox("Excel file not found !", MsgBoxStyle.Information, (Err.Number))
        send_mode = 0
        excel_drm = False
    End Sub


End Class
