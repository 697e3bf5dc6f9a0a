''' <summary>
''' Checks that DltFile.Load turns a .dlt XML file into layouts: each test writes an XElement to a
''' fresh temporary folder with WriteDlt, loads it back and pins down which elements are found, in
''' what order, and what missing values become.
''' </summary>
Public Class DltFileTests

    <Fact>
    Public Sub Load_FindsLayoutsAtAnyDepthAndInANamespaceInDocumentOrder()
        Dim dltPath = WriteDlt(
            <Project xmlns="urn:layout">
                <cls3DDisplayLayout>
                    <SurfaceName> Left </SurfaceName>
                    <RenderToOutput>Main</RenderToOutput>
                    <SurfaceSize><Width>1920</Width><Height>1080</Height></SurfaceSize>
                </cls3DDisplayLayout>
                <Layers><Layer><cls3DDisplayLayout><SurfaceName>Right</SurfaceName></cls3DDisplayLayout></Layer></Layers>
            </Project>)

        Dim layouts = DltFile.Load(dltPath)

        ' The second layout is nested inside Layers/Layer yet is still found, and " Left " comes
        ' back trimmed to "Left".
        Assert.Equal({"Left", "Right"}, layouts.Select(Function(l) l.SurfaceName))
        ' Index counts from 0 in document order.
        Assert.Equal({0, 1}, layouts.Select(Function(l) l.Index))
        Assert.Equal("Main", layouts(0).RenderToOutput)
        Assert.Equal(New Size(1920, 1080), layouts(0).SurfaceSize)
        ' Missing elements fall back to "" and 0.
        Assert.Equal("", layouts(1).RenderToOutput)
        Assert.Equal(Size.Empty, layouts(1).SurfaceSize)
        ' A layout with no arSections still gives an empty Sections list, not Nothing.
        Assert.Empty(layouts(1).Sections)
    End Sub

    <Fact>
    Public Sub Load_ReadsBothRectangleFormsFromDirectSectionChildrenOnly()
        Dim dltPath = WriteDlt(
            <root>
                <cls3DDisplayLayout>
                    <arSections>
                        <clsSection>
                            <SectionName>Top</SectionName>
                            <rSRC><X>10</X><Y>20</Y><Width>300</Width><Height>200</Height></rSRC>
                            <rDST>
                                <Location><X>5</X><Y>6</Y></Location>
                                <Size><Width>70</Width><Height>80</Height></Size>
                            </rDST>
                        </clsSection>
                        <clsSection/>
                        <Group><clsSection><SectionName>Nested</SectionName></clsSection></Group>
                    </arSections>
                </cls3DDisplayLayout>
            </root>)

        Dim sections = DltFile.Load(dltPath).Single().Sections

        ' The clsSection under Group is not a direct child of arSections, so only Top and the
        ' empty clsSection count.
        Assert.Equal(2, sections.Count)
        Assert.Equal("Top", sections(0).SectionName)
        Assert.Equal(New Rectangle(10, 20, 300, 200), sections(0).Src)
        ' rSRC holds X, Y, Width and Height directly, while rDST nests them under Location and
        ' Size.
        Assert.Equal(New Rectangle(5, 6, 70, 80), sections(0).Dst)
        Assert.Equal("", sections(1).SectionName)
        Assert.Equal(Rectangle.Empty, sections(1).Dst)
    End Sub

    <Fact>
    Public Sub Load_MalformedFileThrows()
        Dim dltPath = Path.Combine(NewFolder(), "broken.dlt")
        File.WriteAllText(dltPath, "<root><cls3DDisplayLayout>")

        ' The file ends after two opening tags, so parsing fails; ThrowsAny also accepts
        ' subclasses of XmlException.
        Assert.ThrowsAny(Of Xml.XmlException)(Function() DltFile.Load(dltPath))
    End Sub

End Class
