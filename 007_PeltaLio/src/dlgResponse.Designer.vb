<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgResponse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgResponse))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lstData = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnShowGraph = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsmiAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiComma = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.neLevel = New LBNumEntry()
        Me.neFreq = New LBNumEntry()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(139, 281)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lstData
        '
        Me.lstData.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstData.FormattingEnabled = True
        Me.lstData.IntegralHeight = False
        Me.lstData.Location = New System.Drawing.Point(12, 89)
        Me.lstData.Name = "lstData"
        Me.lstData.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstData.Size = New System.Drawing.Size(273, 180)
        Me.lstData.Sorted = True
        Me.lstData.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Frequency (GHz)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(156, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Offset (dB)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnShowGraph
        '
        Me.btnShowGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowGraph.Location = New System.Drawing.Point(39, 285)
        Me.btnShowGraph.Name = "btnShowGraph"
        Me.btnShowGraph.Size = New System.Drawing.Size(85, 22)
        Me.btnShowGraph.TabIndex = 4
        Me.btnShowGraph.Text = "Show Graph"
        Me.btnShowGraph.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAdd, Me.ToolStripSeparator1, Me.tsmiClear, Me.ToolStripSeparator2, Me.btnCopy, Me.ToolStripSeparator3, Me.btnPaste, Me.ToolStripSeparator4, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(12, 61)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(274, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsmiAdd
        '
        Me.tsmiAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiAdd.Image = CType(resources.GetObject("tsmiAdd.Image"), System.Drawing.Image)
        Me.tsmiAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiAdd.Name = "tsmiAdd"
        Me.tsmiAdd.Size = New System.Drawing.Size(23, 22)
        Me.tsmiAdd.Text = "Add"
        Me.tsmiAdd.ToolTipText = "Ctl +, Add current data to list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsmiClear
        '
        Me.tsmiClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiClear.Image = CType(resources.GetObject("tsmiClear.Image"), System.Drawing.Image)
        Me.tsmiClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiClear.Name = "tsmiClear"
        Me.tsmiClear.Size = New System.Drawing.Size(23, 22)
        Me.tsmiClear.Text = "Delete"
        Me.tsmiClear.ToolTipText = "Ctl -, Delete select items from list"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnCopy
        '
        Me.btnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCopy.Image = My.Resources.Resources.COPY
        Me.btnCopy.Image = My.Resources.Resources.COPY
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(23, 22)
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.ToolTipText = "Ctl C, Copy data from list to clipboard using delimiter"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnPaste
        '
        Me.btnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPaste.Image = My.Resources.Resources.PASTE
        Me.btnPaste.Image = My.Resources.Resources.PASTE
        Me.btnPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(23, 22)
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.ToolTipText = "Ctl V, Paste data from clipboard to list using  delimiter"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiComma, Me.tsmiTab})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripDropDownButton1.Text = "Delimiter"
        Me.ToolStripDropDownButton1.ToolTipText = "Set the delimiter for copy and paste"
        '
        'tsmiComma
        '
        Me.tsmiComma.Name = "tsmiComma"
        Me.tsmiComma.Size = New System.Drawing.Size(152, 22)
        Me.tsmiComma.Tag = ","
        Me.tsmiComma.Text = "Comma"
        '
        'tsmiTab
        '
        Me.tsmiTab.Checked = True
        Me.tsmiTab.CheckOnClick = True
        Me.tsmiTab.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiTab.Name = "tsmiTab"
        Me.tsmiTab.Size = New System.Drawing.Size(152, 22)
        Me.tsmiTab.Tag = vbTab
        Me.tsmiTab.Text = "Tab"
        '
        'neLevel
        '
        Me.neLevel.DecimalValue = 1.0R
        Me.neLevel.Location = New System.Drawing.Point(159, 31)
        Me.neLevel.LowerLimit = -200.0R
        Me.neLevel.MaximumResolution = CType(3, Long)
        Me.neLevel.MininumResolution = CType(3, Long)
        Me.neLevel.Name = "neLevel"
        Me.neLevel.NumType = LBNumEntry.NUM_TYPE.FLOAT_TYPE
        Me.neLevel.Size = New System.Drawing.Size(94, 22)
        Me.neLevel.TabIndex = 1
        Me.neLevel.UpperLimit = 200.0R
        '
        'neFreq
        '
        Me.neFreq.DecimalValue = 1.0R
        Me.neFreq.Location = New System.Drawing.Point(12, 31)
        Me.neFreq.LowerLimit = 0.001R
        Me.neFreq.MaximumResolution = CType(3, Long)
        Me.neFreq.MininumResolution = CType(3, Long)
        Me.neFreq.Name = "neFreq"
        Me.neFreq.NumType = LBNumEntry.NUM_TYPE.FLOAT_TYPE
        Me.neFreq.Size = New System.Drawing.Size(102, 22)
        Me.neFreq.TabIndex = 0
        Me.neFreq.UpperLimit = 26.5R
        '
        'dlgResponse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(304, 322)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.neLevel)
        Me.Controls.Add(Me.neFreq)
        Me.Controls.Add(Me.btnShowGraph)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstData)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgResponse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Frequency Response Offset"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lstData As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnShowGraph As System.Windows.Forms.Button
    Friend WithEvents neFreq As LBNumEntry
    Friend WithEvents neLevel As LBNumEntry
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiComma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
