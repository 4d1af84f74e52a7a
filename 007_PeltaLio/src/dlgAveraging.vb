''' <summary>
''' Number of readings the sensor averages: read from the sensor when the dialog opens, sent to it
''' on OK.
''' </summary>
Public Class dlgAveraging
    Inherits dlgSetupBase

    Private neAverages As LBNumEntry = AddRow("Averages", NumEntry(1, 10000, 0))

    Public Sub New()
        Text = "Averaging"
    End Sub

    Private Sub dlgAveraging_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' btnAvg hands over no mutex, so both come from the meter itself.
        CAC.myFrmMain = lclFrmMain
        CAC.lclSystemMtx = lclFrmMain.gblSysMeasMtx
        Dim averages As Integer
        CAC.PauseMeasurements()
        LB_GetAverages(lclFrmMain.Addr, averages)
        CAC.ResumeMeasurements()
        neAverages.DecimalValue = averages
    End Sub

    Private Sub dlgAveraging_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult = DialogResult.OK Then
            CAC.PauseMeasurements()
            LB_SetAverages(lclFrmMain.Addr, CInt(neAverages.DecimalValue))
            CAC.ResumeMeasurements()
        End If
    End Sub
End Class
