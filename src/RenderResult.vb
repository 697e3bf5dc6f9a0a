''' <summary>
''' Holds one rendered output and its messages. Dispose frees the bitmap and clears it, so repeated
''' calls do nothing.
''' </summary>
Public NotInheritable Class RenderResult
    Implements IDisposable

    Public Property OutputName As String = ""
    Public Property PixelSize As Size
    Public Property SurfaceCount As Integer
    Public Property Image As Bitmap
    Public Property FilePath As String
    Public ReadOnly Property Messages As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        Image?.Dispose()
        Image = Nothing
    End Sub
End Class
