''' <summary>
''' Grid settings with defaults: grid on, spacing 100, major every 5.
''' </summary>
Public Class RenderOptions
    Public Property DrawGrid As Boolean = True
    Public Property GridSpacing As Integer = 100
    Public Property MajorGridEvery As Integer = 5
End Class
