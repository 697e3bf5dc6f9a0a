''' <summary>
''' Checks how OutputInfo.Build groups surfaces into outputs and derives each output's size.
''' </summary>
Public Class OutputInfoTests

    <Fact>
    Public Sub Build_GroupsByOutputNameIgnoringCaseKeepingTheFirstSpelling()
        Dim surfaces = {Surface("A", "Main"), Surface("B", " "), Surface("C", "MAIN"), Surface("D", "Side"), Surface("E", "")}

        Dim outputs = OutputInfo.Build(surfaces)

        ' Blank names gather under "(none)", groups keep the order in which names first appear,
        ' and "MAIN" joins "Main" under the first spelling.
        Assert.Equal({"Main", "(none)", "Side"}, outputs.Select(Function(o) o.Name))
        Assert.Equal({"A", "C"}, outputs(0).Surfaces.Select(Function(s) s.SurfaceName))
        Assert.Equal({"B", "E"}, outputs(1).Surfaces.Select(Function(s) s.SurfaceName))
    End Sub

    <Fact>
    Public Sub Build_MeasuresTheExtentFromTheOriginAndFallsBackTo1080p()
        Dim surfaces = {
            Surface("A", "Main", New Rectangle(100, 50, 800, 600), New Rectangle(0, 0, 10, 10)),
            Surface("B", "Flat", New Rectangle(0, 0, 500, 0))}

        Dim outputs = OutputInfo.Build(surfaces)

        ' Extent runs from 0,0 to the furthest DST edge: 100+800 by 50+600 gives 900×650; Flat's
        ' zero height makes PixelSize fall back to 1920×1080.
        Assert.Equal(New Size(900, 650), outputs(0).Extent)
        Assert.Equal(New Size(900, 650), outputs(0).PixelSize)
        Assert.Equal(New Size(500, 0), outputs(1).Extent)
        Assert.Equal(New Size(1920, 1080), outputs(1).PixelSize)
    End Sub

End Class
