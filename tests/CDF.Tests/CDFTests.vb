''' <summary>
''' Checks TraceCreator's three trace builders against a ten-sample set whose average is easy to
''' work out by hand. It then checks CDFDisplay by painting it into a bitmap and counting pixels
''' near the trace and font colours. For both CDF and PDF the first point sits at the range minimum,
''' as an offset in dB from the average. Each builder hands the average back in dBm through its last
''' argument. The display tests set red for the trace and yellow for the font, so pixels near those
''' colours count as trace and labels.
''' </summary>
Public Class TraceCreatorTests
    ' Five samples at 10 dBm and five at 0 dBm: the linear mean is 5.5 mW (7.40 dBm), so the
    ' samples lie 2.60 dB above and 7.40 dB below the average.
    Private ReadOnly samples As Single() = {10, 0, 10, 0, 10, 0, 10, 0, 10, 0}

    <Fact>
    Public Sub CDF_CountsSamplesBelowRangeAndAtTheirOffset()
        ' Ten points over -5 to 5 dB give a 1 dB step, so point i sits at -5 + i: point 7 at +2 dB
        ' and point 8 at +3 dB.
        Dim tr(9) As PointF, avg As Single
        TraceCreator.CDF(tr, samples, -5, 5, avg)
        Assert.Equal(7.4, avg, 2)
        Assert.Equal({-5.0F, 2.0F}, {tr(0).X, tr(7).X})
        ' The 0 dBm samples, 7.40 dB below average, are already under -5 dB, so the curve starts
        ' at 50 %. The 10 dBm samples at +2.60 dB join between point 7 (+2) and point 8 (+3).
        Assert.Equal({50.0F, 50.0F, 100.0F, 100.0F}, {tr(0).Y, tr(7).Y, tr(8).Y, tr(9).Y})
    End Sub

    <Fact>
    Public Sub CCDF_IsTheComplementClampedToTheAxis()
        Dim tr(9) As PointF, avg As Single
        TraceCreator.CCDF(tr, samples, -5, 5, avg)
        ' These are the complements of the CDF values above: 50 % stays 50 %, and 100 % would give
        ' 0 %, which comes back as MIN_PER_CENT.
        Assert.Equal({50.0F, 50.0F, TraceCreator.MIN_PER_CENT, TraceCreator.MIN_PER_CENT}, {tr(0).Y, tr(7).Y, tr(8).Y, tr(9).Y})
    End Sub

    <Fact>
    Public Sub PDF_BinsAroundTheAverageAndPilesOutliersAtTheEnd()
        ' Eleven points at a 1 dB bin width cover -5 to +5 dB, one dB apart.
        Dim tr(10) As PointF, avg As Single
        TraceCreator.PDF(tr, samples, -5, 5, 1, avg)
        Assert.Equal({-5.0F, 0.0F, 3.0F}, {tr(0).X, tr(5).X, tr(8).X})
        ' The 0 dBm samples at -7.40 dB lie below the range and are counted in the first bin. The
        ' bin at 0 dB holds nothing and reads MIN_PER_CENT. The +2.60 dB samples land in the bin
        ' at +3 dB.
        Assert.Equal({50.0F, TraceCreator.MIN_PER_CENT, 50.0F}, {tr(0).Y, tr(5).Y, tr(8).Y})
        ' A zero bin width can't bin the samples, and the caller is told so.
        Assert.Throws(Of OverflowException)(Sub() TraceCreator.PDF(New PointF(10) {}, samples, -5, 5, 0, avg))
    End Sub
End Class

Public Class CDFDisplayTests
    <Theory>
    <InlineData(CDFDisplay.DISPLAY_MODE.CDF)>
    <InlineData(CDFDisplay.DISPLAY_MODE.CCDF)>
    <InlineData(CDFDisplay.DISPLAY_MODE.POWER_DENSITY)>
    Public Sub PaintsTraceAndAxisLabels(mode As CDFDisplay.DISPLAY_MODE)
        Dim tr(19) As PointF
        For i As Integer = 0 To 19
            ' Y falls one decade every four points: 100 % at i = 0, 10 % at i = 4, 1 % at i = 8,
            ' and about 0.0018 % at i = 19.
            tr(i) = New PointF(i, CSng(100 * 10 ^ (-i / 4)))
        Next
        Using d As New CDFDisplay With {.Size = New Size(400, 300), .MaxPower = 20, .MinPower = 0,
                .DisplayMode = mode, .Trace = tr, .TraceColor = Color.Red, .FontColor = Color.Yellow}
            ' The trace is looked for in the first child control only. Loose bounds on a reddish
            ' pixel let blended edge pixels of the red trace still count, while the yellow labels
            ' are searched over the whole control.
            Assert.True(Count(d.Controls(0), Function(c) c.R > 60 And c.R > 2 * c.B And c.R > c.G) > 0, "trace")
            Assert.True(Count(d, Function(c) c.R > 200 And c.G > 200 And c.B < 60) > 0, "labels")
        End Using
    End Sub

    <Fact>
    Public Sub PowerDensity_DrawsTheLastPointsBar()
        ' Only the last of six points rises above the 0.0001 % floor of the bars.
        Dim tr(5) As PointF
        For i As Integer = 0 To 5
            ' Five points sit at 0.0001 % and the sixth at 50 %, so any reddish pixel in the plot
            ' comes from the last bar.
            tr(i) = New PointF(i, If(i = 5, 50.0F, 0.0001F))
        Next
        Using d As New CDFDisplay With {.Size = New Size(400, 300), .MaxPower = 20, .MinPower = 0,
                .DisplayMode = CDFDisplay.DISPLAY_MODE.POWER_DENSITY, .Trace = tr, .TraceColor = Color.Red}
            Assert.True(Count(d.Controls(0), Function(c) c.R > 60 And c.R > 2 * c.B And c.R > c.G) > 0)
        End Using
    End Sub

    Private Shared Function Count(c As Control, match As Func(Of Color, Boolean)) As Integer
        Dim n As Integer = 0
        Using bmp As New Bitmap(c.Width, c.Height)
            ' DrawToBitmap paints the control at its current size; every pixel is then read with
            ' GetPixel, 120000 reads for a 400 x 300 control.
            c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If match(bmp.GetPixel(x, y)) Then n += 1
                Next
            Next
        End Using
        Return n
    End Function
End Class
