''' <summary>
''' Pairs a section name, starting empty, with its source and destination rectangles.
''' </summary>
Public Class LayoutSection

    Public Sub New()
        SectionName = ""
    End Sub

    Public Property SectionName As String

    Public Property Src As Rectangle

    Public Property Dst As Rectangle

End Class
