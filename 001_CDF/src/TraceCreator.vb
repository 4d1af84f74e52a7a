' Builds distribution traces (CCDF, CDF and PDF) from power samples in dBm, writing them into a
' caller-supplied PointF array. Each public routine first averages the samples in linear power and
' converts the mean back to dBm, which it returns through AvgPwr. It then bins every sample by its
' offset from that average. The CCDF and CDF routines turn the bin counts into a running
' percentage, while the PDF routine keeps a percentage per bin. Each routine has an overload
' taking Single samples and one taking PointF samples, of which only Y is read.
Option Explicit On

Public Class TraceCreator
    ''' <summary>
    ''' These bound every percentage written to a trace Y value, and the lower bound keeps each
    ''' result strictly above zero.
    ''' </summary>
    Public Const MAX_PER_CENT As Single = 100
    Public Const MIN_PER_CENT As Single = 0.0001

#Region " Helper Methods"
    ''' <summary>
    ''' Clamps into [MIN_PER_CENT, MAX_PER_CENT], so 0 becomes 0.0001 and 100.1 becomes 100.
    ''' </summary>
    Private Shared Function LIMIT_PERCENT(ByVal val As Single) As Single
        If val < MIN_PER_CENT Then
            Return MIN_PER_CENT
        ElseIf val > MAX_PER_CENT Then
            Return MAX_PER_CENT
        Else
            Return val
        End If
    End Function

    ''' <summary>
    ''' Turns a fraction into a percentage, for example 0.25 into 25.
    ''' </summary>
    Private Shared Function TOPERCENT(ByVal val As Single) As Single
        Return val * 100.0
    End Function

    ''' <summary>
    ''' Exact inverse of MW2DBM, so a dBm value converted here and back comes out unchanged, and the
    ''' averages taken between the two conversions are in linear power.
    ''' </summary>
    Private Shared Function DBM2MW(ByVal val As Single) As Single
        Return 0.001 * 10 ^ (val / 10.0)
    End Function

    ''' <summary>
    ''' Math.Log10 yields -Infinity for zero and NaN for a negative argument, so only positive
    ''' averages give a finite dBm value.
    ''' </summary>
    Private Shared Function MW2DBM(ByVal val As Single) As Single
        Return CSng(10.0 * Math.Log10(val / 0.001))
    End Function
#End Region

