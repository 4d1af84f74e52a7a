''' <summary>
''' Example of the two graph libraries on one form: noise-like power samples (exponentially
''' distributed power around 0 dBm) as a trace on a GPCartGrid, with a marker on the highest peak,
''' one gate and a few notation cells, and the CCDF of the same samples on a CDFDisplay.
''' </summary>
Public Class GraphForm
    Inherits Form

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

        Dim grid As New CGrid.GPCartGrid With {.Dock = DockStyle.Left, .Width = 460}
        grid.GridDefinitionTmAmp = New Single() {0, 10, N - 1, -30}
        grid.Trace = pts
        grid.MkrOn(0, grid.AllPeaks()(0))
        grid.GateOn(0, New Single() {100, 200})
        SetNotation(grid, 0, 2, "Power samples (dBm)")
        SetNotation(grid, 1, 0, "10")
        SetNotation(grid, 3, 0, "-30")
        SetNotation(grid, 4, 1, "0")
        SetNotation(grid, 4, 3, (N - 1).ToString())

        Dim tr(99) As PointF, avg As Single
        CDF.TraceCreator.CCDF(tr, samples, 0, 20, avg)
        Dim ccdf As New CDF.CDFDisplay With {.Dock = DockStyle.Fill}
        ccdf.MaxPower = 20
        ccdf.MinPower = 0
        ccdf.DisplayMode = CDF.CDFDisplay.DISPLAY_MODE.CCDF
        ccdf.RefPower = avg
        ccdf.Trace = tr

        Text = "Graph example"
        ClientSize = New Size(920, 360)
        Controls.Add(ccdf)
        Controls.Add(grid)
    End Sub

    Private Shared Sub SetNotation(ByVal grid As CGrid.GPCartGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        grid.NotationText(row, col) = text
        grid.NotationVisibility(row, col) = True
    End Sub
End Class
