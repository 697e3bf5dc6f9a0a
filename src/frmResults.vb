' Shows one tab per render result, holding either the rendered image or the result's first
' message, and builds a text log of each result's name, size, surface count, output path and
' messages. The constructor stores the results and output folder, Load builds the tabs and log,
' and the buttons act on the result list by tab index. NextAction records which button closed the
' form and defaults to Close.
Imports System.IO
Imports System.Text

Public Class frmResults

    Private ReadOnly _results As IList(Of RenderResult)
    Private ReadOnly _folder As String
    ''' <summary>
    ''' Only results with an image get a picture box, so this list can be shorter than _results; the
    ''' actual-size toggle walks this list.
    ''' </summary>
    Private ReadOnly _pictures As New List(Of PictureBox)()

    Public Sub New(dltPath As String,
                   folder As String,
                   results As IList(Of RenderResult))
        InitializeComponent()
        _results = results
        _folder = folder
        Text = $"{AppTitle} - {Path.GetFileName(dltPath)}"
    End Sub
    Public Property NextAction As ResultsAction = ResultsAction.Close


    Private Sub frmResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tabBack = Color.FromArgb(&H2D, &H2D, &H30)
        Dim log As New StringBuilder()
        ' Clearing the tabs first keeps each tab index equal to its result index, which
        ' btnOpenFolder_Click relies on.
        tabOutputs.TabPages.Clear()

        For Each r In _results
            Dim page As New TabPage($"{r.OutputName}  ({Formatting.FormatSize(r.PixelSize)})") With {
            .BackColor = tabBack
        }
            If r.Image IsNot Nothing Then
                Dim panel As New Panel() With {
                .Dock = DockStyle.Fill,
                .AutoScroll = True,
                .BackColor = tabBack
            }
                Dim pic As New PictureBox() With {
                .Image = r.Image,
                .SizeMode = PictureBoxSizeMode.Zoom,
                .Dock = DockStyle.Fill,
                .Tag = r
            }
                AddHandler pic.DoubleClick, AddressOf Picture_DoubleClick
                panel.Controls.Add(pic)
                page.Controls.Add(panel)
                _pictures.Add(pic)
            Else
                ' With no messages, FirstOrDefault yields Nothing and the label falls back to "No
                ' image."
                page.Controls.Add(New Label() With {
                .Text = If(r.Messages.FirstOrDefault(), "No image."),
                .Dock = DockStyle.Fill,
                .TextAlign = ContentAlignment.MiddleCenter,
                .ForeColor = Color.Gainsboro
            })
            End If
            tabOutputs.TabPages.Add(page)

            log.Append($"{r.OutputName} ({Formatting.FormatSize(r.PixelSize)}, {r.SurfaceCount} surface(s)): ")
            log.AppendLine(If(r.FilePath, "no file written"))
            For Each m In r.Messages
                log.AppendLine($"    {m}")
            Next
        Next

        txtLog.Text = log.ToString()
    End Sub

    Private Sub chkActualSize_CheckedChanged(sender As Object, e As EventArgs) Handles chkActualSize.CheckedChanged
        For Each pic In _pictures
            If chkActualSize.Checked Then
                ' Undocking before AutoSize lets the picture grow to the image's pixel size inside
                ' the scrolling panel, pinned at the top-left.
                pic.Dock = DockStyle.None
                pic.SizeMode = PictureBoxSizeMode.AutoSize
                pic.Location = Point.Empty
            Else
                pic.SizeMode = PictureBoxSizeMode.Zoom
                pic.Dock = DockStyle.Fill
            End If
        Next
    End Sub

    Private Sub Picture_DoubleClick(sender As Object, e As EventArgs)
        Dim r = CType(DirectCast(sender, PictureBox).Tag, RenderResult)
        ' Opens the file in its associated application; nothing happens if no file was written or
        ' it has since gone.
        If r.FilePath IsNot Nothing AndAlso File.Exists(r.FilePath) Then
            Process.Start(New ProcessStartInfo(r.FilePath) With {.UseShellExecute = True})
        End If
    End Sub

    Private Sub btnOpenFolder_Click(sender As Object, e As EventArgs) Handles btnOpenFolder.Click
        ' Prefers the selected tab's file, then the first result that wrote a file, and finally
        ' just the output folder.
        Dim selected = If(tabOutputs.SelectedIndex >= 0 AndAlso tabOutputs.SelectedIndex < _results.Count,
                          _results(tabOutputs.SelectedIndex).FilePath, Nothing)
        If selected Is Nothing Then
            selected = _results.Select(Function(r) r.FilePath).FirstOrDefault(Function(p) p IsNot Nothing)
        End If
        If selected IsNot Nothing AndAlso File.Exists(selected) Then
            Process.Start("explorer.exe", $"/select,""{selected}""")                  ' /select – highlight the rendered file itself
        ElseIf Directory.Exists(_folder) Then
            Process.Start("explorer.exe", $"""{_folder}""")
        End If
    End Sub

    Private Sub btnAdjust_Click(sender As Object, e As EventArgs) Handles btnAdjust.Click
        ' Each button sets NextAction before closing, so the value is in place once the form has
        ' closed.
        NextAction = ResultsAction.Adjust
        Me.Close()
    End Sub

    Private Sub btnOpenAnother_Click(sender As Object, e As EventArgs) Handles btnOpenAnother.Click
        NextAction = ResultsAction.OpenAnother
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        NextAction = ResultsAction.Close
        Me.Close()
    End Sub


End Class
