Public Class OutputInfo

    Public Sub New(name As String)
        _Name = name
    End Sub

    Public ReadOnly Property Name As String

    ' The SurfaceLayouts that draw into this render output.
    Public ReadOnly Property Surfaces As New List(Of SurfaceLayout)

    ' Pixels in use: max X, max Y across all drawing surfaces.
    Public Property Extent As Size

    ' Render size: starts as the extent of the layout.
    Public Property PixelSize As Size

    ' ------------------------------------------------------------------
    '  Build: group the surfaces into outputs by output name and
    '  compute the layout extent for each.  PixelSize starts as the
    '  layout extent.
    ' ------------------------------------------------------------------
    Public Shared Function Build(surfaces As IEnumerable(Of SurfaceLayout)) As List(Of OutputInfo)
        Dim outputs As New List(Of OutputInfo)

        ' Group into outputs, keeping the surfaces in the order given.
        For Each s In surfaces
            ' Names match ignoring case. Blank names all share "(none)", and the first spelling
            ' seen becomes Name, so "Main" and "MAIN" give one output.
            Dim out As OutputInfo = outputs.FirstOrDefault(
                Function(x) x.Name.ToUpperInvariant() = s.OutputName.ToUpperInvariant())
            If out Is Nothing Then
                out = New OutputInfo(s.OutputName)
                outputs.Add(out)
            End If
            out.Surfaces.Add(s)
        Next

        ' Pixel in use: the layout extent.
        For Each out In outputs
            ' Starting at 0 measures from the origin, not from the smallest X/Y. A Dst of 100,50
            ' 800×600 gives an extent of 900×650.
            Dim maxX As Integer = 0
            Dim maxY As Integer = 0
            For Each s In out.Surfaces
                For Each sec In s.Sections
                    maxX = Math.Max(maxX, sec.Dst.Right)
                    maxY = Math.Max(maxY, sec.Dst.Bottom)
                Next
            Next
            out.Extent = New Size(maxX, maxY)
            ' Default Pixel Size is the extent, or 1920×1080 when nothing is in use.
            out.PixelSize = If(maxX > 0 AndAlso maxY > 0, out.Extent, New Size(1920, 1080))
        Next

        Return outputs
    End Function

End Class
