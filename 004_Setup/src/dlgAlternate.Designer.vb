<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAlternate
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgAlternate))
        Me.lblAlt1InstallDescription = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAltInstalls = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Custom_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblAlt2InstallDescription = New System.Windows.Forms.Label
        Me.rbAlt1 = New System.Windows.Forms.RadioButton
        Me.rbAlt2 = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAlt1InstallDescription
        '
        Me.lblAlt1InstallDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt1InstallDescription.Location = New System.Drawing.Point(151, 41)
        Me.lblAlt1InstallDescription.Name = "lblAlt1InstallDescription"
        Me.lblAlt1InstallDescription.Size = New System.Drawing.Size(350, 68)
        Me.lblAlt1InstallDescription.TabIndex = 2
        Me.lblAlt1InstallDescription.Text = "-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 233)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "* Click Quit to exit the application "
        '
        'lblAltInstalls
        '
        Me.lblAltInstalls.AutoSize = True
        Me.lblAltInstalls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltInstalls.Location = New System.Drawing.Point(12, 214)
        Me.lblAltInstalls.Name = "lblAltInstalls"
        Me.lblAltInstalls.Size = New System.Drawing.Size(264, 15)
        Me.lblAltInstalls.TabIndex = 6
        Me.lblAltInstalls.Text = "* Click Return to return to the default installation"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 195)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(278, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "* Click Ok to continue with the selected installation"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The alternate installation(s) and description(s) are shown below:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Custom_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(298, 249)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(219, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'Custom_Button
        '
        Me.Custom_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Custom_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Custom_Button.Location = New System.Drawing.Point(76, 3)
        Me.Custom_Button.Name = "Custom_Button"
        Me.Custom_Button.Size = New System.Drawing.Size(66, 23)
        Me.Custom_Button.TabIndex = 1
        Me.Custom_Button.Text = "Return"
        Me.ToolTip1.SetToolTip(Me.Custom_Button, "Return to default installation window")
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(66, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Install the selected alternate installation")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(149, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Quit"
        '
        'lblAlt2InstallDescription
        '
        Me.lblAlt2InstallDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt2InstallDescription.Location = New System.Drawing.Point(151, 118)
        Me.lblAlt2InstallDescription.Name = "lblAlt2InstallDescription"
        Me.lblAlt2InstallDescription.Size = New System.Drawing.Size(350, 68)
        Me.lblAlt2InstallDescription.TabIndex = 4
        Me.lblAlt2InstallDescription.Text = "-"
        '
        'rbAlt1
        '
        Me.rbAlt1.AutoSize = True
        Me.rbAlt1.Checked = True
        Me.rbAlt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlt1.Location = New System.Drawing.Point(15, 41)
        Me.rbAlt1.Name = "rbAlt1"
        Me.rbAlt1.Size = New System.Drawing.Size(14, 13)
        Me.rbAlt1.TabIndex = 1
        Me.rbAlt1.TabStop = True
        Me.rbAlt1.UseVisualStyleBackColor = True
        '
        'rbAlt2
        '
        Me.rbAlt2.AutoSize = True
        Me.rbAlt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlt2.Location = New System.Drawing.Point(15, 118)
        Me.rbAlt2.Name = "rbAlt2"
        Me.rbAlt2.Size = New System.Drawing.Size(14, 13)
        Me.rbAlt2.TabIndex = 3
        Me.rbAlt2.UseVisualStyleBackColor = True
        '
        'dlgAlternate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 290)
        Me.Controls.Add(Me.rbAlt2)
        Me.Controls.Add(Me.rbAlt1)
        Me.Controls.Add(Me.lblAlt2InstallDescription)
        Me.Controls.Add(Me.lblAlt1InstallDescription)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblAltInstalls)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAlternate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brightwave LB4xxA, LB5xxA, LB6xxA Installation"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAlt1InstallDescription As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAltInstalls As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Custom_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblAlt2InstallDescription As System.Windows.Forms.Label
    Friend WithEvents rbAlt1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAlt2 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
