<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.btnInstallAlt2 = New System.Windows.Forms.Button()
        Me.btnInstallAlt1 = New System.Windows.Forms.Button()
        Me.btnInstallDefault = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDfltInstallDesc = New System.Windows.Forms.Label()
        Me.lblAltDesc2 = New System.Windows.Forms.Label()
        Me.lblAltDesc1 = New System.Windows.Forms.Label()
        Me.lblAltInstall2 = New System.Windows.Forms.Label()
        Me.lblAltInstall1 = New System.Windows.Forms.Label()
        Me.lblDfltInstall = New System.Windows.Forms.Label()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSimulate = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnInstallAlt2
        '
        Me.btnInstallAlt2.Location = New System.Drawing.Point(589, 192)
        Me.btnInstallAlt2.Name = "btnInstallAlt2"
        Me.btnInstallAlt2.Size = New System.Drawing.Size(86, 23)
        Me.btnInstallAlt2.TabIndex = 29
        Me.btnInstallAlt2.Text = "Install Alt #2"
        Me.btnInstallAlt2.UseVisualStyleBackColor = True
        '
        'btnInstallAlt1
        '
        Me.btnInstallAlt1.Location = New System.Drawing.Point(589, 117)
        Me.btnInstallAlt1.Name = "btnInstallAlt1"
        Me.btnInstallAlt1.Size = New System.Drawing.Size(86, 23)
        Me.btnInstallAlt1.TabIndex = 28
        Me.btnInstallAlt1.Text = "Install Alt #1"
        Me.btnInstallAlt1.UseVisualStyleBackColor = True
        '
        'btnInstallDefault
        '
        Me.btnInstallDefault.Location = New System.Drawing.Point(589, 42)
        Me.btnInstallDefault.Name = "btnInstallDefault"
        Me.btnInstallDefault.Size = New System.Drawing.Size(86, 23)
        Me.btnInstallDefault.TabIndex = 27
        Me.btnInstallDefault.Text = "Install Default"
        Me.btnInstallDefault.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(159, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Descriptions"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Alt Inst #2:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Alt Inst #1:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Default Inst:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Current OS:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDfltInstallDesc
        '
        Me.lblDfltInstallDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDfltInstallDesc.Location = New System.Drawing.Point(162, 42)
        Me.lblDfltInstallDesc.Name = "lblDfltInstallDesc"
        Me.lblDfltInstallDesc.Size = New System.Drawing.Size(421, 60)
        Me.lblDfltInstallDesc.TabIndex = 21
        Me.lblDfltInstallDesc.Text = "-"
        '
        'lblAltDesc2
        '
        Me.lblAltDesc2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAltDesc2.Location = New System.Drawing.Point(162, 192)
        Me.lblAltDesc2.Name = "lblAltDesc2"
        Me.lblAltDesc2.Size = New System.Drawing.Size(421, 60)
        Me.lblAltDesc2.TabIndex = 20
        Me.lblAltDesc2.Text = "-"
        '
        'lblAltDesc1
        '
        Me.lblAltDesc1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAltDesc1.Location = New System.Drawing.Point(162, 117)
        Me.lblAltDesc1.Name = "lblAltDesc1"
        Me.lblAltDesc1.Size = New System.Drawing.Size(421, 60)
        Me.lblAltDesc1.TabIndex = 19
        Me.lblAltDesc1.Text = "-"
        '
        'lblAltInstall2
        '
        Me.lblAltInstall2.AutoSize = True
        Me.lblAltInstall2.Location = New System.Drawing.Point(75, 192)
        Me.lblAltInstall2.Name = "lblAltInstall2"
        Me.lblAltInstall2.Size = New System.Drawing.Size(10, 13)
        Me.lblAltInstall2.TabIndex = 18
        Me.lblAltInstall2.Text = "-"
        '
        'lblAltInstall1
        '
        Me.lblAltInstall1.AutoSize = True
        Me.lblAltInstall1.Location = New System.Drawing.Point(75, 117)
        Me.lblAltInstall1.Name = "lblAltInstall1"
        Me.lblAltInstall1.Size = New System.Drawing.Size(10, 13)
        Me.lblAltInstall1.TabIndex = 17
        Me.lblAltInstall1.Text = "-"
        '
        'lblDfltInstall
        '
        Me.lblDfltInstall.AutoSize = True
        Me.lblDfltInstall.Location = New System.Drawing.Point(72, 42)
        Me.lblDfltInstall.Name = "lblDfltInstall"
        Me.lblDfltInstall.Size = New System.Drawing.Size(10, 13)
        Me.lblDfltInstall.TabIndex = 16
        Me.lblDfltInstall.Text = "-"
        '
        'lblOS
        '
        Me.lblOS.AutoSize = True
        Me.lblOS.Location = New System.Drawing.Point(72, 7)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(10, 13)
        Me.lblOS.TabIndex = 15
        Me.lblOS.Text = "-"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(589, 266)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSimulate
        '
        Me.btnSimulate.Location = New System.Drawing.Point(508, 266)
        Me.btnSimulate.Name = "btnSimulate"
        Me.btnSimulate.Size = New System.Drawing.Size(75, 23)
        Me.btnSimulate.TabIndex = 31
        Me.btnSimulate.Text = "Simulate"
        Me.ToolTip1.SetToolTip(Me.btnSimulate, "Simulate allows you to test the entire rulse base (INI)")
        Me.btnSimulate.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 301)
        Me.Controls.Add(Me.btnSimulate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInstallAlt2)
        Me.Controls.Add(Me.btnInstallAlt1)
        Me.Controls.Add(Me.btnInstallDefault)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDfltInstallDesc)
        Me.Controls.Add(Me.lblAltDesc2)
        Me.Controls.Add(Me.lblAltDesc1)
        Me.Controls.Add(Me.lblAltInstall2)
        Me.Controls.Add(Me.lblAltInstall1)
        Me.Controls.Add(Me.lblDfltInstall)
        Me.Controls.Add(Me.lblOS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMain"
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnInstallAlt2 As System.Windows.Forms.Button
    Friend WithEvents btnInstallAlt1 As System.Windows.Forms.Button
    Friend WithEvents btnInstallDefault As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDfltInstallDesc As System.Windows.Forms.Label
    Friend WithEvents lblAltDesc2 As System.Windows.Forms.Label
    Friend WithEvents lblAltDesc1 As System.Windows.Forms.Label
    Friend WithEvents lblAltInstall2 As System.Windows.Forms.Label
    Friend WithEvents lblAltInstall1 As System.Windows.Forms.Label
    Friend WithEvents lblDfltInstall As System.Windows.Forms.Label
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSimulate As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
