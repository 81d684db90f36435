''' <summary>
''' Shows the wait cursor while a long job runs; Windows Forms puts the cursor back when the
''' program waits for input again.
''' </summary>
Public Class CWaitCursor
    ''' <summary>
    ''' Shows kursor, or the wait cursor when none is given.
    ''' </summary>
    Public Sub SetCursor(Optional ByVal kursor As Cursor = Nothing)
        If kursor Is Nothing Then kursor = Cursors.WaitCursor
        Cursor.Current = kursor
    End Sub
End Class