#Region " Trace Creator Methods"
    'Creates a CCDF
    ' Calculates an average power from samples in and stores it to AvgPWR
    ' Assumes that the samples are in the range [MIN_PWR, MAX_PWR]
    ' Converts the samples to mW and averages them
    ' Converts the calculated average value back to dBm
    Public Shared Sub CCDF(ByVal tr() As PointF, _
                           ByVal smplsIn() As Single, _
                           ByVal MIN_PWR As Single, _
                           ByVal MAX_PWR As Single, _
                           ByRef AvgPwr As Single)
        Dim XRESOLUTION As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length
        Dim PwrRange As Single = MAX_PWR - MIN_PWR

        Dim indx As Integer
        Dim avgMw As Single = 0
        ' Averages in linear power, not in dB. For example, samples of 0 and 10 dBm map to 0.001
        ' and 0.01, their mean is 0.0055, and that converts back to about 7.40 dBm rather than 5.
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            avgMw += DBM2MW(smplsIn(i))
        Next i
        ' An empty smplsIn makes this 0/0, which is NaN, and that NaN becomes AvgPwr.
        Dim avgVal As Single = avgMw / smplsIn.Length
        avgVal = MW2DBM(avgVal)
        AvgPwr = avgVal

        ' X steps by PwrRange/tr.Length, so the last point falls one step short of MAX_PWR. With
        ' MIN -10, MAX 10 and 21 points, X runs from -10 to about 9.05.
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).X = MIN_PWR + (CSng(i) / tr.Length) * PwrRange
        Next i

        Dim lowerOOR As Integer = 0
        Dim higherOOR As Integer = 0
        'count number of values that fit in each range
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            ' Bins the offset from the average, not the absolute power. With MIN -10, MAX 10, 21
            ' points and avg 0, a 3 dBm sample gives (13/20)*21 = 13.65, which CInt rounds to bin
            ' 14.
            indx = CInt(((smplsIn(i) - avgVal - MIN_PWR) / PwrRange) * length)
            ' Samples below the first bin are counted so that the running sum can start from them,
            ' while samples above the last bin are not added anywhere.
            If indx < 0 Then
                lowerOOR += 1
            ElseIf indx > tr.GetUpperBound(0) Then
                higherOOR += 1
            Else
                ' Counts are added to whatever Y already holds, so tr must arrive with all Y
                ' values at zero.
                tr(indx).Y += 1.0
            End If
        Next i
        'add up values
        Dim cumulator As Single = 0
        ' The running sum starts either at the count of samples below the range or at 1 when there
        ' are none.
        If lowerOOR > 0 Then
            cumulator = lowerOOR
        Else
            cumulator = 1 'make it reach 100
        End If

        ' After this loop, Y at bin i is the number of samples at or below that bin plus the
        ' starting value of cumulator.
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            cumulator += tr(i).Y
            tr(i).Y = cumulator
        Next i
        'increase in steepness =  sampleCount / RangeSteps
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            ' Converts counts into the percentage of all samples, including those outside the
            ' range. For example, 500 of 1000 samples becomes 50.
            tr(i).Y = TOPERCENT(tr(i).Y / searchSampleCount)
        Next i
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            ' Takes the complement to get the percentage above each bin. With every sample in
            ' range and a starting value of 1, the last bin reaches 100.1%, giving -0.1, which is
            ' clamped to 0.0001.
            tr(i).Y = 100.0 - tr(i).Y
            tr(i).Y = LIMIT_PERCENT(tr(i).Y)
        Next i
    End Sub
    ''' <summary>
    ''' Same steps as the Single overload, but only the Y of each sample is read and X is ignored.
    ''' </summary>
    Public Shared Sub CCDF(ByRef tr() As PointF, _
                ByVal smplsIn() As PointF, _
                ByVal MIN_PWR As Single, _
                ByVal MAX_PWR As Single, _
                ByRef AvgPwr As Single)
        Dim XRESOLUTION As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length
        Dim PwrRange As Single = MAX_PWR - MIN_PWR

        Dim indx As Integer
        Dim avgMw As Single = 0
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            avgMw += DBM2MW(smplsIn(i).Y)
        Next i
        Dim avgVal As Single = avgMw / smplsIn.Length
        avgVal = MW2DBM(avgVal)
        AvgPwr = avgVal

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).X = MIN_PWR + (CSng(i) / tr.Length) * PwrRange
        Next i

        Dim lowerOOR As Integer = 0
        Dim higherOOR As Integer = 0
        'count number of values that fit in each range
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            indx = CInt(((smplsIn(i).Y - avgVal - MIN_PWR) / PwrRange) * length)
            If indx < 0 Then
                lowerOOR += 1
            ElseIf indx > tr.GetUpperBound(0) Then
                higherOOR += 1
            Else
                tr(indx).Y += 1.0
            End If
        Next i
        'add up values
        Dim cumulator As Single = 0
        If lowerOOR > 0 Then
            cumulator = lowerOOR
        Else
            cumulator = 1 'make it reach 100
        End If

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            cumulator += tr(i).Y
            tr(i).Y = cumulator
        Next i
        'increase in steepness =  sampleCount / RangeSteps
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            ' Same scaling as TOPERCENT, written inline.
            tr(i).Y = CSng(tr(i).Y / searchSampleCount * 100.0)
        Next i
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).Y = 100.0 - tr(i).Y
            tr(i).Y = LIMIT_PERCENT(tr(i).Y)
        Next i
    End Sub

    'Creates a CDF
    ' Calculates an average power from samples in and stores it to AvgPWR
    ' Assumes that the samples are in the range [MIN_PWR, MAX_PWR]
    ' Converts the samples to mW and averages them
    ' Converts the calculated average value back to dBm
    Public Shared Sub CDF(ByRef tr() As PointF, _
             ByVal smplsIn() As Single, _
             ByVal MIN_PWR As Single, _
             ByVal MAX_PWR As Single, _
             ByRef AvgPwr As Single)
        ' Follows the same averaging, axis, binning and running-sum steps as CCDF but does not
        ' take the complement.
        Dim XRESOLUTION As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length
        Dim PwrRange As Single = MAX_PWR - MIN_PWR

        Dim indx As Integer
        Dim avgMw As Single = 0
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            avgMw += DBM2MW(smplsIn(i))
        Next i
        Dim avgVal As Single = avgMw / smplsIn.Length
        avgVal = MW2DBM(avgVal)
        AvgPwr = avgVal

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).X = MIN_PWR + (CSng(i) / tr.Length) * PwrRange
        Next i

        Dim lowerOOR As Integer = 0
        Dim higherOOR As Integer = 0
        'count number of values that fit in each range
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            indx = CInt(((smplsIn(i) - avgVal - MIN_PWR) / PwrRange) * length)
            If indx < 0 Then
                lowerOOR += 1
            ElseIf indx > tr.GetUpperBound(0) Then
                higherOOR += 1
            Else
                tr(indx).Y += 1.0
            End If
        Next i
        'add up values
        Dim cumulator As Single = 0
        If lowerOOR > 0 Then
            cumulator = lowerOOR
        Else
            cumulator = 1 'make it reach 100
        End If

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            cumulator += tr(i).Y
            tr(i).Y = cumulator
        Next i
        'increase in steepness =  sampleCount / RangeSteps
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            ' Without a complement, a final running sum of N+1 gives 100.1%, which the clamp caps
            ' at 100.
            tr(i).Y = LIMIT_PERCENT(TOPERCENT(tr(i).Y / searchSampleCount))
        Next i
    End Sub
    ''' <summary>
    ''' Same steps as the Single CDF, reading only Y from each sample.
    ''' </summary>
    Public Shared Sub CDF(ByRef tr() As PointF, _
        ByVal smplsIn() As PointF, _
        ByVal MIN_PWR As Single, _
        ByVal MAX_PWR As Single, _
        ByRef AvgPwr As Single)
        Dim XRESOLUTION As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length
        Dim PwrRange As Single = MAX_PWR - MIN_PWR

        Dim indx As Integer
        Dim avgMw As Single = 0
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            avgMw += DBM2MW(smplsIn(i).Y)
        Next i
        Dim avgVal As Single = avgMw / smplsIn.Length
        avgVal = MW2DBM(avgVal)
        AvgPwr = avgVal

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).X = MIN_PWR + (CSng(i) / tr.Length) * PwrRange
        Next i

        Dim lowerOOR As Integer = 0
        Dim higherOOR As Integer = 0
        'count number of values that fit in each range
        For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
            indx = CInt(((smplsIn(i).Y - avgVal - MIN_PWR) / PwrRange) * length)
            If indx < 0 Then
                lowerOOR += 1
            ElseIf indx > tr.GetUpperBound(0) Then
                higherOOR += 1
            Else
                tr(indx).Y += 1.0
            End If
        Next i
        'add up values
        Dim cumulator As Single = 0
        If lowerOOR > 0 Then
            cumulator = lowerOOR
        Else
            cumulator = 1 'make it reach 100
        End If

        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            cumulator += tr(i).Y
            tr(i).Y = cumulator
        Next i
        'increase in steepness =  sampleCount / RangeSteps
        For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
            tr(i).Y = LIMIT_PERCENT(TOPERCENT(tr(i).Y / searchSampleCount))
        Next i
    End Sub

    ' Creates a PDF
    ' Calculates an average power from samples in and stores it to AvgPWR
    ' Assumes that the samples are in the range [MIN_PWR, MAX_PWR]
    ' Converts the samples to mW and averages them
    ' Converts the calculated average value back to dBm
    Public Shared Sub PDF(ByRef tr() As PointF, _
                          ByVal smplsIn() As Single, _
                          ByVal MIN_PWR As Single, _
                          ByVal MAX_PWR As Single, _
                          ByVal XResolution As Single, _
                          ByRef AvgPwr As Single)
        Dim one_half As Single = (XResolution / 2.0)
        Dim rangeResolution As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length

        Try
            Dim powerOffset As Single
            Dim indx As Integer

            Dim avgMw As Single = 0
            For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
                avgMw += DBM2MW(smplsIn(i))
            Next i
            ' As in CCDF, the average is taken in linear power and converted back to dBm.
            Dim avgVal As Single = avgMw / smplsIn.Length
            avgVal = MW2DBM(avgVal)
            AvgPwr = avgVal

            ' The centre bin marks zero offset from the average. With 101 points the upper bound
            ' is 100, so halfLength is 50.
            Dim halfLength As Integer = CInt(tr.GetUpperBound(0) / 2)
            For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
                ' X is the offset from the average in steps of XResolution, so it is symmetric
                ' around zero rather than spanning MIN_PWR to MAX_PWR.
                tr(i).X = CSng((i - halfLength) * XResolution)
            Next i

            For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
                powerOffset = smplsIn(i) - avgVal
                ' With XResolution 0.5 and a sample 1.3 dB above the average, this gives 50 + 2.6
                ' = 52.6, which CInt rounds to bin 53, where X is 1.5.
                indx = CInt(halfLength + powerOffset / XResolution)
                ' Out-of-range samples are piled into the end bins instead of being dropped, so
                ' before clamping the bin percentages add up to 100.
                If indx < 0 Then
                    indx = 0
                ElseIf indx > tr.GetUpperBound(0) Then
                    indx = tr.GetUpperBound(0)
                End If
                ' As in CCDF, tr must arrive with all Y values at zero because counts are added to
                ' it.
                tr(indx).Y += 1
            Next i

            For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
                ' Each bin keeps its own percentage with no running sum, and empty bins become
                ' 0.0001 rather than 0.
                tr(i).Y = LIMIT_PERCENT(TOPERCENT(tr(i).Y / searchSampleCount))
            Next i
        Catch ex As Exception
            ' An exception, such as a zero XResolution making CInt overflow, leaves tr partly
            ' filled and AvgPwr possibly unset, so it is passed on to the caller.
            Debugger.Break()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the Single PDF, reading only Y from each sample.
    ''' </summary>
    Public Shared Sub PDF(ByRef tr() As PointF, _
                          ByVal smplsIn() As PointF, _
                          ByVal MIN_PWR As Single, _
                          ByVal MAX_PWR As Single, _
                          ByVal XResolution As Single, _
                          ByRef AvgPwr As Single)
        Dim one_half As Single = (XResolution / 2.0)
        Dim rangeResolution As Single = CSng((MAX_PWR - MIN_PWR) / (tr.Length - 1))
        Dim searchSampleCount As Single = smplsIn.Length
        Dim length As Single = tr.Length

        Try
            Dim powerOffset As Single
            Dim indx As Integer

            Dim avgMw As Single = 0
            For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
                avgMw += DBM2MW(smplsIn(i).Y)
            Next i
            Dim avgVal As Single = avgMw / smplsIn.Length
            avgVal = MW2DBM(avgVal)
            AvgPwr = avgVal

            Dim halfLength As Integer = CInt(tr.GetUpperBound(0) / 2)
            For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
                tr(i).X = CSng((i - halfLength) * XResolution)
            Next i

            For i As Integer = smplsIn.GetLowerBound(0) To smplsIn.GetUpperBound(0)
                powerOffset = smplsIn(i).Y - avgVal
                indx = CInt(halfLength + powerOffset / XResolution)
                If indx < 0 Then
                    indx = 0
                ElseIf indx > tr.GetUpperBound(0) Then
                    indx = tr.GetUpperBound(0)
                End If
                tr(indx).Y += 1
            Next i

            For i As Integer = tr.GetLowerBound(0) To tr.GetUpperBound(0)
                tr(i).Y = LIMIT_PERCENT(TOPERCENT(tr(i).Y / searchSampleCount))
            Next i
        Catch ex As Exception
            ' Pauses an attached debugger at the point of failure before the exception leaves this
            ' routine.
            Debugger.Break()
            ' A bare Throw rethrows the same exception with its original stack trace intact.
            Throw
        End Try
    End Sub
#End Region
End Class
