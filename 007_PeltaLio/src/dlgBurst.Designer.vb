<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgBurst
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgBurst))
        Me.rbTrgInternalAuto = New System.Windows.Forms.RadioButton()
        Me.rbTrgExtTTL = New System.Windows.Forms.RadioButton()
        Me.udOffsetTime = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.udSweepTime = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.txtAvg = New System.Windows.Forms.TextBox()
        Me.txtPk = New System.Windows.Forms.TextBox()
        Me.chkContinuous = New System.Windows.Forms.CheckBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.txtRes = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tmrMeas = New System.Windows.Forms.Timer(Me.components)
        Me.tmrShutDown = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkLoggingOn = New System.Windows.Forms.CheckBox()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPathAndFile = New System.Windows.Forms.TextBox()
        Me.openLogFile = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        CType(Me.udOffsetTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udSweepTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbTrgInternalAuto
        '
        Me.rbTrgInternalAuto.AutoSize = True
        Me.rbTrgInternalAuto.Checked = True
        Me.rbTrgInternalAuto.Location = New System.Drawing.Point(12, 22)
        Me.rbTrgInternalAuto.Name = "rbTrgInternalAuto"
        Me.rbTrgInternalAuto.Size = New System.Drawing.Size(114, 17)
        Me.rbTrgInternalAuto.TabIndex = 0
        Me.rbTrgInternalAuto.TabStop = True
        Me.rbTrgInternalAuto.Tag = "1"
        Me.rbTrgInternalAuto.Text = "Internal Auto Level"
        Me.rbTrgInternalAuto.UseVisualStyleBackColor = True
        '
        'rbTrgExtTTL
        '
        Me.rbTrgExtTTL.AutoSize = True
        Me.rbTrgExtTTL.Location = New System.Drawing.Point(12, 45)
        Me.rbTrgExtTTL.Name = "rbTrgExtTTL"
        Me.rbTrgExtTTL.Size = New System.Drawing.Size(86, 17)
        Me.rbTrgExtTTL.TabIndex = 1
        Me.rbTrgExtTTL.Tag = "0"
        Me.rbTrgExtTTL.Text = "External TTL"
        Me.rbTrgExtTTL.UseVisualStyleBackColor = True
        '
        'udOffsetTime
        '
        Me.udOffsetTime.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udOffsetTime.Location = New System.Drawing.Point(241, 19)
        Me.udOffsetTime.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.udOffsetTime.Name = "udOffsetTime"
        Me.udOffsetTime.Size = New System.Drawing.Size(87, 20)
        Me.udOffsetTime.TabIndex = 2
        Me.udOffsetTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.udOffsetTime, "Time between trigger and start of measurement in microseconds")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(174, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Offset Time"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(334, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "uSec"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(334, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "uSec"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(169, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Sweep Time"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'udSweepTime
        '
        Me.udSweepTime.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udSweepTime.Location = New System.Drawing.Point(241, 45)
        Me.udSweepTime.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.udSweepTime.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udSweepTime.Name = "udSweepTime"
        Me.udSweepTime.Size = New System.Drawing.Size(87, 20)
        Me.udSweepTime.TabIndex = 5
        Me.udSweepTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.udSweepTime, "Measurement time in microseconds")
        Me.udSweepTime.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(291, 21)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Copy"
        Me.ToolTip1.SetToolTip(Me.Button2, "Copy current measurment to clipboard")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtMin
        '
        Me.txtMin.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMin.Location = New System.Drawing.Point(100, 77)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.ReadOnly = True
        Me.txtMin.Size = New System.Drawing.Size(108, 26)
        Me.txtMin.TabIndex = 12
        Me.txtMin.Tag = "Error"
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMin, "Minimum value during sweep")
        '
        'txtAvg
        '
        Me.txtAvg.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvg.Location = New System.Drawing.Point(100, 48)
        Me.txtAvg.Name = "txtAvg"
        Me.txtAvg.ReadOnly = True
        Me.txtAvg.Size = New System.Drawing.Size(108, 26)
        Me.txtAvg.TabIndex = 11
        Me.txtAvg.Tag = "Error"
        Me.txtAvg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAvg, "Average value during sweep")
        '
        'txtPk
        '
        Me.txtPk.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPk.Location = New System.Drawing.Point(100, 19)
        Me.txtPk.Name = "txtPk"
        Me.txtPk.ReadOnly = True
        Me.txtPk.Size = New System.Drawing.Size(108, 26)
        Me.txtPk.TabIndex = 10
        Me.txtPk.Tag = "Error"
        Me.txtPk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPk, "Peak value during sweep")
        '
        'chkContinuous
        '
        Me.chkContinuous.AutoSize = True
        Me.chkContinuous.Location = New System.Drawing.Point(15, 58)
        Me.chkContinuous.Name = "chkContinuous"
        Me.chkContinuous.Size = New System.Drawing.Size(79, 17)
        Me.chkContinuous.TabIndex = 10
        Me.chkContinuous.Text = "Continuous"
        Me.ToolTip1.SetToolTip(Me.chkContinuous, "Measure continuously when start is clicked")
        Me.chkContinuous.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(15, 29)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(75, 23)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.btnStart, "Measure")
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'txtRes
        '
        Me.txtRes.Location = New System.Drawing.Point(241, 71)
        Me.txtRes.Name = "txtRes"
        Me.txtRes.ReadOnly = True
        Me.txtRes.Size = New System.Drawing.Size(74, 20)
        Me.txtRes.TabIndex = 11
        Me.txtRes.Text = "2.0"
        Me.txtRes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRes, "Current measurement time resolution in microseconds")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtRes)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.udOffsetTime)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.udSweepTime)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 108)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Setup"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(334, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "uSec"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(178, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Resolution"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbTrgInternalAuto)
        Me.GroupBox2.Controls.Add(Me.rbTrgExtTTL)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 77)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Trigger"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtMin)
        Me.GroupBox3.Controls.Add(Me.txtAvg)
        Me.GroupBox3.Controls.Add(Me.txtPk)
        Me.GroupBox3.Controls.Add(Me.chkContinuous)
        Me.GroupBox3.Controls.Add(Me.btnStart)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 126)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(377, 114)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Measure"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(214, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Min dBm"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(214, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Avg dBm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(214, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Peak dBm"
        '
        'tmrMeas
        '
        Me.tmrMeas.Interval = 200
        '
        'tmrShutDown
        '
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 246)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(377, 70)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Log to Window"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(148, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Tag = "Status:"
        Me.Label11.Text = "Status: "
        '
        'chkLoggingOn
        '
        Me.chkLoggingOn.AutoSize = True
        Me.chkLoggingOn.Location = New System.Drawing.Point(15, 53)
        Me.chkLoggingOn.Name = "chkLoggingOn"
        Me.chkLoggingOn.Size = New System.Drawing.Size(75, 17)
        Me.chkLoggingOn.TabIndex = 11
        Me.chkLoggingOn.Text = "Log to File"
        Me.chkLoggingOn.UseVisualStyleBackColor = True
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Location = New System.Drawing.Point(334, 23)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(24, 23)
        Me.btnSelectFile.TabIndex = 11
        Me.btnSelectFile.Text = "..."
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Path && File"
        '
        'txtPathAndFile
        '
        Me.txtPathAndFile.Location = New System.Drawing.Point(69, 25)
        Me.txtPathAndFile.Name = "txtPathAndFile"
        Me.txtPathAndFile.Size = New System.Drawing.Size(259, 20)
        Me.txtPathAndFile.TabIndex = 0
        '
        'openLogFile
        '
        Me.openLogFile.CheckFileExists = False
        Me.openLogFile.FileName = "Log.txt"
        Me.openLogFile.Filter = "txt files|*.txt|csv|*.csv"
        Me.openLogFile.Title = "Open Log File"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(13, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Open Burst Logger"
        Me.ToolTip1.SetToolTip(Me.Button1, "Opens a burst logger window")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtPathAndFile)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.btnSelectFile)
        Me.GroupBox5.Controls.Add(Me.chkLoggingOn)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 322)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(378, 92)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Log Directly to FIle"
        '
        'dlgBurst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 434)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgBurst"
        Me.Text = "Burst Measurement"
        CType(Me.udOffsetTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udSweepTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbTrgExtTTL As RadioButton
    Friend WithEvents rbTrgInternalAuto As RadioButton
    Friend WithEvents udOffsetTime As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents udSweepTime As NumericUpDown
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents txtMin As TextBox
    Friend WithEvents txtAvg As TextBox
    Friend WithEvents txtPk As TextBox
    Friend WithEvents chkContinuous As CheckBox
    Friend WithEvents btnStart As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tmrMeas As Timer
    Friend WithEvents tmrShutDown As Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents txtRes As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents chkLoggingOn As CheckBox
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents txtPathAndFile As TextBox
    Friend WithEvents openLogFile As OpenFileDialog
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox5 As GroupBox
End Class
