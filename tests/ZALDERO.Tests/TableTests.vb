''' <summary>
''' Covers the query table in DataGridView1. Add puts a code and count in the boxes and appends a
''' row with Button5, and Row reads a row's five cells as text. Column 3 holds a row's tag count and
''' column 4 its first column, each start being the previous start plus the previous count.
''' </summary>
<Collection("Program")>
Public Class TableTests

    Private Shared Sub Add(ByVal form As ZALDERO.Form1, ByVal code As Integer, ByVal count As Integer)
        form.NumericUpDown2.Value = code
        form.NumericUpDown4.Value = count
        form.Button5.PerformClick()
    End Sub

    Private Shared Function Row(ByVal form As ZALDERO.Form1, ByVal index As Integer) As String()
        Return Enumerable.Range(0, 5).Select(Function(i) CStr(form.DataGridView1.Rows(index).Cells(i).Value)).ToArray()
    End Function

    <Fact>
    Public Sub QueriesAreAddedToggledAndDeleted()
        Harness.Run(Sub(form)
                        Add(form, 3, 4)
                        Add(form, 1, 10)
                        Add(form, 16, 2)
                        Assert.Equal({"1;3;0;4;", "Same Row", "Wait", "4", "2"}, Row(form, 0))
                        Assert.Equal({"1;1;0;10;", "Same Row", "Wait", "16", "6"}, Row(form, 1))
                        ' Starts run 2, then 2 + 4 = 6, then 6 + 16 = 22; the ten coils count as
                        ' 16 tags.
                        Assert.Equal({"1;16;0;2;4;0 0 0 0 ;", "Same Row", "Wait", "2", "22"}, Row(form, 2))
                        form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(1)
                        ' A click on the mode cell of row 1 turns Same Row into Next Row.
                        Raise(form.DataGridView1, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                        Assert.Equal("Next Row", form.DataGridView1.Rows(1).Cells(1).Value)
                        form.DataGridView1.CurrentCell = form.DataGridView1.Rows(0).Cells(0)
                        ' Button6 deletes the current row; the rest move up and their starts are
                        ' counted again, 2 and then 2 + 16 = 18.
                        form.Button6.PerformClick()
                        Assert.Equal({"1;1;0;10;", "Next Row", "Wait", "16", "2"}, Row(form, 0))
                        Assert.Equal("18", Row(form, 1)(4))
                        Assert.Equal(16, form.DataGridView1.RowCount)
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheTagLimitStopsTheNextQuery()
        Harness.Run(Sub(form)
                        ' Two rows of 20 tags make 40, above the limit of 32, so the third add is
                        ' refused with that count and row 2 stays empty.
                        Add(form, 3, 20)
                        Add(form, 4, 20)
                        Add(form, 3, 1)
                        Assert.Equal("Max. Number Of Tag 32 ! Your Tag 40", Dialogs.Last())
                        Assert.Equal("", form.DataGridView1.Rows(2).Cells(0).Value & "")
                    End Sub)
    End Sub

End Class
