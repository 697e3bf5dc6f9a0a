' Loads a ".dlt" layout file.  The format is XML.
Public NotInheritable Class DltFile

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Every matching element becomes one SurfaceLayout, and its Index is its zero-based position
    ''' in the returned list.
    ''' </summary>
    Public Shared Function Load(path As String) As List(Of SurfaceLayout)
        Dim doc = XDocument.Load(path)
        Dim layouts As New List(Of SurfaceLayout)

        ' Descendants searches at any depth, and matching on LocalName ignores any XML namespace.
        For Each node In doc.Descendants().Where(Function(e) e.Name.LocalName = "cls3DDisplayLayout")
            Dim sl As New SurfaceLayout With {
                .Index = layouts.Count,
                .SurfaceName = ChildText(node, "SurfaceName"),
                .RenderToOutput = ChildText(node, "RenderToOutput"),
                .SurfaceSize = ReadSize(Child(node, "SurfaceSize"))
            }

            ' If arSections is missing, Sections stays empty.
            Dim sectionsNode = Child(node, "arSections")
            If sectionsNode IsNot Nothing Then
                ' Only direct children named clsSection count as sections.
                For Each sectionNode In sectionsNode.Elements().Where(Function(e) e.Name.LocalName = "clsSection")
                    sl.Sections.Add(New LayoutSection With {
                        .SectionName = ChildText(sectionNode, "SectionName"),
                        .Src = ReadRect(Child(sectionNode, "rSRC")),
                        .Dst = ReadRect(Child(sectionNode, "rDST"))
                    })
                Next
            End If

            layouts.Add(sl)
        Next

        Return layouts
    End Function

    ' ---- helpers -------------------------------------------------------

    Private Shared Function Child(parent As XElement, name As String) As XElement
        ' A Nothing parent gives Nothing, so lookups chained through missing elements never throw.
        Return If(parent Is Nothing, Nothing,
                  parent.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name))
    End Function

    Private Shared Function ChildText(parent As XElement, name As String) As String
        Dim c = Child(parent, name)
        ' A missing element gives "" instead of Nothing.
        Return If(c?.Value.Trim(), "")
    End Function

    Private Shared Function ReadInt(parent As XElement, name As String, fallback As Integer) As Integer
        Dim d As Double
        ' Parsing as Double in the invariant culture accepts "12.7" and "1e3". CInt then rounds
        ' half to even, so 12.5 gives 12 and 13.5 gives 14. Values outside the Integer range throw
        ' OverflowException.
        If Double.TryParse(ChildText(parent, name),
                Globalization.NumberStyles.Float,
                Globalization.CultureInfo.InvariantCulture, d) Then
            Return CInt(d)
        End If
        Return fallback
    End Function

    Private Shared Function ReadSize(el As XElement) As Size
        ' A missing element gives a 0×0 size.
        Return New Size(ReadInt(el, "Width", 0), ReadInt(el, "Height", 0))
    End Function

    Private Shared Function ReadRect(el As XElement) As Rectangle
        If el Is Nothing Then Return Rectangle.Empty
        Dim loc = Child(el, "Location")
        Dim sz = Child(el, "Size")
        ' Direct X/Y/Width/Height children win. Otherwise the nested Location/Size values are
        ' used, and otherwise 0. For example, <Location><X>10</X></Location> gives X = 10.
        Return New Rectangle(
            ReadInt(el, "X", ReadInt(loc, "X", 0)),
            ReadInt(el, "Y", ReadInt(loc, "Y", 0)),
            ReadInt(el, "Width", ReadInt(sz, "Width", 0)),
            ReadInt(el, "Height", ReadInt(sz, "Height", 0)))
    End Function

End Class
