' Shows every output's surfaces in a checked list view, one group per output, each row carrying a
' colour swatch and its section count and destination summary. Rows start ticked from each
' surface's Selected flag and keep the surface object in their Tag. Back and Generate both write
' the ticks, the grid option and the folder back into those same surface objects and the shared
' settings, then close with Retry or OK. Generate does this only after it confirms a tick and a
' usable folder.
Imports System.IO

Public Class frmSurfaces

    ''' <summary>
    ''' Held from the caller and changed in place by StoreChoices, so the caller sees the choices
    ''' once the dialog closes.
    ''' </summary>
    Private ReadOnly _outputs As IList(Of OutputInfo)
    Private ReadOnly _settings As SessionSettings
    ''' <summary>
    ''' 14 by 14 to match MakeSwatch, and keyed by surface index so surfaces with the same index
    ''' share one swatch.
    ''' </summary>
    Private ReadOnly _swatches As New ImageList() With {.ImageSize = New Size(14, 14), .ColorDepth = ColorDepth.Depth32Bit}

    Public Sub New(ByVal dltPath As String, ByVal outputs As IList(Of OutputInfo), ByVal settings As SessionSettings)
        InitializeComponent()

        _outputs = outputs
        _settings = settings
        Me.Text = String.Format("{0} - Surfaces", AppTitle)
        lblIntro.Text = String.Format("{0}: tick the surfaces to include. One PNG is drawn per RenderToOutput;", Path.GetFileName(dltPath)) & Environment.NewLine &
                        "a sliced surface shows each of its sections at its DST position. The swatch is the colour used in the drawing."
        lvSurfaces.SmallImageList = _swatches
    End Sub

    Private Sub frmSurfaces_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lvSurfaces.BeginUpdate()
        lvSurfaces.Items.Clear()
        lvSurfaces.Groups.Clear()

        For Each output As OutputInfo In _outputs
            Dim group As New ListViewGroup(output.Name, String.Format("{0}   ({1} px)", output.Name, Formatting.FormatSize(output.PixelSize)))
            lvSurfaces.Groups.Add(group)

            For Each sl As SurfaceLayout In output.Surfaces
                Dim imageKey As String = sl.Index.ToString()
                ' The same index can occur in several outputs, and adding an existing key again
                ' would give a duplicate entry.
                If Not _swatches.Images.ContainsKey(imageKey) Then
                    _swatches.Images.Add(imageKey, MakeSwatch(LayoutRenderer.SurfaceColor(sl.Index)))
                End If

                ' The Tag keeps the surface object so StoreChoices can write the tick back to it
                ' later.
                Dim item As New ListViewItem(sl.DisplayName, imageKey, group) With {.Tag = sl, .Checked = sl.Selected}
                item.SubItems.Add(sl.OutputName)
                item.SubItems.Add(Formatting.FormatSize(sl.SurfaceSize))
                item.SubItems.Add(sl.Sections.Count.ToString())
                item.SubItems.Add(sl.DstSummary())
                lvSurfaces.Items.Add(item)
            Next
        Next

        lvSurfaces.EndUpdate()
        chkGrid.Checked = _settings.DrawGrid
        txtFolder.Text = _settings.OutputFolder
    End Sub

    ''' <summary>
    ''' The fill covers pixels 1 to 12, and the 11-wide outline also reaches pixel 12, so a
    ''' one-pixel transparent margin stays on every side.
    ''' </summary>
    Private Shared Function MakeSwatch(ByVal c As Color) As Bitmap
        Dim bmp As New Bitmap(14, 14)
        Using gr As Graphics = Graphics.FromImage(bmp)
            gr.Clear(Color.Transparent)
            Using brush As New SolidBrush(c)
                gr.FillRectangle(brush, 1, 1, 12, 12)
            End Using
            gr.DrawRectangle(Pens.DimGray, 1, 1, 11, 11)
        End Using
        Return bmp
    End Function

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        SetAllChecked(True)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectNone.Click
        SetAllChecked(False)
    End Sub

    Private Sub SetAllChecked(ByVal value As Boolean)
        lvSurfaces.BeginUpdate()
        For Each item As ListViewItem In lvSurfaces.Items
            item.Checked = value
        Next
        lvSurfaces.EndUpdate()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using dialog As New FolderBrowserDialog()
            dialog.Description = "Folder for the PNG files"
            ' A path that no longer exists is left out, so the browser opens at its default
            ' location.
            If Directory.Exists(txtFolder.Text) Then
                dialog.SelectedPath = txtFolder.Text
            End If
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                txtFolder.Text = dialog.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Called on both Back and Generate, so the ticks and folder survive a round trip through the
    ''' earlier step.
    ''' </summary>
    Private Sub StoreChoices()
        For Each item As ListViewItem In lvSurfaces.Items
            CType(item.Tag, SurfaceLayout).Selected = item.Checked
        Next
        _settings.DrawGrid = chkGrid.Checked
        _settings.OutputFolder = txtFolder.Text.Trim()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        StoreChoices()
        ' Setting DialogResult closes the modal form, and Retry tells the caller to go back.
        DialogResult = DialogResult.Retry
    End Sub

    Private Sub btnGenerate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGenerate.Click
        If lvSurfaces.CheckedItems.Count = 0 Then
            MessageBox.Show(Me, "Tick at least one surface.", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim folder As String = txtFolder.Text.Trim()
        If folder = "" Then
            MessageBox.Show(Me, "Choose a folder for the PNG files.", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' This succeeds silently when the folder already exists. Errors such as a bad path or
        ' denied access keep the dialog open.
        Try
            Directory.CreateDirectory(folder)
        Catch ex As Exception
            MessageBox.Show(Me, String.Format("Cannot use folder '{0}':{1}{2}", folder, Environment.NewLine, ex.Message), AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try

        ' Choices are stored only after validation, so a rejected Generate leaves the shared
        ' objects unchanged.
        StoreChoices()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmSurfaces_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The image list is detached first so the list view never holds a disposed list.
        lvSurfaces.SmallImageList = Nothing
        _swatches.Dispose()
    End Sub

End Class
