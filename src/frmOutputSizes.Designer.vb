<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutputSizes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.dgvOutputs = New System.Windows.Forms.DataGridView()
        Me.colOutput = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSurfaces = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExtent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblPresets = New System.Windows.Forms.Label()
        Me.btnPresetExtent = New System.Windows.Forms.Button()
        Me.btnPreset720 = New System.Windows.Forms.Button()
        Me.btnPreset1080 = New System.Windows.Forms.Button()
        Me.btnPreset2160 = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgvOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIntro
        '
        Me.lblIntro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntro.Location = New System.Drawing.Point(12, 10)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(616, 40)
        Me.lblIntro.TabIndex = 0
        Me.lblIntro.Text = "Enter the pixel size of each RenderToOutput."
        '
        'dgvOutputs
        '
        Me.dgvOutputs.AllowUserToAddRows = False
        Me.dgvOutputs.AllowUserToDeleteRows = False
        Me.dgvOutputs.AllowUserToResizeRows = False
        Me.dgvOutputs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOutputs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvOutputs.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvOutputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOutputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOutput, Me.colSurfaces, Me.colExtent, Me.colWidth, Me.colHeight})
        Me.dgvOutputs.Location = New System.Drawing.Point(12, 56)
        Me.dgvOutputs.Name = "dgvOutputs"
        Me.dgvOutputs.RowHeadersVisible = False
        Me.dgvOutputs.Size = New System.Drawing.Size(616, 236)
        Me.dgvOutputs.TabIndex = 1
        '
        'colOutput
        '
        Me.colOutput.FillWeight = 140.0!
        Me.colOutput.HeaderText = "RenderToOutput"
        Me.colOutput.Name = "colOutput"
        Me.colOutput.ReadOnly = True
        '
        'colSurfaces
        '
        Me.colSurfaces.FillWeight = 70.0!
        Me.colSurfaces.HeaderText = "Surfaces"
        Me.colSurfaces.Name = "colSurfaces"
        Me.colSurfaces.ReadOnly = True
        '
        'colExtent
        '
        Me.colExtent.HeaderText = "DST extent"
        Me.colExtent.Name = "colExtent"
        Me.colExtent.ReadOnly = True
        '
        'colWidth
        '
        Me.colWidth.FillWeight = 90.0!
        Me.colWidth.HeaderText = "Width (px)"
        Me.colWidth.Name = "colWidth"
        '
        'colHeight
        '
        Me.colHeight.FillWeight = 90.0!
        Me.colHeight.HeaderText = "Height (px)"
        Me.colHeight.Name = "colHeight"
        '
        'lblPresets
        '
        Me.lblPresets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPresets.AutoSize = True
        Me.lblPresets.Location = New System.Drawing.Point(12, 306)
        Me.lblPresets.Name = "lblPresets"
        Me.lblPresets.Size = New System.Drawing.Size(119, 15)
        Me.lblPresets.TabIndex = 2
        Me.lblPresets.Text = "Set selected rows to:"
        '
        'btnPresetExtent
        '
        Me.btnPresetExtent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPresetExtent.Location = New System.Drawing.Point(140, 300)
        Me.btnPresetExtent.Name = "btnPresetExtent"
        Me.btnPresetExtent.Size = New System.Drawing.Size(90, 27)
        Me.btnPresetExtent.TabIndex = 3
        Me.btnPresetExtent.Text = "DST extent"
        Me.btnPresetExtent.UseVisualStyleBackColor = True
        '
        'btnPreset720
        '
        Me.btnPreset720.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreset720.Location = New System.Drawing.Point(234, 300)
        Me.btnPreset720.Name = "btnPreset720"
        Me.btnPreset720.Size = New System.Drawing.Size(90, 27)
        Me.btnPreset720.TabIndex = 4
        Me.btnPreset720.Text = "1280 x 720"
        Me.btnPreset720.UseVisualStyleBackColor = True
        '
        'btnPreset1080
        '
        Me.btnPreset1080.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreset1080.Location = New System.Drawing.Point(328, 300)
        Me.btnPreset1080.Name = "btnPreset1080"
        Me.btnPreset1080.Size = New System.Drawing.Size(90, 27)
        Me.btnPreset1080.TabIndex = 5
        Me.btnPreset1080.Text = "1920 x 1080"
        Me.btnPreset1080.UseVisualStyleBackColor = True
        '
        'btnPreset2160
        '
        Me.btnPreset2160.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreset2160.Location = New System.Drawing.Point(422, 300)
        Me.btnPreset2160.Name = "btnPreset2160"
        Me.btnPreset2160.Size = New System.Drawing.Size(90, 27)
        Me.btnPreset2160.TabIndex = 6
        Me.btnPreset2160.Text = "3840 x 2160"
        Me.btnPreset2160.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(446, 341)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(88, 27)
        Me.btnNext.TabIndex = 7
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(540, 341)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOutputSizes
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(640, 380)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPreset2160)
        Me.Controls.Add(Me.btnPreset1080)
        Me.Controls.Add(Me.btnPreset720)
        Me.Controls.Add(Me.btnPresetExtent)
        Me.Controls.Add(Me.lblPresets)
        Me.Controls.Add(Me.dgvOutputs)
        Me.Controls.Add(Me.lblIntro)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "frmOutputSizes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Output sizes"
        CType(Me.dgvOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblIntro As Label
    Friend WithEvents dgvOutputs As DataGridView
    Friend WithEvents colOutput As DataGridViewTextBoxColumn
    Friend WithEvents colSurfaces As DataGridViewTextBoxColumn
    Friend WithEvents colExtent As DataGridViewTextBoxColumn
    Friend WithEvents colWidth As DataGridViewTextBoxColumn
    Friend WithEvents colHeight As DataGridViewTextBoxColumn
    Friend WithEvents lblPresets As Label
    Friend WithEvents btnPresetExtent As Button
    Friend WithEvents btnPreset720 As Button
    Friend WithEvents btnPreset1080 As Button
    Friend WithEvents btnPreset2160 As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents btnCancel As Button
End Class
