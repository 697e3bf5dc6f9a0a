Imports System.Globalization

''' <summary>
''' Dialog that asks for the pixel size of each RenderToOutput, with the DST
''' extents of the rows' surfaces as a starting point. On "Next >" the entered
''' sizes are copied back into <see cref="OutputInfo.PixelSize"/>.
''' </summary>
Public Class frmOutputSizes

    'Upper bound for a typed pixel dimension.
    Private Const MaxPixels As Integer = 16384

    Private ReadOnly _outputs As IList(Of OutputInfo)

    Public Sub New(ByVal dltPath As String, ByVal outputs As IList(Of OutputInfo))
        InitializeComponent()

        _outputs = outputs

        Me.Text = String.Format("{0} - Output sizes", AppTitle)
        lblIntro.Text = String.Format("{0}: {1} RenderToOutput name(s) found.",
                                      IO.Path.GetFileName(dltPath), outputs.Count) & Environment.NewLine &
                        "Enter the pixel size of each output. Values start at the extent of its DST rectangles."

        For Each col In New DataGridViewTextBoxColumn() {colOutput, colSurfaces, colExtent}
            col.DefaultCellStyle.BackColor = SystemColors.Control
            col.DefaultCellStyle.SelectionBackColor = SystemColors.ControlDark
        Next
    End Sub

    Private Sub frmOutputSizes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dgvOutputs.Rows.Clear()
        For Each info In _outputs
            Dim idx = dgvOutputs.Rows.Add(info.Name, info.Surfaces.Count, Formatting.FormatSize(info.Extent),
                                          info.PixelSize.Width, info.PixelSize.Height)
            ' The presets and "Next >" read each row's OutputInfo back from its Tag.
            dgvOutputs.Rows(idx).Tag = info
        Next

        ' The check keeps an empty output list from failing here.
        If dgvOutputs.Rows.Count > 0 Then dgvOutputs.CurrentCell = dgvOutputs.Rows(0).Cells(colWidth.Index)
    End Sub

    Private Sub btnPresetExtent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPresetExtent.Click
        ApplyToSelectedRows(Function(info As OutputInfo) info.Extent)
    End Sub

    Private Sub btnPreset720_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreset720.Click
        ApplyToSelectedRows(Function(info As OutputInfo) New Size(1280, 720))
    End Sub

    Private Sub btnPreset1080_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreset1080.Click
        ApplyToSelectedRows(Function(info As OutputInfo) New Size(1920, 1080))
    End Sub

    Private Sub btnPreset2160_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreset2160.Click
        ApplyToSelectedRows(Function(info As OutputInfo) New Size(3840, 2160))
    End Sub

    ''' <summary>
    ''' Fills the width/height cells of every selected row (or of the current
    ''' cell's row) with the size computed from its output.
    ''' </summary>
    Private Sub ApplyToSelectedRows(ByVal sizeFor As Func(Of OutputInfo, Size))
        dgvOutputs.EndEdit()

        ' A set, so a row with several selected cells is filled once.
        Dim rows As New SortedSet(Of Integer)
        For Each cell As DataGridViewCell In dgvOutputs.SelectedCells
            rows.Add(cell.RowIndex)
        Next
        If rows.Count = 0 AndAlso dgvOutputs.CurrentCell IsNot Nothing Then rows.Add(dgvOutputs.CurrentCell.RowIndex)

        For Each rowIndex As Integer In rows
            Dim row = dgvOutputs.Rows(rowIndex)
            Dim s = sizeFor(DirectCast(row.Tag, OutputInfo))
            ' A zero or negative size is skipped, so a row whose extent is empty keeps its current
            ' values.
            If s.Width > 0 AndAlso s.Height > 0 Then
                row.Cells(colWidth.Index).Value = s.Width
                row.Cells(colHeight.Index).Value = s.Height
            End If
        Next
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        ' If the open cell edit cannot be committed, nothing is read or stored.
        If Not dgvOutputs.EndEdit() Then Return

        'Read and validate every row first, only then touch the model.
        Dim sizes As New List(Of Size)
        For Each row As DataGridViewRow In dgvOutputs.Rows
            Dim w As Integer, h As Integer
            ' The first invalid cell stops the whole save, so no PixelSize changes unless every
            ' row parses.
            If Not TryReadPixels(row, colWidth, w) OrElse Not TryReadPixels(row, colHeight, h) Then Return
            sizes.Add(New Size(w, h))
        Next

        ' Row i pairs with sizes(i) because both loops walk the rows in the same order. No row can
        ' be added in between, since AllowUserToAddRows is False.
        For i = 0 To dgvOutputs.Rows.Count - 1
            DirectCast(dgvOutputs.Rows(i).Tag, OutputInfo).PixelSize = sizes(i)
        Next
        ' Setting DialogResult closes the modal dialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Parses a width/height cell as a whole number in 1..MaxPixels. Reports a
    ''' MessageBox and focuses the offending cell otherwise.
    ''' </summary>
    Private Function TryReadPixels(ByVal row As DataGridViewRow, ByVal col As DataGridViewColumn, ByRef value As Integer) As Boolean
        Dim cell = row.Cells(col.Index)
        ' Preset cells hold Integers and typed cells hold Strings. Both become text here, and an
        ' empty cell gives "".
        Dim text = Convert.ToString(cell.Value, CultureInfo.InvariantCulture)
        ' Whole numbers only: "1,280", "1e3", "0" and anything above MaxPixels are rejected. The
        ' invariant culture keeps this the same on every machine.
        If Integer.TryParse(text?.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, value) AndAlso
           value >= 1 AndAlso value <= MaxPixels Then Return True

        dgvOutputs.CurrentCell = cell
        MessageBox.Show(Me, String.Format("{0} of '{1}' must be a whole number from 1 to {2}.",
                                          col.HeaderText, row.Cells(colOutput.Index).Value, MaxPixels),
                        AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function
End Class
