<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDFDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.CDFGrid = New System.Windows.Forms.PictureBox()
        CType(Me.CDFGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CDFGrid
        '
        Me.CDFGrid.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CDFGrid.BackColor = System.Drawing.Color.Black
        Me.CDFGrid.Location = New System.Drawing.Point(64, 32)
        Me.CDFGrid.MinimumSize = New System.Drawing.Size(100, 100)
        Me.CDFGrid.Name = "CDFGrid"
        Me.CDFGrid.Size = New System.Drawing.Size(379, 196)
        Me.CDFGrid.TabIndex = 0
        Me.CDFGrid.TabStop = False
        '
        'CDFDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.CDFGrid)
        Me.Name = "CDFDisplay"
        Me.Size = New System.Drawing.Size(466, 301)
        CType(Me.CDFGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CDFGrid As System.Windows.Forms.PictureBox

End Class
