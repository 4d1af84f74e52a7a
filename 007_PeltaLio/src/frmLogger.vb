''' <summary>
''' Window shown while logging to file is on: the file in its caption, the logged columns in its
''' list.
''' </summary>
Public Class frmLogger
    Inherits System.Windows.Forms.Form

    Friend lstLog As New ListBox With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True}

    Public Sub New()
        Text = "Logger"
        ClientSize = New Size(520, 160)
        ShowInTaskbar = False
        Controls.Add(lstLog)
    End Sub

    Public Sub UnloadMe()
        Me.Visible = False
        MyBase.Dispose()
    End Sub
End Class
