''' <summary>
''' Swaps the cursor when created and puts the earlier one back on Dispose; wrap in a Using block.
''' </summary>
Public Class CursorKeeper
    Implements IDisposable

    Private _originalCursor As Cursor
    Private _isDisposed As Boolean

    Public Sub New(ByVal newCursor As Cursor)
        _originalCursor = Cursor.Current
        Cursor.Current = newCursor
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The cursor is restored only once; later Dispose calls do nothing.
        If Not _isDisposed Then
            If disposing Then
                Cursor.Current = _originalCursor
            End If
        End If
        _isDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
