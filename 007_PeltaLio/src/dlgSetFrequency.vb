' A dialog for entering one frequency, checked against minimum and maximum limits that are always
' stored in GHz and shown in MHz or GHz. Callers should set MinFreqGHz and MaxFreqGHz first, then
' Units, then Freq, because the Units and Freq setters copy the limits into neFreq and the labels
' only at the moment they run. OK checks the entry against the scaled limits and either closes
' with an OK result or shows an error and leaves the dialog open. Loading pauses measurements
' through CAC, and each exit path resumes them.
Imports LBSerNumDev1
Imports LBSrqIO1

Public Class dlgSetFrequency
    Inherits System.Windows.Forms.Form


#Region "Frequency Limit data Variables - Can Be Set or Modified by other software code "
    ''' <summary>
    ''' Changing these limits alone does not update neFreq or the labels; a later Units or Freq
    ''' assignment does.
    ''' </summary>
    Dim mMaxFreq_GHz As Double
    Dim mMinFreq_GHz As Double

    ''' <summary>
    ''' The format "######0.0###" keeps one to four decimals, so a 0.5 GHz minimum in MHz becomes
    ''' 0.5 * 1000 = "500.0 MHz". For a units value other than MHz or GHz, the labels keep their
    ''' previous text.
    ''' </summary>
    Private Sub SetFreqLimitStrings()
        Select Case freqUnits
            Case GblThreadDecls.FRQ_UNITS.MHZ
                lblFreq.Text = "Frequency (MHz)"
                lblFreqLimits.Text = "(" & (mMinFreq_GHz * 1000.0#).ToString("######0.0###") & " MHz" & " to " & (mMaxFreq_GHz * 1000.0#).ToString("######0.0###") & " MHz)"
            Case GblThreadDecls.FRQ_UNITS.GHZ
                lblFreq.Text = "Frequency (GHz)"
                lblFreqLimits.Text = "(" & mMinFreq_GHz.ToString("######0.0###") & " GHz" & " to " & mMaxFreq_GHz.ToString("######0.0###") & " GHz)"
            Case Else
        End Select
    End Sub


    ' this procedure accepts the value of max or min frequency in GHz
    Property MaxFreqGHz() As Double
        Set(ByVal value As Double)
            mMaxFreq_GHz = value

        End Set
        Get
            MaxFreqGHz = mMaxFreq_GHz
        End Get
    End Property
    Property MinFreqGHz() As Double
        Set(ByVal value As Double)
            mMinFreq_GHz = value
        End Set
        Get
            MinFreqGHz = mMinFreq_GHz
        End Get
    End Property
#End Region


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim iScale As Object

        ' IIf returns an Object, so the comparisons below are late bound. MHz scales by 1000, and
        ' every other units value scales by 1.
        iScale = IIf(freqUnits = GblThreadDecls.FRQ_UNITS.MHZ, 1000, 1)

        ' The bounds are inclusive. For example, with limits of 2 and 18 GHz in MHz, an entry of
        ' 1500 is below 2 * 1000 = 2000 and is rejected, while exactly 2000 passes.
        If ((neFreq.DecimalValue < (mMinFreq_GHz * iScale)) Or (neFreq.DecimalValue > (mMaxFreq_GHz * iScale))) Then
            Dim msgText As String = ""
            Dim tempFreq As Double = 0.0#
            Select Case freqUnits
                Case GblThreadDecls.FRQ_UNITS.MHZ
                    msgText = "Set to a valid frequency and retry: " & ControlChars.CrLf & ControlChars.CrLf & (mMinFreq_GHz * 1000.0#).ToString("######0.0###") & " MHz" & " <= Frequency <= " & (mMaxFreq_GHz * 1000.0#).ToString("######0.0###") & " MHz"
                Case GblThreadDecls.FRQ_UNITS.GHZ
                    msgText = "Set to a valid frequency and retry: " & ControlChars.CrLf & ControlChars.CrLf & mMinFreq_GHz.ToString("######0.0###") & " GHz" & " <= Frequency <= " & mMaxFreq_GHz.ToString("######0.0###") & " GHz"
                Case Else
            End Select
            ' DialogResult is not set and the form stays open, so the user can correct the value
            ' and press OK again.
            MessageBox.Show(msgText, "Set Frequency", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CAC.ResumeMeasurements()
        Else

            ' The result is set before Close so the caller's ShowDialog returns OK; the caller
            ' then reads Freq in the current units.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            CAC.ResumeMeasurements()
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        CAC.ResumeMeasurements()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing with the title bar's X resumes the measurements too; after OK or Cancel the mutex is
    ''' already released and only the timers are set again.
    ''' </summary>
    Private Sub dlgSetFrequency_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Close from OK or Cancel also raises FormClosed, so ResumeMeasurements runs a second time
        ' on those paths.
        CAC.ResumeMeasurements()
    End Sub

#Region "Frequency Engineering Units Property - MHz or GHz (default) "
    Dim freqUnits As GblThreadDecls.FRQ_UNITS
    Friend Property Units() As GblThreadDecls.FRQ_UNITS
        Get
            Units = freqUnits
        End Get
        Set(ByVal value As GblThreadDecls.FRQ_UNITS)
            ' The limits are scaled from the GHz fields as they are now, so MinFreqGHz and
            ' MaxFreqGHz must already be set.
            freqUnits = value
            Select Case freqUnits
                Case GblThreadDecls.FRQ_UNITS.MHZ
                    neFreq.MaximumResolution = 10
                    neFreq.MininumResolution = 1
                    neFreq.LowerLimit = mMinFreq_GHz * 1000
                    neFreq.UpperLimit = mMaxFreq_GHz * 1000
                    SetFreqLimitStrings()
                    neFreq.Refresh()
                Case GblThreadDecls.FRQ_UNITS.GHZ
                    neFreq.MaximumResolution = 10
                    neFreq.MininumResolution = 1
                    neFreq.UpperLimit = mMaxFreq_GHz
                    neFreq.LowerLimit = mMinFreq_GHz
                    SetFreqLimitStrings()
                    neFreq.Refresh()
                Case Else

            End Select
        End Set

    End Property
#End Region

    ''' <summary>
    ''' Holds the last value the Freq setter accepted, in whatever units were active at the time.
    ''' </summary>
    Dim lastValidValue As Double = 0.0#
    Property Freq() As Double
        Get
            ' The value comes back in the current display units, not GHz; in MHz mode it might be
            ' 2500 rather than 2.5.
            Freq = neFreq.DecimalValue
        End Get
        Set(ByVal value As Double)
            ' The incoming value is read in the current units, so Units must be assigned first.
            ' With limits of 2 to 18 GHz in MHz mode, 2500 is accepted, while 25000 is ignored and
            ' the control keeps its prior value.
            Select Case freqUnits
                Case GblThreadDecls.FRQ_UNITS.MHZ
                    neFreq.MaximumResolution = 10
                    neFreq.MininumResolution = 1
                    neFreq.LowerLimit = mMinFreq_GHz * 1000.0#
                    neFreq.UpperLimit = mMaxFreq_GHz * 1000.0#
                    SetFreqLimitStrings()
                    If ((value >= (mMinFreq_GHz * 1000.0#)) And (value <= (mMaxFreq_GHz * 1000.0#))) Then
                        lastValidValue = value
                        neFreq.DecimalValue = CDec(value)
                    Else
                        'ignore invalid commands or set points
                    End If
                Case GblThreadDecls.FRQ_UNITS.GHZ
                    neFreq.MaximumResolution = 10
                    neFreq.MininumResolution = 1
                    neFreq.UpperLimit = mMaxFreq_GHz
                    neFreq.LowerLimit = mMinFreq_GHz
                    SetFreqLimitStrings()
                    neFreq.Refresh()
                    If ((value >= (mMinFreq_GHz * 1.0#)) And (value <= (mMaxFreq_GHz * 1.0#))) Then
                        lastValidValue = value
                        neFreq.DecimalValue = CDec(value)
                    Else
                        'ignore invalid commands or set points
                    End If
                Case Else

            End Select
            neFreq.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Each dialog instance creates its own controller, and the pause in Load and the resumes on
    ''' exit all go through it.
    ''' </summary>
    Friend CAC As New CChangeAttributeController
    ''' <summary>
    ''' Measurements pause here. Cancel and closing resume them, and OK resumes them whether the value
    ''' is accepted or rejected.
    ''' </summary>
    Private Sub dlgSetFrequency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pausing happens in Load, so measurements stay paused only while the form is shown.
        CAC.PauseMeasurements()
        neFreq.MaximumResolution = 10
        neFreq.MininumResolution = 1
    End Sub
End Class
