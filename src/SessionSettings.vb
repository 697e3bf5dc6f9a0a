''' <summary>
''' Holds an output folder, empty by default, and a grid flag, on by default.
''' </summary>
Public Class SessionSettings
    Public Property OutputFolder As String = ""
    Public Property DrawGrid As Boolean = True
End Class
