Option Strict On
Option Explicit On
Option Infer On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text

''' <summary>Renders surface layouts (arSections) onto a diagram bitmap.</summary>
Public NotInheritable Class LayoutRenderer

    Private Const FontName As String = "Segoe UI"
    Private Const FillAlpha As Integer = 64
    Private Const LabelPadding As Single = 5.0F
    Private Const LabelMargin As Single = 4.0F
    ' Label text is sized in canvas pixels: reference point (RefFontPx -> MinFontPx)
    ' for readability, never below MinFontPx (6 pt at the bitmap's 96 DPI).
    Private Const MinFontPx As Single = 8.0F
    Private Const RefFontPx As Single = 20.0F

    Private Shared ReadOnly BackgroundColor As Color = Color.FromArgb(20, 20, 24)
    Private Shared ReadOnly MinorGridColor As Color = Color.FromArgb(36, 36, 42)
    Private Shared ReadOnly MajorGridColor As Color = Color.FromArgb(62, 62, 72)
    Private Shared ReadOnly GridTextColor As Color = Color.FromArgb(120, 120, 132)
    Private Shared ReadOnly LabelBackColor As Color = Color.FromArgb(200, 12, 12, 14)
    Private Shared ReadOnly TitleColor As Color = Color.White
    Private Shared ReadOnly DetailColor As Color = Color.FromArgb(214, 214, 222)

    ' Muted distinctive colors, cycled by surface index, overflow via golden-ratio hue rotation.
    Private Shared ReadOnly Palette As Color() = {
        Color.FromArgb(78, 121, 167), Color.FromArgb(242, 142, 43), Color.FromArgb(225, 87, 89),
        Color.FromArgb(118, 183, 178), Color.FromArgb(89, 161, 79), Color.FromArgb(237, 201, 72),
        Color.FromArgb(176, 122, 161), Color.FromArgb(255, 157, 167), Color.FromArgb(156, 117, 95),
        Color.FromArgb(186, 176, 172)}

    ''' <summary>
    ''' All members are Shared. The private constructor prevents instances.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>Palette color for a surface index.</summary>
    Public Shared Function SurfaceColor(index As Integer) As Color
        If index >= 0 AndAlso index < Palette.Length Then Return Palette(index)
        ' Example: index 10 gives 1375.08 Mod 360 = 295.08 degrees, which converts to RGB
        ' (204, 92, 214).
        Dim hue As Double = (index * 137.508) Mod 360.0
        Return FromHsl(hue, 0.6, 0.6)
    End Function

    ''' <summary>
    ''' Renders all layouts onto a bitmap of canvasSize.
    ''' Draw list: first every section is filled with 25 % alpha so that overlaps
    ''' blend additively, then every section gets a solid 2 px border. A section
    ''' whose DST rectangle intersects that of a later-ordered section additionally
    ''' gets a dashed border.
    ''' Informational texts, problems and decisions are appended to messages.
    ''' </summary>
    Public Shared Function Render(canvasSize As Size, surfaces As IEnumerable(Of SurfaceLayout),
                                  options As RenderOptions, messages As IList(Of String)) As Bitmap
        If canvasSize.Width <= 0 OrElse canvasSize.Height <= 0 Then
            Throw New ArgumentOutOfRangeException("canvasSize", "Output size must be positive.")
        End If

        Dim canvas As New Rectangle(Point.Empty, canvasSize)
        Dim pieces As List(Of Piece) = CollectPieces(canvas, surfaces, messages)
        Dim bitmap As New Bitmap(canvasSize.Width, canvasSize.Height, PixelFormat.Format32bppArgb)

        Try
            ' The diagram is drawn 1:1 in canvas pixels. Pinning the bitmap
            ' resolution keeps the text sizes independent of the machine's screen DPI.
            bitmap.SetResolution(96.0F, 96.0F)

            Using g As Graphics = Graphics.FromImage(bitmap)
                ' An opaque background means the translucent fills blend against a known
                ' colour, not transparent pixels.
                g.Clear(BackgroundColor)

                If options.DrawGrid Then DrawGrid(g, canvas, options)

                ' Largest DST first, so that smaller (later) sections land visibly on top.
                Dim ordered As List(Of Piece) = pieces.OrderByDescending(Function(p) p.Area).ToList()

                ' Fills and borders are integer rectangles. Without antialiasing their edges
                ' stay crisp and exact to the pixel.
                g.SmoothingMode = SmoothingMode.None

                ' 1. Transparent fills; overlaps blend.
                For Each piece As Piece In ordered
                    Using brush As New SolidBrush(Color.FromArgb(FillAlpha, piece.Color))
                        g.FillRectangle(brush, piece.Visible)
                    End Using
                Next

                ' 2. Solid borders.
                For Each piece As Piece In ordered
                    DrawBorder(g, piece.Section.Dst, piece.Color)
                Next

                ' 3. Dashed borders: a section that intersects any later-ordered
                '    section gets a dashed border along its whole DST.
                For i As Integer = 0 To ordered.Count - 1
                    Dim lower As Piece = ordered(i)
                    For j As Integer = i + 1 To ordered.Count - 1
                        If ordered(j).Section.Dst.IntersectsWith(lower.Section.Dst) Then
                            ' Drawn after all solid borders, so the dashes of a covered
                            ' section show again over borders of later sections that cross it.
                            ' Exit For gives each section at most one dashed pass.
                            DrawDashedBorder(g, lower.Section.Dst, lower.Color)
                            Exit For
                        End If
                    Next
                Next

                ' Gets the unsorted list, because DrawLabels applies its own smallest-first
                ' order.
                DrawLabels(g, canvas, pieces)
            End Using

            Return bitmap
        Catch
            bitmap.Dispose()
            Throw
        End Try
    End Function

    ''' <summary>One renderable section with its slice information.</summary>
    Private Class Piece
        Public Surface As SurfaceLayout
        Public Section As LayoutSection
        Public SliceNumber As Integer   ' 1-based
        Public SliceCount As Integer    ' surface slice count
        Public Color As Color
        Public Visible As Rectangle     ' DST, clipped to the canvas

        Public ReadOnly Property Area As Long
            Get
                ' Widened to Long before multiplying, because width times height overflows
                ' Integer for large DSTs: 50000 x 50000 = 2.5e9. Only DSTs with positive width
                ' and height become pieces, so the area is always positive.
                Return CLng(Section.Dst.Width) * Section.Dst.Height
            End Get
        End Property
    End Class

    ' Builds the pieces and gathers all informational/problem texts.
    Private Shared Function CollectPieces(canvas As Rectangle, surfaces As IEnumerable(Of SurfaceLayout),
                                          messages As IList(Of String)) As List(Of Piece)
        Dim result As New List(Of Piece)

        For Each surface As SurfaceLayout In surfaces
            If surface.Sections.Count = 0 Then
                messages.Add(String.Format("'{0}': no arSections - nothing drawn.", surface.DisplayName))
                Continue For
            End If

            Dim surfaceBounds As New Rectangle(Point.Empty, surface.SurfaceSize)

            For sliceIndex As Integer = 0 To surface.Sections.Count - 1
                Dim section As LayoutSection = surface.Sections(sliceIndex)

                ' Everything gets a prefix: the surface name, and for multi-section
                ' surfaces additionally the section name.
                Dim prefix As String =
                    If(surface.IsSliced,
                       String.Format("'{0}' {1}", surface.DisplayName, section.SectionName),
                       String.Format("'{0}'", surface.DisplayName))

                If section.Dst.Width <= 0 OrElse section.Dst.Height <= 0 Then
                    ' DST (section) must be a rectangular area with width and height > 0
                    messages.Add(String.Format("{0}: DST {1} has no area - skipped.",
                                              prefix, Formatting.FormatRect(section.Dst)))
                    Continue For
                End If

                ' An empty SurfaceSize means the size is unknown, so the SRC is not checked. A
                ' SRC equal to the full surface counts as contained.
                If Not surface.SurfaceSize.IsEmpty AndAlso
                   Not surfaceBounds.Contains(section.Src) Then
                    messages.Add(String.Format("{0}: SRC {1} reaches outside the {2} surface.",
                                              prefix, Formatting.FormatRect(section.Src),
                                              Formatting.FormatSize(surface.SurfaceSize)))
                End If

                ' A DST reaching outside the output is allowed; only the part
                ' actually inside the output size is drawn.
                Dim visible As Rectangle = Rectangle.Intersect(section.Dst, canvas)
                ' Rectangle.Intersect returns an empty rectangle when there is no overlap or
                ' the rectangles only touch at an edge.
                If visible.Width <= 0 OrElse visible.Height <= 0 Then
                    messages.Add(String.Format("{0}: DST {1} is completely outside the {2} output - not visible.",
                                              prefix, Formatting.FormatRect(section.Dst),
                                              Formatting.FormatSize(canvas.Size)))
                    Continue For
                End If
                If visible <> section.Dst Then
                    messages.Add(String.Format("{0}: DST {1} reaches outside the {2} output - clipped.",
                                              prefix, Formatting.FormatRect(section.Dst),
                                              Formatting.FormatSize(canvas.Size)))
                End If

                result.Add(New Piece() With {
                    .Surface = surface,
                    .Section = section,
                    .SliceNumber = sliceIndex + 1,
                    .SliceCount = surface.Sections.Count,
                    .Color = SurfaceColor(surface.Index),
                    .Visible = visible})
            Next
        Next

        Return result
    End Function

    ' Solid border, 2 px wide, 1 px on sections smaller than 8 px.
    Private Shared Sub DrawBorder(g As Graphics, r As Rectangle, c As Color)
        Dim t As Integer = BorderThickness(r)
        Using brush As New SolidBrush(c)
            ' Four filled strips inside r rather than a pen stroke, because a pen is centred
            ' on the edge and would spill half its width outside the DST.
            g.FillRectangle(brush, r.X, r.Y, r.Width, t)
            g.FillRectangle(brush, r.X, r.Bottom - t, r.Width, t)
            g.FillRectangle(brush, r.X, r.Y, t, r.Height)
            g.FillRectangle(brush, r.Right - t, r.Y, t, r.Height)
        End Using
    End Sub

    ' Dashed border, 2 px wide, 1 px on sections smaller than 8 px.
    Private Shared Sub DrawDashedBorder(g As Graphics, r As Rectangle, c As Color)
        Dim t As Integer = BorderThickness(r)
        Using brush As New SolidBrush(c)
            ' 10 px on, 8 px off.
            For x As Integer = r.X To r.Right - 1 Step 18
                ' Trims the last dash so it stays inside r. With a width of 25, dashes cover
                ' 10 px, then the final 7 px.
                Dim len As Integer = Math.Min(10, r.Right - x)
                g.FillRectangle(brush, x, r.Y, len, t)
                g.FillRectangle(brush, x, r.Bottom - t, len, t)
            Next
            For y As Integer = r.Y To r.Bottom - 1 Step 18
                Dim len As Integer = Math.Min(10, r.Bottom - y)
                g.FillRectangle(brush, r.X, y, t, len)
                g.FillRectangle(brush, r.Right - t, y, t, len)
            Next
        End Using
    End Sub

    Private Shared Function BorderThickness(r As Rectangle) As Integer
        ' Below 8 px, 2 px strips on opposite sides would cover most of the section.
        Return If(Math.Min(r.Width, r.Height) < 8, 1, 2)
    End Function

    ' Grid lines with major line every MajorGridEvery-th grid step, and both-axis
    ' coordinates at the major lines (origin at 0/0, top left).
    Private Shared Sub DrawGrid(g As Graphics, canvas As Rectangle, options As RenderOptions)
        ' At least 10 px, which bounds the number of grid lines. The loops start at one step,
        ' so no line is drawn at 0.
        Dim spacing As Integer = Math.Max(10, options.GridSpacing)
        Dim majorSpacing As Integer = spacing * Math.Max(1, options.MajorGridEvery)

        g.SmoothingMode = SmoothingMode.None

        Using minor As New SolidBrush(MinorGridColor), major As New SolidBrush(MajorGridColor)
            For x As Integer = spacing To canvas.Width - 1 Step spacing
                ' x is always a multiple of spacing. Spacing 20 with MajorGridEvery 5 gives
                ' major lines at 100, 200 and so on.
                g.FillRectangle(If(x Mod majorSpacing = 0, major, minor),
                                x, 0, 1, canvas.Height)
            Next
            For y As Integer = spacing To canvas.Height - 1 Step spacing
                g.FillRectangle(If(y Mod majorSpacing = 0, major, minor),
                                0, y, canvas.Width, 1)
            Next
        End Using

        ' Coordinates at the major lines.
        g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        Using font As New Font(FontName, 11.0F, FontStyle.Regular, GraphicsUnit.Pixel)
            Using brush As New SolidBrush(GridTextColor)
                For x As Integer = majorSpacing To canvas.Width - 1 Step majorSpacing
                    g.DrawString(x.ToString(), font, brush, x + 3.0F, 2.0F)
                Next
                For y As Integer = majorSpacing To canvas.Height - 1 Step majorSpacing
                    g.DrawString(y.ToString(), font, brush, 3.0F, y + 2.0F)
                Next
            End Using
        End Using
    End Sub

    ' Label content (multiline): surface name (+ slice), DST, (only when an SRC
    ' is helpful) SRC, and for multi-section surfaces the section name.
    Private Shared Function BuildLines(p As Piece) As List(Of LabelLine)
        Dim surface As SurfaceLayout = p.Surface
        Dim sec As LayoutSection = p.Section
        Dim result As New List(Of LabelLine)()

        Dim title As String = surface.DisplayName
        If p.SliceCount > 1 Then
            title &= String.Format("  [{0}/{1}]", p.SliceNumber, p.SliceCount)
        End If
        ' The title comes first so it survives when FitLines drops trailing lines. At 1.2x it
        ' is drawn at 24 px for a 20 px base.
        result.Add(New LabelLine(title, True, 1.2F, TitleColor))

        result.Add(New LabelLine("DST " & Formatting.FormatRect(sec.Dst), False, 1.0F, DetailColor))

        ' SRC only when an SRC is helpful: on multi-section surfaces it differs,
        ' or it deviates from the full surface area.
        Dim surfaceBounds As New Rectangle(Point.Empty, surface.SurfaceSize)
        If p.SliceCount > 1 OrElse sec.Src <> surfaceBounds Then
            result.Add(New LabelLine(
                String.Format("SRC {0}  of {1}", Formatting.FormatRect(sec.Src),
                              Formatting.FormatSize(surface.SurfaceSize)),
                False, 1.0F, DetailColor))
        End If

        ' Section name on multi-section surfaces.
        If p.SliceCount > 1 AndAlso sec.SectionName <> "" Then
            result.Add(New LabelLine(sec.SectionName, False, 1.0F, DetailColor))
        End If

        Return result
    End Function

    ' Labels: for each piece the font size is determined, then a box is placed
    ' in the center if possible, otherwise at the first free position of a grid
    ' inside the piece. Each label is clipped to its piece.
    Private Shared Sub DrawLabels(g As Graphics, canvas As Rectangle, pieces As List(Of Piece))
        ' Switched on only here, after all section drawing, for the rounded label boxes.
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit

        ' Font size in canvas pixels (not DST-relative): 1/36 of the smaller
        ' canvas side, between 12 and 48 px.
        Dim maxFontPx As Single =
            CType(Math.Max(12.0, Math.Min(48.0, Math.Min(canvas.Width, canvas.Height) / 36.0)), Single)
        Dim placed As New List(Of RectangleF)()

        ' The typographic format leaves out the extra padding of the default format, so
        ' measured widths match drawn widths.
        Using fmt As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            ' NoWrap and measured trailing spaces, so that the measured text
            ' fits its box without wrapping.
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.NoWrap Or
                              StringFormatFlags.MeasureTrailingSpaces

            ' Smallest DST first, so that it gets the first choice of position.
            For Each piece As Piece In pieces.OrderBy(Function(p) p.Area)
                Dim fontPx As Single
                Dim lines As List(Of LabelLine) =
                    FitLines(g, fmt, BuildLines(piece), piece.Visible, maxFontPx, fontPx)
                Dim block As SizeF = MeasureBlock(g, fmt, lines, fontPx)
                Dim box As RectangleF = PlaceBox(piece.Visible,
                    New SizeF(block.Width + 2 * LabelPadding, block.Height + 2 * LabelPadding),
                    placed)
                placed.Add(box)
                DrawLabel(g, fmt, lines, fontPx, box, piece)
            Next
        End Using
    End Sub

    ' Drops trailing lines until the block fits into the piece at no less than
    ' the minimum font size, and delivers the font size usable by the block.
    Private Shared Function FitLines(
        g As Graphics, fmt As StringFormat, lines As List(Of LabelLine),
        area As Rectangle, maxFontPx As Single, ByRef fontPx As Single) As List(Of LabelLine)
        ' Margin and padding come off both sides: 2 * (4 + 5) = 18 px. A 200x100 piece leaves
        ' 182x82 px for the text.
        Dim usableWidth As Single = area.Width - 2 * (LabelMargin + LabelPadding)
        Dim usableHeight As Single = area.Height - 2 * (LabelMargin + LabelPadding)

        For count As Integer = lines.Count To 1 Step -1
            Dim candidate As List(Of LabelLine) = lines.Take(count).ToList()
            Dim size As SizeF = MeasureBlock(g, fmt, candidate, RefFontPx)
            Dim factor As Single = Math.Min(usableWidth / size.Width,
                                            usableHeight / size.Height)
            Dim px As Single = Math.Min(maxFontPx, RefFontPx * factor)

            ' A one-line block is always accepted, even when it only fits below the minimum
            ' size. Its size is then raised to MinFontPx and the overflow is cut off by the
            ' clip in DrawLabel. Larger blocks below the minimum lose their last line and are
            ' tried again.
            If Not (px < MinFontPx) OrElse count <= 1 Then
                px = Math.Max(MinFontPx, px)
                Dim measured As SizeF = MeasureBlock(g, fmt, candidate, px)
                ' Shrinks in 5 % steps because text width does not scale exactly linearly with
                ' font size. Math.Max ends the loop once MinFontPx is reached, even if the
                ' block still does not fit.
                While px > MinFontPx AndAlso
                      (measured.Width > usableWidth OrElse measured.Height > usableHeight)
                    px = Math.Max(MinFontPx, px * 0.95F)
                    measured = MeasureBlock(g, fmt, candidate, px)
                End While
                fontPx = px
                Return candidate
            End If
        Next

        ' Reached only for an empty line list, because a count of 1 always returns above.
        fontPx = MinFontPx
        Return lines.Take(1).ToList()
    End Function

    ' A font for a line, scaled off the block's base font size in canvas pixels.
    Private Shared Function MakeFont(line As LabelLine, basePx As Single) As Font
        ' Pixel units keep sizes in canvas pixels regardless of DPI.
        Return New Font(FontName, basePx * line.Scale, If(line.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
    End Function

    ' width = widest line, height = sum of the line heights
    Private Shared Function MeasureBlock(g As Graphics, fmt As StringFormat,
                                         lines As IList(Of LabelLine), basePx As Single) As SizeF
        Dim width As Single = 0.0F
        Dim height As Single = 0.0F

        For Each line As LabelLine In lines
            Using font As Font = MakeFont(line, basePx)
                width = Math.Max(width, g.MeasureString(line.Text, font, PointF.Empty, fmt).Width)
                ' DrawLabel advances y by the same GetHeight, so the measured block matches
                ' the drawn block.
                height += font.GetHeight(g)
            End Using
        Next

        Return New SizeF(width, height)
    End Function

    ' Center position first; if it collides with a placed label, a grid
    ' (columns: centered, left edge and right edge inset by the margin; rows in
    ' steps of the box height around the center, then top and bottom edge) is
    ' searched for the first free position; if there is none, the center.
    Private Shared Function PlaceBox(area As Rectangle, size As SizeF,
                                     placed As List(Of RectangleF)) As RectangleF
        ' If the box is larger than the area, the centre position extends past the piece and
        ' is clipped when drawn.
        Dim x As Single = area.X + (area.Width - size.Width) / 2.0F
        Dim y As Single = area.Y + (area.Height - size.Height) / 2.0F
        Dim center As New RectangleF(x, y, size.Width, size.Height)

        If Not Collides(center, placed) Then Return center

        Dim minX As Single = area.X + LabelMargin
        Dim maxX As Single = area.Right - LabelMargin - size.Width
        Dim minY As Single = area.Y + LabelMargin
        Dim maxY As Single = area.Bottom - LabelMargin - size.Height

        ' No room for the box inside the piece: keep the center.
        If maxX < minX OrElse maxY < minY Then Return center

        ' Rows step by the box height plus the margin, alternating below and
        ' above the center. Columns: centered, left edge, right edge.
        Dim columns As Single() = {x, minX, maxX}
        ' Example: area height 200, box 40, margin 4. The rows relative to the top are 80,
        ' 124, 36, then 4 and 156 for the edges. The 1000 limit is a hard cap on the loop.
        Dim rows As New List(Of Single)() From {y}
        Dim rowStep As Single = size.Height + LabelMargin
        For i As Integer = 1 To 1000
            Dim added As Boolean = False
            If y + i * rowStep <= maxY Then
                rows.Add(y + i * rowStep)
                added = True
            End If
            If y - i * rowStep >= minY Then
                rows.Add(y - i * rowStep)
                added = True
            End If
            If Not added Then Exit For
        Next
        ' Finally the top and bottom edges.
        rows.Add(minY)
        rows.Add(maxY)

        For Each rowY As Single In rows
            For Each colX As Single In columns
                Dim candidate As New RectangleF(colX, rowY, size.Width, size.Height)
                If Not Collides(candidate, placed) Then Return candidate
            Next
        Next

        Return center
    End Function

    ' True when the box, grown by 2 px on each side, touches an already placed label.
    Private Shared Function Collides(r As RectangleF, placed As List(Of RectangleF)) As Boolean
        ' RectangleF.IntersectsWith ignores boxes that only touch, so the inflation makes
        ' boxes closer than 2 px count as colliding.
        Dim s As RectangleF = RectangleF.Inflate(r, 2.0F, 2.0F)
        Return placed.Any(Function(q) q.IntersectsWith(s))
    End Function

    ' A filled rounded box with a border in the surface color, clipped to the visible DST.
    Private Shared Sub DrawLabel(g As Graphics, fmt As StringFormat,
                                 lines As List(Of LabelLine), fontPx As Single,
                                 box As RectangleF, p As Piece)
        ' The label never spills outside its own visible section.
        g.SetClip(p.Visible)
        Try
            Using path As GraphicsPath = RoundedRect(box, 4.0F)
                Using backBrush As New SolidBrush(LabelBackColor)
                    g.FillPath(backBrush, path)
                End Using
                ' The pen is centred on the path, so 0.75 px of the border lies outside the
                ' box and may be clipped.
                Using borderPen As New Pen(p.Color, 1.5F)
                    g.DrawPath(borderPen, path)
                End Using
            End Using

            Dim y As Single = box.Y + LabelPadding
            For Each line As LabelLine In lines
                Using font As Font = MakeFont(line, fontPx)
                    Using brush As New SolidBrush(line.Color)
                        g.DrawString(line.Text, font, brush, box.X + LabelPadding, y, fmt)
                        y += font.GetHeight(g)
                    End Using
                End Using
            Next
        Finally
            ' In Finally, so a failed label does not leave the clip on the Graphics used for
            ' the following labels.
            g.ResetClip()
        End Try
    End Sub

    Private Shared Function RoundedRect(r As RectangleF, radius As Single) As GraphicsPath
        ' The corner diameter is capped by the smaller side so arcs never overlap on tiny
        ' boxes. A 6 px high box gets d = 6 instead of 8.
        Dim d As Single = Math.Min(radius * 2.0F, Math.Min(r.Width, r.Height))
        Dim path As New GraphicsPath()
        path.AddArc(r.X, r.Y, d, d, 180, 90)
        path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
        path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
        path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Private Shared Function FromHsl(h As Double, s As Double, l As Double) As Color
        ' With s = 0.6 and l = 0.6: c = 0.48 and m = 0.36, so every channel stays between 92
        ' and 214.
        Dim c As Double = (1.0 - Math.Abs(2.0 * l - 1.0)) * s
        Dim hp As Double = h / 60.0
        Dim x As Double = c * (1.0 - Math.Abs(hp Mod 2.0 - 1.0))
        Dim r1 As Double, g1 As Double, b1 As Double
        Select Case CInt(Math.Floor(hp))
            Case 0
                r1 = c : g1 = x : b1 = 0
            Case 1
                r1 = x : g1 = c : b1 = 0
            Case 2
                r1 = 0 : g1 = c : b1 = x
            Case 3
                r1 = 0 : g1 = x : b1 = c
            Case 4
                r1 = x : g1 = 0 : b1 = c
            Case Else
                r1 = c : g1 = 0 : b1 = x
        End Select
        Dim m As Double = l - c / 2.0
        Return Color.FromArgb(CInt((r1 + m) * 255.0), CInt((g1 + m) * 255.0), CInt((b1 + m) * 255.0))
    End Function

    ''' <summary>One line of a multiline label.</summary>
    Private Class LabelLine
        Public ReadOnly Text As String
        Public ReadOnly Bold As Boolean
        Public ReadOnly Scale As Single    ' factor on the block base font size
        Public ReadOnly Color As Color

        Public Sub New(text As String, bold As Boolean, scale As Single, color As Color)
            Me.Text = text
            Me.Bold = bold
            Me.Scale = scale
            Me.Color = color
        End Sub
    End Class

End Class
