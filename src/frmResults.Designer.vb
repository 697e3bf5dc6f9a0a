<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmResults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tabOutputs = New System.Windows.Forms.TabControl()
        Me.chkActualSize = New System.Windows.Forms.CheckBox()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.btnOpenFolder = New System.Windows.Forms.Button()
        Me.btnAdjust = New System.Windows.Forms.Button()
        Me.btnOpenAnother = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tabOutputs
        '
        Me.tabOutputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabOutputs.Location = New System.Drawing.Point(12, 12)
        Me.tabOutputs.Name = "tabOutputs"
        Me.tabOutputs.SelectedIndex = 0
        Me.tabOutputs.Size = New System.Drawing.Size(876, 470)
        Me.tabOutputs.TabIndex = 0
        '
        'chkActualSize
        '
        Me.chkActualSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActualSize.AutoSize = True
        Me.chkActualSize.Location = New System.Drawing.Point(12, 489)
        Me.chkActualSize.Name = "chkActualSize"
        Me.chkActualSize.Size = New System.Drawing.Size(125, 19)
        Me.chkActualSize.TabIndex = 1
        Me.chkActualSize.Text = "Actual size (100 %)"
        Me.chkActualSize.UseVisualStyleBackColor = True
        '
        'lblHint
        '
        Me.lblHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHint.AutoSize = True
        Me.lblHint.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblHint.Location = New System.Drawing.Point(160, 490)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(236, 15)
        Me.lblHint.TabIndex = 2
        Me.lblHint.Text = "Double-click an image to open the PNG file."
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.Font = New System.Drawing.Font("Consolas", 9.0!)
        Me.txtLog.Location = New System.Drawing.Point(12, 514)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(876, 82)
        Me.txtLog.TabIndex = 3
        Me.txtLog.WordWrap = False
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFolder.Location = New System.Drawing.Point(12, 604)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(110, 27)
        Me.btnOpenFolder.TabIndex = 4
        Me.btnOpenFolder.Text = "Open folder"
        Me.btnOpenFolder.UseVisualStyleBackColor = True
        '
        'btnAdjust
        '
        Me.btnAdjust.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjust.Location = New System.Drawing.Point(508, 604)
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(140, 27)
        Me.btnAdjust.TabIndex = 5
        Me.btnAdjust.Text = "< Adjust && redraw"
        Me.btnAdjust.UseVisualStyleBackColor = True
        '
        'btnOpenAnother
        '
        Me.btnOpenAnother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenAnother.Location = New System.Drawing.Point(654, 604)
        Me.btnOpenAnother.Name = "btnOpenAnother"
        Me.btnOpenAnother.Size = New System.Drawing.Size(140, 27)
        Me.btnOpenAnother.TabIndex = 6
        Me.btnOpenAnother.Text = "Open another .dlt..."
        Me.btnOpenAnother.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(800, 604)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 27)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(900, 640)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOpenAnother)
        Me.Controls.Add(Me.btnAdjust)
        Me.Controls.Add(Me.btnOpenFolder)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.chkActualSize)
        Me.Controls.Add(Me.tabOutputs)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MinimumSize = New System.Drawing.Size(700, 480)
        Me.Name = "frmResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Layout drawings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabOutputs As System.Windows.Forms.TabControl
    Friend WithEvents chkActualSize As System.Windows.Forms.CheckBox
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenFolder As System.Windows.Forms.Button
    Friend WithEvents btnAdjust As System.Windows.Forms.Button
    Friend WithEvents btnOpenAnother As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
