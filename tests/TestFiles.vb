''' <summary>Inputs that the tests make for themselves: temporary folders, .dlt files, layouts.</summary>
Public Module TestFiles

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "pld-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function WriteDlt(xml As XElement) As String
        Dim dltPath = Path.Combine(NewFolder(), "stage.dlt")
        xml.Save(dltPath)
        Return dltPath
    End Function

    ''' <summary>A surface of the given output with one section per DST.</summary>
    Public Function Surface(name As String, output As String, ParamArray dsts As Rectangle()) As SurfaceLayout
        Dim s As New SurfaceLayout With {.SurfaceName = name, .RenderToOutput = output}
        For Each d In dsts
            s.Sections.Add(New LayoutSection With {.Dst = d})
        Next
        Return s
    End Function

    ''' <summary>Output "Main" with one surface drawing into dst, and output "Side" whose one surface is not selected.</summary>
    Public Function MainAndUnselectedSide(dst As Rectangle) As List(Of OutputInfo)
        Dim side = Surface("Side", "Side", New Rectangle(0, 0, 100, 100))
        side.Selected = False
        Return OutputInfo.Build({Surface("Wall", "Main", dst), side})
    End Function

End Module
