Imports WindowsApplication1

Public Class DialogTests

    ' A control of the form, found by its designer name.
    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches nested containers too; an unmatched name makes the (0) index throw, and a
        ' control of another type makes CType throw.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' Once a window titled title is open (a modal dialog or message box), act on it from the same message loop.
    Private Shared Sub WhenShown(ByVal title As String, ByVal act As Action(Of Form))
        ' The timer's Tick is raised through the message loop that a blocking modal call keeps
        ' pumping, so the handler can reach the window while ShowDialog or PerformClick is still
        ' waiting; it polls every 50 ms.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' The match is on the exact window text, and hidden forms are
                                 ' skipped.
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = title AndAlso x.Visible)
                                 If f Is Nothing Then Exit Sub
                                 ' Stopping before act keeps a later tick from acting a second
                                 ' time while act is still running.
                                 tmr.Stop()
                                 act(f)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Builds the point field by field; the correction value goes into Amplitude.
    ''' </summary>
    Private Shared Function Pt(ByVal freq As Double, ByVal corr As Double) As LB2_Declarations.ResponsePoints
        Dim p As LB2_Declarations.ResponsePoints
        p.Frequency = freq : p.Amplitude = corr
        Return p
    End Function

    ''' <summary>
    ''' Response is set in Hz, but the up-downs and list work in MHz: 100000000 Hz lists as 100.000.
    ''' Adding 300 MHz gives three points, and deleting index 0 (100 MHz) leaves 200 and 300 MHz,
    ''' which read back as 200000000 and 300000000 Hz.
    ''' </summary>
    <Fact>
    Public Sub Response_InHz_ListedInMHz_AfterAddAndDelete_ComesBackInHzWithNumPts()
        Using dlg As New RgrTst_SetGetResponse
            dlg.Show()
            dlg.Response = {Pt(100000000.0, -1.5), Pt(200000000.0, 2)}
            Ctl(Of NumericUpDown)(dlg, "udFreq").Value = 300
            Ctl(Of NumericUpDown)(dlg, "udCorr").Value = 0.5D
            Ctl(Of Button)(dlg, "btnAdd").PerformClick()
            Ctl(Of ListBox)(dlg, "lstResponse").SelectedIndex = 0
            Ctl(Of Button)(dlg, "btnDelete").PerformClick()
            Assert.Equal(2, dlg.numPts)
            Assert.Equal({"   200.000          2.000", "   300.000          0.500"}, Ctl(Of ListBox)(dlg, "lstResponse").Items.Cast(Of String))
            Assert.Equal({200000000.0, 300000000.0}, dlg.Response.Select(Function(p) p.Frequency))
            Assert.Equal({2.0, 0.5}, dlg.Response.Select(Function(p) p.Amplitude))
        End Using
    End Sub

    <Fact>
    Public Sub DuplicateFrequency_IsRefused()
        Using dlg As New RgrTst_SetGetResponse
            dlg.Show()
            ' Set skips a point whose frequency is already listed; Add refuses it with a message.
            dlg.Response = {Pt(100000000.0, -1.5), Pt(100000000.0, 3)}
            Ctl(Of NumericUpDown)(dlg, "udFreq").Value = 100
            Dim shown As Boolean
            ' This is registered before the click because PerformClick blocks until the message
            ' box is closed.
            WhenShown("Respose", Sub(box)
                                     shown = True
                                     box.Close()
                                 End Sub)
            Ctl(Of Button)(dlg, "btnAdd").PerformClick()
            Assert.True(shown)
            ' Only the first 100 MHz point survived Set, and the refused Add left the count at 1
            ' and that point's amplitude at -1.5.
            Assert.Equal(1, dlg.numPts)
            Assert.Equal(-1.5, dlg.Response(0).Amplitude)
        End Using
    End Sub

    <Fact>
    Public Sub PulseRef_HandsBackEditedValues_AndCancelSaysSo()
        Using dlg As New RgrTst_SetPulseRef
            ' These values are set before ShowDialog and are expected to appear in the dialog's
            ' controls.
            dlg.Addr = 7 : dlg.Pulse = -10.25 : dlg.Peak = -3 : dlg.Avg = -20 : dlg.DCRef = 0.1
            Dim addrShown As String = ""
            WhenShown("SetPulseRef VB.NET", Sub(f)
                                                addrShown = Ctl(Of Label)(f, "lblAddr").Text
                                                Ctl(Of TextBox)(f, "txtPeak").Text = "-2.5"
                                                Ctl(Of Button)(f, "OK_Button").PerformClick()
                                            End Sub)
            Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            Assert.Equal("7", addrShown)
            Assert.Equal({-10.25, -2.5, -20, 0.1}, {dlg.Pulse, dlg.Peak, dlg.Avg, dlg.DCRef})
            ' The dialog is shown again; a form closed after ShowDialog is hidden, not disposed.
            WhenShown("SetPulseRef VB.NET", Sub(f) Ctl(Of Button)(f, "Cancel_Button").PerformClick())
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
        End Using
    End Sub

End Class
