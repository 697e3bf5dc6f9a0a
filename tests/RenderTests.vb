''' <summary>
''' Checks Program.RenderAll, which writes one PNG per output and returns a result per output, and
''' LayoutRenderer.Render, which draws surfaces onto a bitmap and appends a message per problem. The
''' tests cover file names and image sizes, unselected outputs, an unwritable folder, bad section
''' rectangles and a zero-size canvas.
''' </summary>
Public Class RenderTests

    <Fact>
    Public Sub RenderAll_WritesOnePngPerOutputOfItsPixelSize()
        Dim folder = NewFolder()
        Dim outputs = MainAndUnselectedSide(New Rectangle(0, 0, 640, 360))
        ' PixelSize, not the 640×360 extent, sets the image size and the 320x200 in the file name.
        outputs(0).PixelSize = New Size(320, 200)
        Dim settings As New SessionSettings With {.OutputFolder = folder, .DrawGrid = True}

        Dim results = Program.RenderAll(Path.Combine(folder, "stage.dlt"), outputs, settings)

        Assert.Equal(2, results.Count)
        Assert.Equal(Path.Combine(folder, "stage_Main_320x200.png"), results(0).FilePath)
        Using png As New Bitmap(results(0).FilePath)
            Assert.Equal(New Size(320, 200), png.Size)
        End Using
        ' Side has no selected surface, so it gets a message and no file; only Main's file is
        ' written.
        Assert.Null(results(1).FilePath)
        Assert.Equal({"No surfaces selected for this output - no image written."}, results(1).Messages)
        Assert.Single(Directory.GetFiles(folder))
        results.ForEach(Sub(r) r.Dispose())
    End Sub

    <Fact>
    Public Sub RenderAll_ReportsAFolderThatCannotBeWritten()
        ' The missing folder is never created, so the save fails and comes back as a message, not
        ' an exception.
        Dim folder = Path.Combine(NewFolder(), "missing")
        Dim outputs = OutputInfo.Build({Surface("Wall", "Main", New Rectangle(0, 0, 64, 36))})

        Dim result = Program.RenderAll("stage.dlt", outputs, New SessionSettings With {.OutputFolder = folder}).Single()

        Assert.Null(result.FilePath)
        Assert.StartsWith("ERROR saving", result.Messages.Single())
        result.Dispose()
    End Sub

    <Fact>
    Public Sub Render_ReportsEachSectionProblemAndDrawsBordersInTheSurfaceColour()
        Dim wall As New SurfaceLayout With {.Index = 1, .SurfaceName = "Wall", .SurfaceSize = New Size(100, 100)}
        ' A's DST has no width; B's SRC passes the 100×100 surface and its DST the 400×300 canvas;
        ' C starts at x 500, wholly outside.
        wall.Sections.Add(New LayoutSection With {.SectionName = "A", .Src = New Rectangle(0, 0, 100, 100), .Dst = New Rectangle(0, 0, 0, 50)})
        wall.Sections.Add(New LayoutSection With {.SectionName = "B", .Src = New Rectangle(50, 50, 100, 100), .Dst = New Rectangle(350, 250, 100, 100)})
        wall.Sections.Add(New LayoutSection With {.SectionName = "C", .Src = New Rectangle(0, 0, 10, 10), .Dst = New Rectangle(500, 0, 10, 10)})
        Dim screen = Surface("Screen", "Main", New Rectangle(20, 20, 200, 150))
        screen.Index = 2
        Dim messages As New List(Of String)

        Using bmp = LayoutRenderer.Render(New Size(400, 300), {Surface("Empty", "Main"), wall, screen},
                                          New RenderOptions With {.DrawGrid = False}, messages)
            Assert.Equal(New Size(400, 300), bmp.Size)
            ' Pixel 20,25 lies on the left edge of Screen's DST at 20,20, drawn in the colour for
            ' its Index 2.
            Assert.Equal(LayoutRenderer.SurfaceColor(2).ToArgb(), bmp.GetPixel(20, 25).ToArgb())
            Assert.NotEqual(bmp.GetPixel(300, 10), bmp.GetPixel(30, 23))
        End Using

        Assert.Equal({
            "'Empty': no arSections - nothing drawn.",
            "'Wall' A: DST 0,0  0×50 has no area - skipped.",
            "'Wall' B: SRC 50,50  100×100 reaches outside the 100×100 surface.",
            "'Wall' B: DST 350,250  100×100 reaches outside the 400×300 output - clipped.",
            "'Wall' C: DST 500,0  10×10 is completely outside the 400×300 output - not visible."}, messages)
    End Sub

    <Fact>
    Public Sub Render_RefusesACanvasOfZeroSize()
        ' A zero width is refused with ArgumentOutOfRangeException.
        Assert.Throws(Of ArgumentOutOfRangeException)(
            Function() LayoutRenderer.Render(New Size(0, 100), {Surface("Wall", "Main", New Rectangle(0, 0, 10, 10))},
                                             New RenderOptions(), New List(Of String)))
    End Sub

End Class
