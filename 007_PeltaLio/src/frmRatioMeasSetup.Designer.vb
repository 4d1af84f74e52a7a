<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRatioMeasSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRatioMeasSetup))
        Me.tabMeasurements = New System.Windows.Forms.TabControl()
        Me.tabReflection = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdIDReflectedSensor = New System.Windows.Forms.Button()
        Me.cmdIDReferenceSensor = New System.Windows.Forms.Button()
        Me.lblReflectionMeasurement = New System.Windows.Forms.Label()
        Me.cboReflectionMeasurementSensor = New System.Windows.Forms.ComboBox()
        Me.lblReversSensor = New System.Windows.Forms.Label()
        Me.lblForwardSensor = New System.Windows.Forms.Label()
        Me.cboReflectionReferenceSensor = New System.Windows.Forms.ComboBox()
        Me.tabThrough = New System.Windows.Forms.TabPage()
        Me.cmdIDOutputSensor = New System.Windows.Forms.Button()
        Me.cmdIDInputSensor = New System.Windows.Forms.Button()
        Me.cboThroughMeasurement = New System.Windows.Forms.ComboBox()
        Me.lblOutputMeasurement = New System.Windows.Forms.Label()
        Me.cboThroughMeasurementSensor = New System.Windows.Forms.ComboBox()
        Me.lblOutputSensor = New System.Windows.Forms.Label()
        Me.lblInputSensor = New System.Windows.Forms.Label()
        Me.cboThroughReferenceSensor = New System.Windows.Forms.ComboBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabMeasurements.SuspendLayout()
        Me.tabReflection.SuspendLayout()
        Me.tabThrough.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMeasurements
        '
        Me.tabMeasurements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMeasurements.Controls.Add(Me.tabReflection)
        Me.tabMeasurements.Controls.Add(Me.tabThrough)
        Me.tabMeasurements.Location = New System.Drawing.Point(12, 12)
        Me.tabMeasurements.Name = "tabMeasurements"
        Me.tabMeasurements.SelectedIndex = 0
        Me.tabMeasurements.Size = New System.Drawing.Size(370, 129)
        Me.tabMeasurements.TabIndex = 0
        '
        'tabReflection
        '
        Me.tabReflection.Controls.Add(Me.Label1)
        Me.tabReflection.Controls.Add(Me.cmdIDReflectedSensor)
        Me.tabReflection.Controls.Add(Me.cmdIDReferenceSensor)
        Me.tabReflection.Controls.Add(Me.lblReflectionMeasurement)
        Me.tabReflection.Controls.Add(Me.cboReflectionMeasurementSensor)
        Me.tabReflection.Controls.Add(Me.lblReversSensor)
        Me.tabReflection.Controls.Add(Me.lblForwardSensor)
        Me.tabReflection.Controls.Add(Me.cboReflectionReferenceSensor)
        Me.tabReflection.Location = New System.Drawing.Point(4, 22)
        Me.tabReflection.Name = "tabReflection"
        Me.tabReflection.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReflection.Size = New System.Drawing.Size(362, 103)
        Me.tabReflection.TabIndex = 0
        Me.tabReflection.Text = "Reflection Measurements"
        Me.tabReflection.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(112, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "VSWR, Return Loss, ρ (Rho)"
        '
        'cmdIDReflectedSensor
        '
        Me.cmdIDReflectedSensor.Location = New System.Drawing.Point(302, 39)
        Me.cmdIDReflectedSensor.Name = "cmdIDReflectedSensor"
        Me.cmdIDReflectedSensor.Size = New System.Drawing.Size(46, 21)
        Me.cmdIDReflectedSensor.TabIndex = 5
        Me.cmdIDReflectedSensor.Text = "ID"
        Me.cmdIDReflectedSensor.UseVisualStyleBackColor = True
        '
        'cmdIDReferenceSensor
        '
        Me.cmdIDReferenceSensor.Location = New System.Drawing.Point(302, 12)
        Me.cmdIDReferenceSensor.Name = "cmdIDReferenceSensor"
        Me.cmdIDReferenceSensor.Size = New System.Drawing.Size(46, 21)
        Me.cmdIDReferenceSensor.TabIndex = 2
        Me.cmdIDReferenceSensor.Text = "ID"
        Me.cmdIDReferenceSensor.UseVisualStyleBackColor = True
        '
        'lblReflectionMeasurement
        '
        Me.lblReflectionMeasurement.Location = New System.Drawing.Point(6, 69)
        Me.lblReflectionMeasurement.Name = "lblReflectionMeasurement"
        Me.lblReflectionMeasurement.Size = New System.Drawing.Size(104, 13)
        Me.lblReflectionMeasurement.TabIndex = 6
        Me.lblReflectionMeasurement.Text = "Measurements:"
        Me.lblReflectionMeasurement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReflectionMeasurement, "A measurement must be selected")
        '
        'cboReflectionMeasurementSensor
        '
        Me.cboReflectionMeasurementSensor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReflectionMeasurementSensor.FormattingEnabled = True
        Me.cboReflectionMeasurementSensor.Items.AddRange(New Object() {"Addr=44    SN=194944", "Addr=86    SN=198186", "Addr=44    SN=194944"})
        Me.cboReflectionMeasurementSensor.Location = New System.Drawing.Point(112, 39)
        Me.cboReflectionMeasurementSensor.Name = "cboReflectionMeasurementSensor"
        Me.cboReflectionMeasurementSensor.Size = New System.Drawing.Size(184, 21)
        Me.cboReflectionMeasurementSensor.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboReflectionMeasurementSensor, "Forward and reverse sensors must be different ")
        '
        'lblReversSensor
        '
        Me.lblReversSensor.Location = New System.Drawing.Point(6, 42)
        Me.lblReversSensor.Name = "lblReversSensor"
        Me.lblReversSensor.Size = New System.Drawing.Size(104, 13)
        Me.lblReversSensor.TabIndex = 3
        Me.lblReversSensor.Text = "Reflected Sensor:"
        Me.lblReversSensor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReversSensor, "Forward and reverse sensors must be different ")
        '
        'lblForwardSensor
        '
        Me.lblForwardSensor.Location = New System.Drawing.Point(6, 15)
        Me.lblForwardSensor.Name = "lblForwardSensor"
        Me.lblForwardSensor.Size = New System.Drawing.Size(104, 13)
        Me.lblForwardSensor.TabIndex = 0
        Me.lblForwardSensor.Text = "Reference Sensor:"
        Me.lblForwardSensor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblForwardSensor, "Forward and reverse sensors must be different ")
        '
        'cboReflectionReferenceSensor
        '
        Me.cboReflectionReferenceSensor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReflectionReferenceSensor.FormattingEnabled = True
        Me.cboReflectionReferenceSensor.Items.AddRange(New Object() {"Addr=44    SN=194944", "Addr=86    SN=198186", "Addr=51    SN=196651", "No Reference Sensor Selected"})
        Me.cboReflectionReferenceSensor.Location = New System.Drawing.Point(112, 12)
        Me.cboReflectionReferenceSensor.Name = "cboReflectionReferenceSensor"
        Me.cboReflectionReferenceSensor.Size = New System.Drawing.Size(184, 21)
        Me.cboReflectionReferenceSensor.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboReflectionReferenceSensor, "Forward and reverse sensors must be different ")
        '
        'tabThrough
        '
        Me.tabThrough.Controls.Add(Me.cmdIDOutputSensor)
        Me.tabThrough.Controls.Add(Me.cmdIDInputSensor)
        Me.tabThrough.Controls.Add(Me.cboThroughMeasurement)
        Me.tabThrough.Controls.Add(Me.lblOutputMeasurement)
        Me.tabThrough.Controls.Add(Me.cboThroughMeasurementSensor)
        Me.tabThrough.Controls.Add(Me.lblOutputSensor)
        Me.tabThrough.Controls.Add(Me.lblInputSensor)
        Me.tabThrough.Controls.Add(Me.cboThroughReferenceSensor)
        Me.tabThrough.Location = New System.Drawing.Point(4, 22)
        Me.tabThrough.Name = "tabThrough"
        Me.tabThrough.Padding = New System.Windows.Forms.Padding(3)
        Me.tabThrough.Size = New System.Drawing.Size(362, 103)
        Me.tabThrough.TabIndex = 1
        Me.tabThrough.Text = "Through Measurements"
        Me.tabThrough.UseVisualStyleBackColor = True
        '
        'cmdIDOutputSensor
        '
        Me.cmdIDOutputSensor.Location = New System.Drawing.Point(297, 39)
        Me.cmdIDOutputSensor.Name = "cmdIDOutputSensor"
        Me.cmdIDOutputSensor.Size = New System.Drawing.Size(46, 21)
        Me.cmdIDOutputSensor.TabIndex = 5
        Me.cmdIDOutputSensor.Text = "ID"
        Me.cmdIDOutputSensor.UseVisualStyleBackColor = True
        '
        'cmdIDInputSensor
        '
        Me.cmdIDInputSensor.Location = New System.Drawing.Point(297, 12)
        Me.cmdIDInputSensor.Name = "cmdIDInputSensor"
        Me.cmdIDInputSensor.Size = New System.Drawing.Size(46, 21)
        Me.cmdIDInputSensor.TabIndex = 2
        Me.cmdIDInputSensor.Text = "ID"
        Me.cmdIDInputSensor.UseVisualStyleBackColor = True
        '
        'cboThroughMeasurement
        '
        Me.cboThroughMeasurement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboThroughMeasurement.FormattingEnabled = True
        Me.cboThroughMeasurement.Items.AddRange(New Object() {"Gain", "Loss"})
        Me.cboThroughMeasurement.Location = New System.Drawing.Point(100, 66)
        Me.cboThroughMeasurement.Name = "cboThroughMeasurement"
        Me.cboThroughMeasurement.Size = New System.Drawing.Size(243, 21)
        Me.cboThroughMeasurement.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboThroughMeasurement, "A measurement must be selected")
        '
        'lblOutputMeasurement
        '
        Me.lblOutputMeasurement.AutoSize = True
        Me.lblOutputMeasurement.Location = New System.Drawing.Point(25, 69)
        Me.lblOutputMeasurement.Name = "lblOutputMeasurement"
        Me.lblOutputMeasurement.Size = New System.Drawing.Size(71, 13)
        Me.lblOutputMeasurement.TabIndex = 6
        Me.lblOutputMeasurement.Text = "Measurement"
        Me.lblOutputMeasurement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblOutputMeasurement, "A measurement must be selected")
        '
        'cboThroughMeasurementSensor
        '
        Me.cboThroughMeasurementSensor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboThroughMeasurementSensor.FormattingEnabled = True
        Me.cboThroughMeasurementSensor.Items.AddRange(New Object() {"LB480A    Addr=44    SN=194944", "LB480A    Addr=86    SN=198186", "LB479A    Addr=51    SN=196651"})
        Me.cboThroughMeasurementSensor.Location = New System.Drawing.Point(100, 39)
        Me.cboThroughMeasurementSensor.Name = "cboThroughMeasurementSensor"
        Me.cboThroughMeasurementSensor.Size = New System.Drawing.Size(192, 21)
        Me.cboThroughMeasurementSensor.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboThroughMeasurementSensor, "Input and output sensors must be different ")
        '
        'lblOutputSensor
        '
        Me.lblOutputSensor.AutoSize = True
        Me.lblOutputSensor.Location = New System.Drawing.Point(13, 42)
        Me.lblOutputSensor.Name = "lblOutputSensor"
        Me.lblOutputSensor.Size = New System.Drawing.Size(83, 13)
        Me.lblOutputSensor.TabIndex = 3
        Me.lblOutputSensor.Text = "Through Sensor"
        Me.lblOutputSensor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblOutputSensor, "Input and output sensors must be different ")
        '
        'lblInputSensor
        '
        Me.lblInputSensor.AutoSize = True
        Me.lblInputSensor.Location = New System.Drawing.Point(3, 15)
        Me.lblInputSensor.Name = "lblInputSensor"
        Me.lblInputSensor.Size = New System.Drawing.Size(93, 13)
        Me.lblInputSensor.TabIndex = 0
        Me.lblInputSensor.Text = "Reference Sensor"
        Me.lblInputSensor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblInputSensor, "Input and output sensors must be different ")
        '
        'cboThroughReferenceSensor
        '
        Me.cboThroughReferenceSensor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboThroughReferenceSensor.FormattingEnabled = True
        Me.cboThroughReferenceSensor.Items.AddRange(New Object() {"LB480A    Addr=44    SN=194944", "LB480A    Addr=86    SN=198186", "LB479A    Addr=51    SN=196651", "No Reference Sensor Selected"})
        Me.cboThroughReferenceSensor.Location = New System.Drawing.Point(100, 12)
        Me.cboThroughReferenceSensor.Name = "cboThroughReferenceSensor"
        Me.cboThroughReferenceSensor.Size = New System.Drawing.Size(192, 21)
        Me.cboThroughReferenceSensor.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboThroughReferenceSensor, "Input and output sensors must be different ")
        '
        'cmdOk
        '
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(213, 147)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "Ok"
        Me.ToolTip1.SetToolTip(Me.cmdOk, "Enabled when two sensors and measurement are selected")
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(294, 147)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmRatioMeasSetup
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(394, 182)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.tabMeasurements)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRatioMeasSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Scalar Measurement Setup"
        Me.TopMost = True
        Me.tabMeasurements.ResumeLayout(False)
        Me.tabReflection.ResumeLayout(False)
        Me.tabThrough.ResumeLayout(False)
        Me.tabThrough.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMeasurements As System.Windows.Forms.TabControl
    Friend WithEvents tabReflection As System.Windows.Forms.TabPage
    Friend WithEvents lblReflectionMeasurement As System.Windows.Forms.Label
    Friend WithEvents cboReflectionMeasurementSensor As System.Windows.Forms.ComboBox
    Friend WithEvents lblReversSensor As System.Windows.Forms.Label
    Friend WithEvents lblForwardSensor As System.Windows.Forms.Label
    Friend WithEvents cboReflectionReferenceSensor As System.Windows.Forms.ComboBox
    Friend WithEvents tabThrough As System.Windows.Forms.TabPage
    Friend WithEvents lblOutputMeasurement As System.Windows.Forms.Label
    Friend WithEvents cboThroughMeasurementSensor As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutputSensor As System.Windows.Forms.Label
    Friend WithEvents lblInputSensor As System.Windows.Forms.Label
    Friend WithEvents cboThroughReferenceSensor As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cboThroughMeasurement As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdIDReflectedSensor As System.Windows.Forms.Button
    Friend WithEvents cmdIDReferenceSensor As System.Windows.Forms.Button
    Friend WithEvents cmdIDOutputSensor As System.Windows.Forms.Button
    Friend WithEvents cmdIDInputSensor As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
