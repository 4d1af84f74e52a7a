<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWLogger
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCWLogger))
        Me.lv = New System.Windows.Forms.ListView()
        Me.colIdx = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSensor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFrequency = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMeasureValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.toolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrBuff = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuIdx = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSensor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFreqGHz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAvg_dBm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslSensor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPauseResumeSupport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lv
        '
        Me.lv.AllowColumnReorder = True
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIdx, Me.colSensor, Me.colFrequency, Me.colMeasureValue, Me.colDate, Me.colTime})
        Me.lv.FullRowSelect = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(12, 28)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(459, 312)
        Me.lv.TabIndex = 1
        Me.toolTips.SetToolTip(Me.lv, "Copy (ctrl-C), save (ctrl-S), select all (ctrl-A), delete (Del) commands are acti" & _
        "ve")
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'colIdx
        '
        Me.colIdx.Tag = "60"
        Me.colIdx.Text = "Idx"
        '
        'colSensor
        '
        Me.colSensor.Tag = "60"
        Me.colSensor.Text = "Sensor"
        '
        'colFrequency
        '
        Me.colFrequency.Tag = "70"
        Me.colFrequency.Text = "Freq (GHz)"
        Me.colFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFrequency.Width = 70
        '
        'colMeasureValue
        '
        Me.colMeasureValue.Tag = "70"
        Me.colMeasureValue.Text = "Avg (dBm)"
        Me.colMeasureValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMeasureValue.Width = 70
        '
        'colDate
        '
        Me.colDate.Tag = "81"
        Me.colDate.Text = "Date"
        Me.colDate.Width = 81
        '
        'colTime
        '
        Me.colTime.Tag = "91"
        Me.colTime.Text = "Time"
        Me.colTime.Width = 91
        '
        'cmdPause
        '
        Me.cmdPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPause.Location = New System.Drawing.Point(407, 348)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(64, 23)
        Me.cmdPause.TabIndex = 2
        Me.cmdPause.TabStop = False
        Me.cmdPause.Tag = ""
        Me.cmdPause.Text = "&Pause"
        Me.toolTips.SetToolTip(Me.cmdPause, "Clicking this temporarily disables logging")
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'tmrBuff
        '
        Me.tmrBuff.Enabled = True
        Me.tmrBuff.Interval = 500
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.toolStripSeparator, Me.DeleteToolStripButton, Me.CopyToolStripButton, Me.toolStripSeparator1, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(483, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolStripButton.Image = CType(resources.GetObject("DeleteToolStripButton.Image"), System.Drawing.Image)
        Me.DeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        Me.DeleteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteToolStripButton.Text = "Delete"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIdx, Me.mnuSensor, Me.mnuFreqGHz, Me.mnuAvg_dBm, Me.mnuDate, Me.mnuTime})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripDropDownButton1.Text = "Data Columns"
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripDropDownButton1.ToolTipText = "Data Columns"
        '
        'mnuIdx
        '
        Me.mnuIdx.Checked = True
        Me.mnuIdx.CheckOnClick = True
        Me.mnuIdx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuIdx.Name = "mnuIdx"
        Me.mnuIdx.Size = New System.Drawing.Size(131, 22)
        Me.mnuIdx.Tag = "0"
        Me.mnuIdx.Text = "Idx"
        '
        'mnuSensor
        '
        Me.mnuSensor.Checked = True
        Me.mnuSensor.CheckOnClick = True
        Me.mnuSensor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuSensor.Name = "mnuSensor"
        Me.mnuSensor.Size = New System.Drawing.Size(131, 22)
        Me.mnuSensor.Tag = "1"
        Me.mnuSensor.Text = "Sensor"
        '
        'mnuFreqGHz
        '
        Me.mnuFreqGHz.Checked = True
        Me.mnuFreqGHz.CheckOnClick = True
        Me.mnuFreqGHz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuFreqGHz.Name = "mnuFreqGHz"
        Me.mnuFreqGHz.Size = New System.Drawing.Size(131, 22)
        Me.mnuFreqGHz.Tag = "2"
        Me.mnuFreqGHz.Text = "Freq (GHz)"
        '
        'mnuAvg_dBm
        '
        Me.mnuAvg_dBm.Checked = True
        Me.mnuAvg_dBm.CheckOnClick = True
        Me.mnuAvg_dBm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAvg_dBm.Name = "mnuAvg_dBm"
        Me.mnuAvg_dBm.Size = New System.Drawing.Size(131, 22)
        Me.mnuAvg_dBm.Tag = "3"
        Me.mnuAvg_dBm.Text = "Avg (dBm)"
        '
        'mnuDate
        '
        Me.mnuDate.Checked = True
        Me.mnuDate.CheckOnClick = True
        Me.mnuDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDate.Name = "mnuDate"
        Me.mnuDate.Size = New System.Drawing.Size(131, 22)
        Me.mnuDate.Tag = "4"
        Me.mnuDate.Text = "Date"
        Me.mnuDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuDate.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'mnuTime
        '
        Me.mnuTime.Checked = True
        Me.mnuTime.CheckOnClick = True
        Me.mnuTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTime.Name = "mnuTime"
        Me.mnuTime.Size = New System.Drawing.Size(131, 22)
        Me.mnuTime.Tag = "5"
        Me.mnuTime.Text = "Time"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslSensor, Me.lblPauseResumeSupport})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 375)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(483, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 32
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslSensor
        '
        Me.tsslSensor.Name = "tsslSensor"
        Me.tsslSensor.Size = New System.Drawing.Size(283, 17)
        Me.tsslSensor.Spring = True
        Me.tsslSensor.Text = "Sensor: -"
        Me.tsslSensor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauseResumeSupport
        '
        Me.lblPauseResumeSupport.Name = "lblPauseResumeSupport"
        Me.lblPauseResumeSupport.Size = New System.Drawing.Size(185, 17)
        Me.lblPauseResumeSupport.Text = "Logging ON. Click ""Pause"" to halt"
        Me.lblPauseResumeSupport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPauseResumeSupport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'frmCWLogger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 397)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cmdPause)
        Me.Controls.Add(Me.lv)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCWLogger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Log"
        Me.Text = "CW "
        Me.toolTips.SetToolTip(Me, "Copy (ctrl-C), save (ctrl-S), select all (ctrl-A), delete (Del) commands function" & _
        " while paused")
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents colIdx As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSensor As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMeasureValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents toolTips As System.Windows.Forms.ToolTip
    Friend WithEvents tmrBuff As System.Windows.Forms.Timer
    Friend WithEvents colFrequency As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuIdx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSensor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFreqGHz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAvg_dBm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslSensor As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPauseResumeSupport As System.Windows.Forms.ToolStripStatusLabel
End Class
