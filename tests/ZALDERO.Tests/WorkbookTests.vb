''' <summary>
''' Runs the query table against the device on COM1 and checks how results reach the workbook held
''' in Form1's private Ex field. Prepare writes a value to register 5 and queues a one-register read
''' of it. StepOnce sends the next row with Button7, Button4 starts polling and Button3 stops it.
''' The constructor and Dispose both clear the workbooks and the Data folder under Home and reset
''' the RefuseCalls and Missing switches, so each test starts with neither workbook present. Cell
''' reads the first worksheet through late binding.
''' </summary>
<Collection("Program")>
Public Class WorkbookTests
    Implements IDisposable

    ''' <summary>Where excel_ac keeps the workbooks: the executable's path less 28 characters.</summary>
    Private Shared ReadOnly Home As String = Mid(Application.ExecutablePath, 1, Application.ExecutablePath.Length - 28)
    ''' <summary>
    ''' Day, month and year are joined by spaces without zero padding; each save adds a number and
    ''' .xls.
    ''' </summary>
    Private Shared ReadOnly Saved As String = Home & "Data/" & Now.Day & " " & Now.Month & " " & Now.Year

    ''' <summary>
    ''' Dispose runs first to remove whatever an earlier test left.
    ''' </summary>
    Public Sub New()
        Dispose()
        Harness.StartDevice()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reset so that a test which failed while calls were refused, or while Excel was reported
        ' missing, does not affect the next.
        Microsoft.Office.Interop.Excel.Application.RefuseCalls = False
        Microsoft.Office.Interop.Excel.Application.Missing = False
        File.Delete(Home & "Original.xls")
        File.Delete(Home & "Original_run.xls")
        If Directory.Exists(Home & "Data") Then Directory.Delete(Home & "Data", True)
    End Sub

    Private Shared Function Cell(ByVal form As ZALDERO.Form1, ByVal row As Integer, ByVal column As Integer) As String
        ' Ex is late bound, so Worksheets and Cells resolve at run time; an empty cell gives
        ' Nothing, which CStr turns into an empty string.
        Return CStr(Field(form, "Ex").Worksheets(1).Cells(row, column).Value)
    End Function

    ''' <summary>Writes value to register 5 with one Send, then puts a read of it into the query table.</summary>
    Private Shared Sub Prepare(ByVal form As ZALDERO.Form1, ByVal value As String, ByVal rowMode As String)
        ' Code 6 at start 5 writes the value; the start box stays at 5, so the row Button5 adds is
        ' the read 1;3;5;1;.
        form.NumericUpDown2.Value = 6
        form.NumericUpDown3.Value = 5
        form.TextBox2.Text = value
        form.Button1.PerformClick()
        Until(Function() form.TextBox10.Text = "1")
        form.NumericUpDown2.Value = 3
        form.NumericUpDown4.Value = 1
        form.Button5.PerformClick()
        ' Column 1 holds the row mode, Same Row or Next Row.
        form.DataGridView1.Rows(0).Cells(1).Value = rowMode
    End Sub

    Private Shared Sub StepOnce(ByVal form As ZALDERO.Form1)
        form.Button7.PerformClick()
        ' Column 2 holds the row's status, which reads Good once its reply is in.
        Until(Function() form.DataGridView1.Rows(0).Cells(2).Value = "Good")
    End Sub

    <Fact>
    Public Sub StepSendsTheNextRowAndLogsItsReply()
        Harness.Run(Sub(form)
                        Prepare(form, "1 144 ", "Same Row")
                        ' Without Excel the step says so and sends nothing; the next one sets the workbook up.
                        Microsoft.Office.Interop.Excel.Application.Missing = True
                        ' Missing is true only for this one step, so the later steps can open the
                        ' workbook.
                        form.Button7.PerformClick()
                        Microsoft.Office.Interop.Excel.Application.Missing = False
                        Assert.Contains("Excel file not found !", Dialogs)
                        Assert.False(form.Timer1.Enabled)
                        ' A query typed wrong is shown as itself, on the step that opens the workbook and after.
                        Dim wrong As String = "Conversion from string ""x"" to type 'Integer' is not valid."
                        form.DataGridView1.Rows(0).Cells(0).Value = "1;3;x;1;"
                        form.Button7.PerformClick()
                        Assert.Contains(wrong, Dialogs)
                        form.DataGridView1.Rows(0).Cells(0).Value = "1;3;5;1;"
                        StepOnce(form)
                        ' Dialogs starts with the about box from the start, so skipping it shows
                        ' that the step opened another.
                        Assert.Contains("AboutBox1", Dialogs.Skip(1))
                        ' 1 144 is logged as 400, one register of 1 × 256 + 144.
                        Assert.Equal("400", Cell(form, 1, 2))
                        Assert.True(File.Exists(Home & "Original.xls"))
                        Assert.True(File.Exists(Home & "Original_run.xls"))
                        ' The next step reaches row 1; its fault is reported without a new
                        ' workbook, and the value already logged stays.
                        form.DataGridView1.Rows(1).Cells(0).Value = "1;3;x;1;"
                        Dim workbook As Object = Field(form, "Ex")
                        Dialogs.Clear()
                        form.Button7.PerformClick()
                        Assert.Contains(wrong, Dialogs)
                        Assert.Same(workbook, Field(form, "Ex"))
                        Assert.Equal("400", Cell(form, 1, 2))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ARowWithNoTagsIsPolledWithoutAWrite()
        Harness.Run(Sub(form)
                        For Each code As Integer In {1, 3}
                            form.NumericUpDown2.Value = code
                            form.Button5.PerformClick()
                        Next
                        ' A tag count of 0 in column 3 leaves each row nothing to put in the
                        ' sheet, yet both rows still go out and come back Good.
                        form.DataGridView1.Rows(0).Cells(3).Value = 0
                        form.DataGridView1.Rows(1).Cells(3).Value = 0
                        StepOnce(form)
                        form.Button7.PerformClick()
                        Until(Function() form.DataGridView1.Rows(1).Cells(2).Value = "Good")
                        Assert.DoesNotContain("Excel file not found !", Dialogs)
                        Assert.True(Field(form, "excel_drm"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheWorkbookIsSavedUnderTheDayOnClose()
        ' A Data folder that is there and empty is taken as it is.
        Directory.CreateDirectory(Home & "Data")
        Harness.Run(Sub(form)
                        ' 0 9 is the value 9, since 0 × 256 + 9 = 9.
                        Prepare(form, "0 9 ", "Same Row")
                        StepOnce(form)
                    End Sub)
        ' The close saves under the day's name with number 0. With CheckBox3 off, column 1 is left
        ' empty, so the first tab-split field is blank and the second is 9.
        Assert.Equal({"", "9"}, File.ReadAllLines(Saved & " 0.xls")(0).Split(ControlChars.Tab))
    End Sub

    <Fact>
    Public Sub SavingNumbersPastTheFilesOfTheDay()
        Directory.CreateDirectory(Home & "Data")
        ' Numbers 0 to 10 are taken, so the save goes to 11.
        For number As Integer = 0 To 10
            File.WriteAllText(Saved & " " & number & ".xls", "")
        Next
        Harness.Run(Sub(form)
                        Prepare(form, "0 9 ", "Same Row")
                        StepOnce(form)
                    End Sub)
        Assert.Equal(1, File.ReadAllLines(Saved & " 11.xls").Length)
    End Sub

    <Fact>
    Public Sub TheOptionBoxesShowTheWorkbookAndTheirCaptions()
        Harness.Run(Sub(form)
                        Prepare(form, "0 9 ", "Same Row")
                        StepOnce(form)
                        ' Each box updates its caption when changed, and CheckBox1 shows or hides
                        ' the workbook.
                        form.CheckBox1.Checked = True
                        Assert.Equal("Excel Open Mode", form.CheckBox1.Text)
                        Assert.True(Field(form, "Ex").Visible)
                        form.CheckBox1.Checked = False
                        Assert.Equal("Excel Close Mode", form.CheckBox1.Text)
                        Assert.False(Field(form, "Ex").Visible)
                        form.CheckBox2.Checked = True
                        Assert.Equal("Bad Value No Write Ex.", form.CheckBox2.Text)
                        form.CheckBox3.Checked = True
                        Assert.Equal("Row Count Send Excel", form.CheckBox3.Text)
                        Assert.True(form.CheckBox4.Visible)
                        form.CheckBox4.Checked = True
                        Assert.Equal("Row Count Next Row", form.CheckBox4.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PollingLogsReadsAndTakesWritesFromTheSheet()
        Harness.Run(Sub(form)
                        Prepare(form, "1 144 ", "Next Row")
                        form.NumericUpDown2.Value = 16
                        form.NumericUpDown3.Value = 10
                        form.NumericUpDown4.Value = 2
                        form.Button5.PerformClick()
                        form.NumericUpDown2.Value = 3
                        form.Button5.PerformClick()
                        form.NumericUpDown2.Value = 15
                        form.NumericUpDown4.Value = 8
                        form.Button5.PerformClick()
                        ' Row 3 is rewritten as a write of one coil byte, so the eight coils at 10
                        ' get 1, six 0s and 1.
                        form.DataGridView1.Rows(3).Cells(0).Value = "1;15;10;8;1;10000001 ;"
                        ' With CheckBox3 on, column 1 of the sheet gets the pass count, as checked
                        ' after the stop.
                        form.CheckBox3.Checked = True
                        form.Button4.PerformClick()
                        Until(Function() Field(form, "excel_drm"))
                        ' The coil row's bits start at its own column, 7.
                        Assert.Equal({"1", "0", "1"}, {Cell(form, 1, 7), Cell(form, 1, 8), Cell(form, 1, 14)})
                        ' By the start rule, the code 16 row owns columns 3 and 4 and the code 3
                        ' row columns 5 and 6. So 7 and 300 put in sheet row 1 are written to
                        ' registers 10 and 11 and read back beside them.
                        Field(form, "Ex").Worksheets(1).Cells(1, 3).Resize(1, 2).Value = New Object(0, 1) {{7, 300}}
                        Until(Function() Cell(form, 1, 5) = "7" And Cell(form, 1, 6) = "300" And form.NumericUpDown8.Value > 1)
                        form.Button3.PerformClick()
                        ' NumericUpDown8 counts the passes; the read of register 5 is found in
                        ' sheet row 1 and again in row passes.
                        Dim passes As Integer = form.NumericUpDown8.Value
                        Assert.True(passes > 1)
                        Assert.Equal(CStr(passes), Cell(form, 1, 1))
                        Assert.Equal("400", Cell(form, 1, 2))
                        Assert.Equal("400", Cell(form, passes, 2))
                    End Sub)
    End Sub

    <Fact>
    Public Sub RowsTheBusyWorkbookRefusedAreWrittenLater()
        Harness.Run(Sub(form)
                        Prepare(form, "1 144 ", "Next Row")
                        ' A second row, so that a refused pass has two refused writes of its number.
                        form.Button5.PerformClick()
                        form.CheckBox3.Checked = True
                        form.CheckBox4.Checked = True
                        form.Button4.PerformClick()
                        Until(Function() form.NumericUpDown8.Value >= 3)
                        ' While RefuseCalls is set the workbook turns writes away for at least
                        ' three passes, and error_r1 counts the rows held back.
                        Microsoft.Office.Interop.Excel.Application.RefuseCalls = True
                        Dim refused As Integer = form.NumericUpDown8.Value
                        Until(Function() form.NumericUpDown8.Value >= refused + 3)
                        Microsoft.Office.Interop.Excel.Application.RefuseCalls = False
                        Dim queued As Integer = Field(form, "error_r1")
                        Assert.True(queued >= 2)
                        ' Once calls are accepted again the count drains to zero before polling
                        ' stops.
                        Until(Function() Field(form, "error_r1") = 0)
                        form.Button3.PerformClick()
                        Dim last As Integer = form.NumericUpDown8.Value + 1
                        ' Range(3, last - 3) covers sheet rows 3 to last - 1, each with 400, and
                        ' Range(1, last - 1) rows 1 to last - 1, each holding its own number.
                        Assert.All(Enumerable.Range(3, last - 3), Sub(row) Assert.Equal("400", Cell(form, row, 2)))
                        Assert.All(Enumerable.Range(1, last - 1), Sub(row) Assert.Equal(CStr(row), Cell(form, row, 1)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub SilenceIsRetriedAsOftenAsSetBeforeTheRowIsBad()
        Harness.StartPeer()
        Harness.Run(Sub(form)
                        form.NumericUpDown2.Value = 3
                        form.Button5.PerformClick()
                        form.ComboBox1.Text = "COM2"
                        form.NumericUpDown5.Value = 100
                        form.NumericUpDown7.Value = 5000
                        form.NumericUpDown9.Value = 2
                        ' StartPeer left Reply as Nothing, so the peer never answers.
                        form.Button4.PerformClick()
                        Until(Function() form.DataGridView1.Rows(0).Cells(2).Value = "Bad")
                        form.Button3.PerformClick()
                        ' One send plus the two retries set in NumericUpDown9 make three requests
                        ' before the row turns Bad.
                        Assert.Equal(3, Harness.Requests.Count)
                    End Sub)
    End Sub

End Class
