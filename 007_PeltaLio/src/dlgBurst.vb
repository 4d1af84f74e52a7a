''' <summary>
''' Dialog that reads burst power (peak, average and minimum in dBm) from the device at addr, either
''' once or repeatedly on tmrMeas. It shows the readings, raises NewBurstData and can append them as
''' tab-separated lines to a log file. Measure brackets each device call with CAC.PauseMeasurements
''' and ResumeMeasurements so the main form's own measurements stop meanwhile. measInProgress and
''' stopMeasuring coordinate closing: a close while busy is cancelled and retried by tmrShutDown.
''' lclFrmMain must be set before the dialog loads, because Load wires CAC to it.
''' </summary>
Public Class dlgBurst
    Implements IBurstMeasurementSource
    Private measInProgress As Boolean = False
    Private stopMeasuring As Boolean = False
    Private loggingJustStarted As Boolean = False
    Private addr As Integer     '*** address of device
    Private trgSrc As Integer = 0 ' **** 0 internal automatic **** else external TTL
    Private delayUSEC As Integer = 0
    Private measTimeUSEC As Integer = 2
    ''' <summary>
    ''' Last peak, average and minimum handed to LB_MeasureBurst_DBM and displayed after a positive
    ''' result; -70 is only their starting value.
    ''' </summary>
    Private pk As Double = -70
    Private avg As Double = -70
    Private min As Double = -70

    Friend lclFrmMain As frmMain
    Friend CAC As New CChangeAttributeController
    Friend lclBurstLog As frmBurstLogger
    Public Event NewBurstData As IBurstMeasurementSource.NewBurstDataEventHandler Implements IBurstMeasurementSource.NewBurstData
    Public Event Disconnect As IBurstMeasurementSource.DisconnectEventHandler

    Friend Property Address As Integer
        Get
            Return addr
        End Get
        Set(value As Integer)
            addr = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the address from the main form through CAC, not from the addr field that Address sets.
    ''' </summary>
    Public ReadOnly Property Addr1 As Integer Implements IBurstMeasurementSource.Addr
        Get
            Return CAC.myFrmMain.Addr
        End Get
    End Property

    Public ReadOnly Property SN As String Implements IBurstMeasurementSource.SN
        Get
            Return CAC.myFrmMain.SN
        End Get
    End Property

    ''' <summary>
    ''' Picks the step from offset plus sweep time: under 20000 gives 2, under 100000 gives 10,
    ''' under 500000 gives 50, otherwise 100. For example, offset 5000 and sweep 20000 total 25000,
    ''' so the step is 10.
    ''' </summary>
    Private Function Resolution() As Decimal
        Dim stepUSEC As Decimal

        Dim totTime As Decimal = udOffsetTime.Value + udSweepTime.Value
        If totTime < 20000 Then
            stepUSEC = 2
        ElseIf totTime < 100000 Then
            stepUSEC = 10
        ElseIf totTime < 500000 Then
            stepUSEC = 50
        Else
            stepUSEC = 100
        End If

        Return stepUSEC
    End Function

    ''' <summary>
    ''' Columns are in the same order as MeasurementText, so the two can be pasted or logged
    ''' together.
    ''' </summary>
    Private Function MeasurementTextHeader() As String
        Return "" & vbNewLine _
            & "Trg: " & vbTab & _
            "Freq (GHz)" & vbTab & _
            "Offset uSec" & vbTab & _
            "Sweep uSec" & vbTab & _
            "Res uSec" & vbTab & _
            "Pk dBm" & vbTab & _
            "Avg dBm" & vbTab & _
            "Min dBm" & vbTab
    End Function
    ''' <summary>
    ''' Trigger, offset and sweep are the values captured by the last Measure, but resolution and
    ''' the three readings come from the current controls. A frequency of 2450000000 prints as
    ''' 2.450000.
    ''' </summary>
    Private Function MeasurementText() As String
        Return "" _
         & CStr(IIf(0 = trgSrc, "Int Auto", "Ext TTL")) & vbTab _
         & (lclFrmMain.dblFrequency / 1000000000.0).ToString("###.000000") & vbTab _
         & delayUSEC.ToString & vbTab _
         & measTimeUSEC.ToString & vbTab _
         & Resolution.ToString & vbTab _
         & txtPk.Text & vbTab _
         & txtAvg.Text & vbTab _
         & txtMin.Text & vbTab
    End Function
    Private Sub Measure()
        ' Returns before touching the device once a stop has been requested, clearing the busy
        ' flag so a pending close can finish.
        If stopMeasuring Then
            tmrMeas.Enabled = False
            btnStart.Enabled = Not tmrMeas.Enabled
            measInProgress = False
            Exit Sub
        End If
        ' Captures the control values so the device call, event and log line all use the same
        ' settings.
        trgSrc = CInt(IIf(rbTrgInternalAuto.Checked, 0, 1))
        delayUSEC = Convert.ToInt32(udOffsetTime.Value)
        measTimeUSEC = Convert.ToInt32(udSweepTime.Value)
        Dim res As Integer
        measInProgress = True
        CAC.PauseMeasurements()
        res = LB_MeasureBurst_DBM(addr, delayUSEC, measTimeUSEC, trgSrc, pk, avg, min)

        ' Raised whatever res is, so listeners also receive the values after a non-positive
        ' result.
        RaiseEvent NewBurstData(Me, lclFrmMain.dblFrequency, delayUSEC, measTimeUSEC, pk, avg, min)
        CAC.ResumeMeasurements()
        measInProgress = False
        ' A positive res shows the readings; otherwise each box falls back to the text in its Tag.
        If res > 0 Then
            txtPk.Text = pk.ToString("##0.000")
            txtAvg.Text = avg.ToString("##0.000")
            txtMin.Text = min.ToString("##0.000")
        Else
            txtPk.Text = txtPk.Tag.ToString
            txtAvg.Text = txtAvg.Tag.ToString
            txtMin.Text = txtMin.Tag.ToString
        End If

        ' Appends to the file, creating it when only its folder exists; with a blank path or a
        ' missing folder nothing is written.
        If chkLoggingOn.Checked And txtPathAndFile.Text.Trim.Length > 0 Then
            If My.Computer.FileSystem.FileExists(txtPathAndFile.Text) Then
                Dim sw As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(txtPathAndFile.Text, True)
                ' Writes the column header once, on the first logged line after the logging box
                ' was toggled.
                If (loggingJustStarted) Then
                    loggingJustStarted = False
                    sw.WriteLine(vbTab & MeasurementTextHeader())
                End If
                sw.WriteLine(Now.ToShortTimeString & vbTab & MeasurementText)
                sw.Close()
                sw.Dispose()
            ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetFileInfo(txtPathAndFile.Text).DirectoryName) Then
                Dim sw As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(txtPathAndFile.Text, True)
                If (loggingJustStarted) Then
                    loggingJustStarted = False
                    sw.WriteLine(vbTab & MeasurementTextHeader())
                End If
                sw.WriteLine(Now.ToShortTimeString & vbTab & MeasurementText)
                sw.Close()
                sw.Dispose()
            End If
        End If

        ' Checked again because a stop may have been requested while this measurement ran.
        If stopMeasuring Then
            tmrMeas.Enabled = False
            btnStart.Enabled = Not tmrMeas.Enabled
        End If
    End Sub
    ''' <summary>
    ''' Hands control back to the main form first, then cancels the close while measuring and lets
    ''' tmrShutDown close later.
    ''' </summary>
    Private Sub dlgBurst_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        lclFrmMain.Enabled = True
        lclFrmMain.RestoreMeasurementTimer()
        If tmrMeas.Enabled Or measInProgress Then
            stopMeasuring = True
            tmrShutDown.Enabled = True
            e.Cancel = True
        End If
    End Sub
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        If Not stopMeasuring Then
            If chkContinuous.Checked Then
                ' Interval in ms is the larger of 200 and (offset + sweep) / 1000. For example,
                ' 300000 total gives 300 ms, while 50000 total gives 50, so 200 is used.
                tmrMeas.Interval = CInt(IIf(Convert.ToDouble(udOffsetTime.Value + udSweepTime.Value) / 1000.0 < 200.0, 200, Convert.ToDouble(udOffsetTime.Value + udSweepTime.Value) / 1000.0))
                tmrMeas.Enabled = True
                btnStart.Enabled = Not tmrMeas.Enabled
            Else
                Measure()
            End If
        End If
    End Sub
    Private Sub tmrMeas_Tick(sender As Object, e As EventArgs) Handles tmrMeas.Tick
        ' Blocks the UI thread for 100 ms on every tick.
        Threading.Thread.Sleep(100)
        If stopMeasuring Then
            tmrMeas.Enabled = False
            btnStart.Enabled = Not tmrMeas.Enabled
        End If
        ' Skips this tick if the previous measurement has not returned, and refreshes the interval
        ' from the current controls.
        If Not measInProgress Then
            tmrMeas.Interval = CInt(IIf(Convert.ToDouble(udOffsetTime.Value + udSweepTime.Value) / 1000.0 < 200.0, 200, Convert.ToDouble(udOffsetTime.Value + udSweepTime.Value) / 1000.0))
            Measure()
        End If
    End Sub
    ''' <summary>
    ''' Fires repeatedly until no measurement is running. Close then passes FormClosing because
    ''' tmrMeas is already off.
    ''' </summary>
    Private Sub tmrShutDown_Tick(sender As Object, e As EventArgs) Handles tmrShutDown.Tick
        tmrMeas.Enabled = False
        If Not measInProgress Then Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Copies the header and the current result line to the clipboard as text.
        My.Computer.Clipboard.SetText(MeasurementTextHeader() & vbNewLine & MeasurementText())
    End Sub

    Private Sub udOffsetTime_ValueChanged(sender As Object, e As EventArgs) Handles udOffsetTime.ValueChanged, udSweepTime.ValueChanged
        Dim newIncrVal As Decimal = Resolution()

        ' When the step changes, both boxes get the new increment and are rounded to a multiple of
        ' it. For example, offset 1234 with step 10 becomes 1230. Setting Value re-enters this
        ' handler.
        If udOffsetTime.Value <> newIncrVal Or udOffsetTime.Increment <> newIncrVal Then

            udOffsetTime.Increment = newIncrVal
            udOffsetTime.Value = Convert.ToInt32(udOffsetTime.Value / udOffsetTime.Increment) * udOffsetTime.Increment

            udSweepTime.Increment = newIncrVal
            ' Sweep is never rounded below one step; for example, 3 with step 10 rounds to 0 and
            ' is raised to 10.
            udSweepTime.Value = CDec(IIf(Convert.ToInt32(udSweepTime.Value / udSweepTime.Increment) * udSweepTime.Increment < udSweepTime.Increment, udSweepTime.Increment, Convert.ToInt32(udSweepTime.Value / udSweepTime.Increment) * udSweepTime.Increment))
        End If

        If txtRes.Text <> newIncrVal.ToString("##0.0") Then
            txtRes.Text = newIncrVal.ToString("##0.0")
        End If
    End Sub

    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        ' Accepts the chosen name only if the file exists or its folder does, so Measure can
        ' append or create it.
        If openLogFile.ShowDialog = DialogResult.OK Then
            If My.Computer.FileSystem.FileExists(openLogFile.FileName) Then
                txtPathAndFile.Text = openLogFile.FileName
            ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetFileInfo(openLogFile.FileName).DirectoryName) Then
                txtPathAndFile.Text = openLogFile.FileName
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unchecking continuous mode stops a running series immediately and re-enables Start.
    ''' </summary>
    Private Sub chkContinuous_CheckedChanged(sender As Object, e As EventArgs) Handles chkContinuous.CheckedChanged
        If tmrMeas.Enabled Then
            If Not chkContinuous.Checked Then
                tmrMeas.Enabled = False
                btnStart.Enabled = Not tmrMeas.Enabled
            End If
        End If
    End Sub

    Private Sub chkLoggingOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkLoggingOn.CheckedChanged
        ' Set on any toggle, on or off, so the next logged write starts with a header.
        loggingJustStarted = True
    End Sub

    ''' <summary>
    ''' Shares the main form and its measurement mutex with CAC, which Measure relies on to pause
    ''' and resume.
    ''' </summary>
    Private Sub dlgBurst_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CAC.myFrmMain = lclFrmMain
        CAC.lclSystemMtx = lclFrmMain.gblSysMeasMtx
        lclBurstLog = CAC.myFrmMain.frmBurstLog1
        If Not IsNothing(CAC.myFrmMain.frmBurstLog1) Then
            If CAC.myFrmMain.frmBurstLog1.Visible Then
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        lclFrmMain.OpenBurstLogger()
    End Sub


End Class
