<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUndo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUndo))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnBack = New System.Windows.Forms.ToolStripButton
        Me.btnForward = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnBackMainForm = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tssLblMemo = New System.Windows.Forms.ToolStripStatusLabel
        Me.tssLblCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.grpUndo = New System.Windows.Forms.GroupBox
        Me.rbtUndoCurrent = New System.Windows.Forms.RadioButton
        Me.rbtUndoAll = New System.Windows.Forms.RadioButton
        Me.btnDelete = New System.Windows.Forms.Button
        Me.grpDelete = New System.Windows.Forms.GroupBox
        Me.rbtDeleteCurrent = New System.Windows.Forms.RadioButton
        Me.rbtDeleteAll = New System.Windows.Forms.RadioButton
        Me.lstUndoData = New Rename.ListView_EX2
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.grpUndo.SuspendLayout()
        Me.grpDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBack, Me.btnForward, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(804, 31)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnBack
        '
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(144, 28)
        Me.btnBack.Text = "前の実行結果を表示"
        Me.btnBack.ToolTipText = "一つ前の実行結果を表示"
        '
        'btnForward
        '
        Me.btnForward.Image = CType(resources.GetObject("btnForward.Image"), System.Drawing.Image)
        Me.btnForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Size = New System.Drawing.Size(144, 28)
        Me.btnForward.Text = "次の実行結果を表示"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'btnBackMainForm
        '
        Me.btnBackMainForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackMainForm.AutoEllipsis = True
        Me.btnBackMainForm.CausesValidation = False
        Me.btnBackMainForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBackMainForm.Location = New System.Drawing.Point(698, 279)
        Me.btnBackMainForm.Name = "btnBackMainForm"
        Me.btnBackMainForm.Size = New System.Drawing.Size(94, 25)
        Me.btnBackMainForm.TabIndex = 0
        Me.btnBackMainForm.Text = "メイン画面に戻る"
        Me.btnBackMainForm.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.AutoEllipsis = True
        Me.btnUndo.Location = New System.Drawing.Point(598, 279)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(94, 25)
        Me.btnUndo.TabIndex = 2
        Me.btnUndo.Text = "元に戻す"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLblMemo, Me.tssLblCount})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 313)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(804, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLblMemo
        '
        Me.tssLblMemo.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssLblMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssLblMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssLblMemo.Name = "tssLblMemo"
        Me.tssLblMemo.Size = New System.Drawing.Size(394, 17)
        Me.tssLblMemo.Spring = True
        Me.tssLblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tssLblCount
        '
        Me.tssLblCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tssLblCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssLblCount.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssLblCount.Name = "tssLblCount"
        Me.tssLblCount.Size = New System.Drawing.Size(394, 17)
        Me.tssLblCount.Spring = True
        Me.tssLblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpUndo
        '
        Me.grpUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpUndo.Controls.Add(Me.rbtUndoCurrent)
        Me.grpUndo.Controls.Add(Me.rbtUndoAll)
        Me.grpUndo.Location = New System.Drawing.Point(12, 264)
        Me.grpUndo.Name = "grpUndo"
        Me.grpUndo.Size = New System.Drawing.Size(215, 40)
        Me.grpUndo.TabIndex = 6
        Me.grpUndo.TabStop = False
        Me.grpUndo.Text = "元に戻す設定"
        '
        'rbtUndoCurrent
        '
        Me.rbtUndoCurrent.AutoEllipsis = True
        Me.rbtUndoCurrent.Checked = True
        Me.rbtUndoCurrent.Location = New System.Drawing.Point(90, 18)
        Me.rbtUndoCurrent.Name = "rbtUndoCurrent"
        Me.rbtUndoCurrent.Size = New System.Drawing.Size(119, 16)
        Me.rbtUndoCurrent.TabIndex = 2
        Me.rbtUndoCurrent.TabStop = True
        Me.rbtUndoCurrent.Text = "現在のデータ"
        Me.rbtUndoCurrent.UseVisualStyleBackColor = True
        '
        'rbtUndoAll
        '
        Me.rbtUndoAll.AutoEllipsis = True
        Me.rbtUndoAll.Location = New System.Drawing.Point(6, 18)
        Me.rbtUndoAll.Name = "rbtUndoAll"
        Me.rbtUndoAll.Size = New System.Drawing.Size(83, 16)
        Me.rbtUndoAll.TabIndex = 1
        Me.rbtUndoAll.Text = "全データ"
        Me.rbtUndoAll.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.AutoEllipsis = True
        Me.btnDelete.Location = New System.Drawing.Point(498, 279)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(94, 25)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'grpDelete
        '
        Me.grpDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpDelete.Controls.Add(Me.rbtDeleteCurrent)
        Me.grpDelete.Controls.Add(Me.rbtDeleteAll)
        Me.grpDelete.Location = New System.Drawing.Point(255, 264)
        Me.grpDelete.Name = "grpDelete"
        Me.grpDelete.Size = New System.Drawing.Size(215, 40)
        Me.grpDelete.TabIndex = 7
        Me.grpDelete.TabStop = False
        Me.grpDelete.Text = "削除設定"
        '
        'rbtDeleteCurrent
        '
        Me.rbtDeleteCurrent.AutoEllipsis = True
        Me.rbtDeleteCurrent.Checked = True
        Me.rbtDeleteCurrent.Location = New System.Drawing.Point(90, 18)
        Me.rbtDeleteCurrent.Name = "rbtDeleteCurrent"
        Me.rbtDeleteCurrent.Size = New System.Drawing.Size(119, 16)
        Me.rbtDeleteCurrent.TabIndex = 2
        Me.rbtDeleteCurrent.TabStop = True
        Me.rbtDeleteCurrent.Text = "現在のデータ"
        Me.rbtDeleteCurrent.UseVisualStyleBackColor = True
        '
        'rbtDeleteAll
        '
        Me.rbtDeleteAll.AutoEllipsis = True
        Me.rbtDeleteAll.Location = New System.Drawing.Point(6, 18)
        Me.rbtDeleteAll.Name = "rbtDeleteAll"
        Me.rbtDeleteAll.Size = New System.Drawing.Size(83, 16)
        Me.rbtDeleteAll.TabIndex = 1
        Me.rbtDeleteAll.Text = "全データ"
        Me.rbtDeleteAll.UseVisualStyleBackColor = True
        '
        'lstUndoData
        '
        Me.lstUndoData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUndoData.columnComparermodes = Nothing
        Me.lstUndoData.Font = New System.Drawing.Font("MS UI Gothic", 9.4!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstUndoData.FullRowSelect = True
        Me.lstUndoData.Location = New System.Drawing.Point(12, 34)
        Me.lstUndoData.Name = "lstUndoData"
        Me.lstUndoData.Size = New System.Drawing.Size(780, 228)
        Me.lstUndoData.TabIndex = 3
        Me.lstUndoData.UseCompatibleStateImageBehavior = False
        '
        'frmUndo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 335)
        Me.Controls.Add(Me.grpDelete)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.grpUndo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lstUndoData)
        Me.Controls.Add(Me.btnBackMainForm)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(812, 205)
        Me.Name = "frmUndo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "実行を元に戻す"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpUndo.ResumeLayout(False)
        Me.grpDelete.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnBackMainForm As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents lstUndoData As Rename.ListView_EX2
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLblCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssLblMemo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpUndo As System.Windows.Forms.GroupBox
    Friend WithEvents rbtUndoCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rbtUndoAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grpDelete As System.Windows.Forms.GroupBox
    Friend WithEvents rbtDeleteCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDeleteAll As System.Windows.Forms.RadioButton
End Class
