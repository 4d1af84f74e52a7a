<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RgrTst_SetGetResponse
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.udCorr = New System.Windows.Forms.NumericUpDown()
        Me.udFreq = New System.Windows.Forms.NumericUpDown()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lstResponse = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.udCorr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udFreq, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(78, 196)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'udCorr
        '
        Me.udCorr.DecimalPlaces = 1
        Me.udCorr.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udCorr.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udCorr.Location = New System.Drawing.Point(118, 37)
        Me.udCorr.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udCorr.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udCorr.Name = "udCorr"
        Me.udCorr.Size = New System.Drawing.Size(100, 20)
        Me.udCorr.TabIndex = 17
        Me.udCorr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'udFreq
        '
        Me.udFreq.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udFreq.Location = New System.Drawing.Point(12, 37)
        Me.udFreq.Maximum = New Decimal(New Integer() {8000, 0, 0, 0})
        Me.udFreq.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udFreq.Name = "udFreq"
        Me.udFreq.Size = New System.Drawing.Size(100, 20)
        Me.udFreq.TabIndex = 16
        Me.udFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udFreq.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(123, 11)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(95, 23)
        Me.label2.TabIndex = 22
        Me.label2.Text = "Correction (dB)"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(17, 11)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(95, 23)
        Me.label1.TabIndex = 21
        Me.label1.Text = "Frequency (MHz)"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(143, 157)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 20
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 157)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lstResponse
        '
        Me.lstResponse.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResponse.FormattingEnabled = True
        Me.lstResponse.ItemHeight = 14
        Me.lstResponse.Location = New System.Drawing.Point(12, 63)
        Me.lstResponse.Name = "lstResponse"
        Me.lstResponse.Size = New System.Drawing.Size(206, 88)
        Me.lstResponse.Sorted = True
        Me.lstResponse.TabIndex = 18
        '
        'RgrTst_SetGetResponse
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(236, 237)
        Me.Controls.Add(Me.udCorr)
        Me.Controls.Add(Me.udFreq)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstResponse)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RgrTst_SetGetResponse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SetGetResponse VB.NET"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.udCorr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents udCorr As System.Windows.Forms.NumericUpDown
    Private WithEvents udFreq As System.Windows.Forms.NumericUpDown
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents btnDelete As System.Windows.Forms.Button
    Private WithEvents btnAdd As System.Windows.Forms.Button
    Private WithEvents lstResponse As System.Windows.Forms.ListBox
End Class
