''' <summary>
''' Example of the two graph libraries on one form: noise-like power samples (exponentially
''' distributed power around 0 dBm) as a trace on a GPCartGrid, with a marker on the highest peak,
''' one gate and a few notation cells (the title one takes clicks), and the CCDF, CDF and PDF of
''' the same samples on three CDFDisplays. A click on the title or on the grid shows where in the
''' form's title.
''' </summary>
Public Class GraphForm
    Inherits Form

    Private WithEvents grid As New CGrid.GPCartGrid With {.Dock = DockStyle.Fill}

    <STAThread()> _
    Shared Sub Main()
        Application.Run(New GraphForm)
    End Sub

    Sub New()
        Const N As Integer = 500
        Dim rnd As New Random(1)
        Dim samples(N - 1) As Single, pts(N - 1) As PointF
        For i As Integer = 0 To N - 1
            samples(i) = CSng(10 * Math.Log10(-Math.Log(1 - rnd.NextDouble())))
            pts(i) = New PointF(i, samples(i))
        Next

        grid.GridDefinitionTmAmp = New Single() {0, 10, N - 1, -30}
        grid.Trace = pts
        grid.MkrOn(0, grid.AllPeaks()(0))
        grid.GateOn(0, New Single() {100, 200})
        SetNotation(grid, 0, 2, "Power samples (dBm)")
        grid.NotationClickEnabled(0, 2) = True
        SetNotation(grid, 1, 0, "10")
        SetNotation(grid, 3, 0, "-30")
        SetNotation(grid, 4, 1, "0")
        SetNotation(grid, 4, 3, (N - 1).ToString())

        Dim trCcdf(99) As PointF, trCdf(99) As PointF, trPdf(60) As PointF, avg As Single
        CDF.TraceCreator.CCDF(trCcdf, samples, 0, 20, avg)
        CDF.TraceCreator.CDF(trCdf, samples, -20, 10, avg)
        CDF.TraceCreator.PDF(trPdf, samples, -20, 20, 0.5F, avg)

        Dim views As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 2}
        For i As Integer = 0 To 1
            views.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
            views.RowStyles.Add(New RowStyle(SizeType.Percent, 50))
        Next
        views.Controls.AddRange({grid, Display(CDF.CDFDisplay.DISPLAY_MODE.CCDF, 0, 20, avg, trCcdf),
                                 Display(CDF.CDFDisplay.DISPLAY_MODE.CDF, -20, 10, avg, trCdf),
                                 Display(CDF.CDFDisplay.DISPLAY_MODE.POWER_DENSITY, -20, 20, avg, trPdf)})
        Text = "Graph example"
        ClientSize = New Size(920, 720)
        Controls.Add(views)
    End Sub

    Private Shared Function Display(ByVal mode As CDF.CDFDisplay.DISPLAY_MODE, ByVal min As Single, ByVal max As Single, ByVal avg As Single, ByVal tr() As PointF) As CDF.CDFDisplay
        Display = New CDF.CDFDisplay With {.Dock = DockStyle.Fill}
        Display.MaxPower = max
        Display.MinPower = min
        Display.DisplayMode = mode
        Display.RefPower = avg
        Display.Trace = tr
    End Function

    Private Sub grid_NotationClick(ByVal sender As CGrid.GPCartGrid, ByVal e As CGrid.NotationEventArgs) Handles grid.NotationClick
        Text = String.Format("Notation clicked: row {0}, column {1}", e.Row, e.Col)
    End Sub

    Private Sub grid_GridClick(ByVal sender As CGrid.GPCartGrid, ByVal e As CGrid.GridEventArgs) Handles grid.GridClick
        Text = String.Format("Grid clicked at {0:F1}, {1:F1}", e.ScaledPt.X, e.ScaledPt.Y)
    End Sub

    Private Shared Sub SetNotation(ByVal grid As CGrid.GPCartGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        grid.NotationText(row, col) = text
        grid.NotationVisibility(row, col) = True
    End Sub
End Class
