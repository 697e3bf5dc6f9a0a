Public Class SurfaceLayout

    Public Property Index As Integer
    Public Property SurfaceName As String = ""
    Public Property SurfaceSize As Size
    Public Property RenderToOutput As String = ""
    Public ReadOnly Property Sections As New List(Of LayoutSection)

    Public Property Selected As Boolean = True

    ' Falls back to "(unnamed)" when the surface has no name.
    Public ReadOnly Property DisplayName As String
        Get
            Return If(Not String.IsNullOrWhiteSpace(SurfaceName), SurfaceName.Trim(), "(unnamed)")
        End Get
    End Property

    ' Name of the render output this surface draws into (may be blank).
    Public ReadOnly Property OutputName As String
        Get
            Return If(Not String.IsNullOrWhiteSpace(RenderToOutput),
                      RenderToOutput.Trim(), "(none)")
        End Get
    End Property

    ''' <summary>
    ''' True only with two or more sections, so a surface with none or one counts as unsliced.
    ''' </summary>
    Public ReadOnly Property IsSliced As Boolean
        Get
            Return Sections.Count > 1
        End Get
    End Property

    ' The surface's DST rectangle(s), summarised as
    ' "X,Y  W×H" - several joined with ";  " when the surface is sliced.
    Public Function DstSummary() As String
        ' Gives an empty string when there are no sections, e.g. "0,0  1920×1080" for one section.
        Return String.Join(";  ", Sections.Select(Function(s) Formatting.FormatRect(s.Dst)))
    End Function

End Class
