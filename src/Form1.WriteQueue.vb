Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queues the values of a Next Row write that the workbook refused: DataArray(0, 0 .. count - 1)
    ''' goes into the next free row of the current grid row's ErrorArray_N, counted in error_rN.
    ''' </summary>
    Private Sub tag_buffer(ByVal count As Integer)
        Dim queue As Object(,) = row_field("ErrorArray_")?.GetValue(Me)
        ' There is no ErrorArray_0, so grid row 0 has nothing to queue into.
        If queue Is Nothing Then Exit Sub
        Dim counter As System.Reflection.FieldInfo = row_field("error_r")
        Dim queued As Integer = counter.GetValue(Me)
        For i As Integer = 0 To count - 1
            queue(queued, i) = DataArray(0, i)
        Next
        counter.SetValue(Me, queued + 1)
    End Sub

    ''' <summary>
    ''' Writes the current grid row's queued rows into the sheet just above the row that was just
    ''' written, from column offset + 2, then empties the queue.
    ''' </summary>
    Private Sub buffer_excel(ByVal offset As Integer, ByVal count As Integer)
        Dim counter As System.Reflection.FieldInfo = row_field("error_r")
        Dim queued As Integer = counter.GetValue(Me)
        Ex.Worksheets(1).cells(NumericUpDown8.Value + 1 - queued, offset + 2).Resize(queued, count).Value = row_field("ErrorArray_").GetValue(Me)
        counter.SetValue(Me, 0)
    End Sub

    ''' <summary>The field of the current grid row, by its number: error_r5 or ErrorArray_5 for row 5.</summary>
    Private Function row_field(ByVal name As String) As System.Reflection.FieldInfo
        Return GetType(Form1).GetField(name & flex_satır_no, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
    End Function

End Class
