''' <summary>
''' "Please wait" window shown while frmMain initialises the sensor and reads its state. It polls
''' myFrmMain.CAL_DATA_LOADED and closes itself once the data is in, or when the meter closes.
''' </summary>
Public Class dlgDownloadData
    Inherits System.Windows.Forms.Form

    Friend myFrmMain As frmMain
    Private WithEvents tmrPoll As New Timer With {.Interval = 100}

    Public Sub New()
        Text = "Reading Sensor"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(280, 60)
        Controls.Add(New Label With {.Text = "Reading sensor data, please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

    Private Sub dlgDownloadData_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        tmrPoll.Enabled = True
    End Sub

    Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
        If myFrmMain.CAL_DATA_LOADED.Loaded Or myFrmMain.IAmClosing Then
            tmrPoll.Enabled = False
            Me.Close()
        End If
    End Sub
End Class
