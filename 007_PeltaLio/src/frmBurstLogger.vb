' Logs burst measurements from one or more sources into a ten-column table, with support for
' pausing, saving, copying, deleting and hiding columns. AddSource stores each source in MS under
' its SN and routes its NewBurstData event to NewBurstData. NewBurstData formats each reading as a
' row and queues it in buff, and tmrBuff later moves the queued rows into lv in batches. Keyboard
' shortcuts and the toolbar buttons all go through HandleShortCut. Closing the form unhooks every
' stored source and sets IsClosed.
Imports System.Text
Imports System.IO

Public Class frmBurstLogger
    Implements IBurstMeasurementSink
    Private Const HELP_RECORDING_MEAS_ON As String = "Logging ON. Click ""Pause"" to halt"
    Private Const HELP_RECORDING_MEAS_OFF As String = "Logging Paused. ""Resume"" to continue"
    Private Const HELP_REcORDING_MEAS_BUTTON_TTT_ON As String = "Clicking pauses logging"
    Private Const HELP_REcORDING_MEAS_BUTTON_TTT_OFF As String = "Clicking resumes logging"
    ''' <summary>
    ''' The ampersand makes the following letter the button's access key, giving Alt+P or Alt+R.
    ''' </summary>
    Private Const PAUSE_STRING As String = "&Pause"
    Private Const RESUME_STRING As String = "&Resume"
    ''' <summary>
    ''' While True, NewBurstData drops incoming readings instead of queuing them, so nothing logged
    ''' during a pause appears after resuming.
    ''' </summary>
    Private blnPaused As Boolean = False
    ''' <summary>
    ''' Registered sources keyed by SN. AddSource creates it on first use, and Shown reads its first
    ''' entry with the 1-based index MS(1).
    ''' </summary>
    Private MS As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Row number shown in the first column. It advances only for readings that are actually logged
    ''' and is never reduced when rows are deleted.
    ''' </summary>
    Private cntr As Integer = 0
    ''' <summary>
    ''' Rows waiting for the next tmrBuff tick, keyed by their counter text. Each counter value is
    ''' new, so the keys never collide.
    ''' </summary>
    Private buff As New Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Used in Shown as the form position unless the first source is a frmMain.
    ''' </summary>
    Friend WriteOnly Property InitialLocation()
        Set(ByVal value)
            _initLocation = value
        End Set
    End Property
    Private _initLocation As Point
    Private _IsClodsed As Boolean = False
    ''' <summary>
    ''' Becomes True in FormClosed, which lets callers holding this form tell that it can no longer
    ''' take data.
    ''' </summary>
    Public ReadOnly Property IsClosed As Boolean
        Get
            Return _IsClodsed
        End Get
    End Property
    ''' <summary>
    ''' Builds one row per reading: counter, SN, frequency in GHz, offset and sweep with two
    ''' decimals, peak/avg/min with three, then date and time. That makes 10 fields, matching the 10
    ''' columns read by the export and copy routines.
    ''' </summary>
    Friend Sub NewBurstData(ByVal source As IBurstMeasurementSource, ByVal freq As Double, ByVal offset_us As Double, ByVal sweep_us As Double, ByVal peak As Double, ByVal avg As Double, ByVal min As Double)

        If (Not blnPaused) Then
            Dim i As System.Windows.Forms.ListViewItem = New ListViewItem
            Dim dt As Date = Now
            cntr += 1
            i.Text = cntr
            i.SubItems.Add(source.SN)
            ' Hz to GHz with six decimals, e.g. 2.45E9 gives "2.450000". The "#" drops a leading
            ' zero, so 5.0E8 gives ".500000".
            i.SubItems.Add((freq / 1.0E+09).ToString("###.000000"))
            i.SubItems.Add(offset_us.ToString("F2"))
            i.SubItems.Add(sweep_us.ToString("F2"))
            i.SubItems.Add(peak.ToString("F3"))
            i.SubItems.Add(avg.ToString("F3"))
            i.SubItems.Add(min.ToString("F3"))
            i.SubItems.Add(dt.ToShortDateString)
            ' Milliseconds are padded to three digits, e.g. "9:05:03.007".
            i.SubItems.Add(dt.ToString("H:mm:ss") & "." & dt.Millisecond.ToString("D3"))
            ' Only queued here. The row reaches lv on the next tmrBuff tick.
            buff.Add(i, i.Text)
        End If

    End Sub
    ''' <summary>
    ''' Looks the source up by SN, detaches its event handler and removes it from MS. Unknown
    ''' sources are ignored.
    ''' </summary>
    Public Sub RemoveSource(ByVal source As IBurstMeasurementSource) Implements IBurstMeasurementSink.RemoveSource

        If (MS.Count > 0) Then
            If (MS.Contains(source.SN)) Then
                RemoveHandler source.NewBurstData, AddressOf Me.NewBurstData
                MS.Remove(source.SN)
            End If
        End If

    End Sub
    Public Sub AddSource(ByVal source As IBurstMeasurementSource) Implements IBurstMeasurementSink.AddSource

        If (IsNothing(MS)) Then
            MS = New Microsoft.VisualBasic.Collection
        End If
        ' Collection.Add raises an error for an SN already present, and that happens before the
        ' handler is attached.
        MS.Add(source, source.SN)
        ' The status text shows only the most recently added source.
        Me.tsslSensor.Text = "    Sensor: SN = " & source.SN & ", Addr = " & source.Addr
        ' The title grows with each source, e.g. "Logger" becomes "Logger: 123" and then "Logger:
        ' 123: 456".
        Me.Text = Me.Text & ": " & source.SN
        AddHandler source.NewBurstData, AddressOf Me.NewBurstData

    End Sub
    Public Function Sources() As Microsoft.VisualBasic.Collection Implements IBurstMeasurementSink.Sources

        Return MS

    End Function
    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click

        ' Each click flips the state, and the label and button text are updated to match it.
        blnPaused = Not blnPaused

        If (blnPaused) Then
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_OFF
            cmdPause.Text = RESUME_STRING
        Else
            cmdPause.Text = PAUSE_STRING
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_ON
        End If

    End Sub
    Private Sub cmdSensors_Click(sender As Object, e As EventArgs)

        Dim mf As New frmMain

        MessageBox.Show("Fix this Alex...", "TODO", MessageBoxButtons.OK)

    End Sub

    Private Sub frmBurstLogger_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' When the first source is a frmMain, the logger opens offset by a quarter of that form's
        ' size. For example, a form at (100,200) of size 800x600 gives (300,350).
        If (MS.Count > 0) Then
            Dim F As Form = MS(1)

            If (TypeOf F Is frmMain) Then
                Dim M As frmMain = F
                _initLocation = New Point(M.Location.X + M.Width / 4, _
                                          M.Location.Y + M.Height / 4)

            End If

        End If

        ' When the first source is not a frmMain, the value set through InitialLocation is used.
        Me.Location = Me._initLocation

    End Sub
    Private Sub SaveDataToTextFile()

        Dim CSV As New StringBuilder, delimiter As String = vbTab

        ' FilterIndex is 1-based in the same order as these entries, which the Select Case below
        ' relies on.
        SaveFileDialog1.Filter = "Comma separated|*.csv|Tab separated|*.tab|Space separated|*.txt"

        If (SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then

            Select Case SaveFileDialog1.FilterIndex
                Case 1
                    delimiter = ","
                Case 2
                    delimiter = vbTab
                Case 3
                    ' The "txt" choice uses a run of spaces as the separator.
                    delimiter = "        "
                Case Else
                    delimiter = ","
            End Select

            CSV.Clear()

            ' Header and data lines all end with a trailing delimiter.
            CSV.AppendLine(Me.lv.Columns.Item(0).Text & delimiter & Me.lv.Columns.Item(1).Text & delimiter & Me.lv.Columns.Item(2).Text & delimiter & _
                           Me.lv.Columns.Item(3).Text & delimiter & Me.lv.Columns.Item(4).Text & delimiter & Me.lv.Columns.Item(5).Text & delimiter & _
                           Me.lv.Columns.Item(6).Text & delimiter & Me.lv.Columns.Item(7).Text & delimiter & Me.lv.Columns.Item(8).Text & delimiter & _
                           Me.lv.Columns.Item(9).Text & delimiter)

            ' With nothing selected every row is exported, otherwise only the selected rows.
            ' Hidden (zero-width) columns are still written.
            If (Me.lv.SelectedItems.Count <= 0) Then
                For Each i As ListViewItem In Me.lv.Items
                    CSV.AppendLine(i.SubItems(0).Text & delimiter & i.SubItems(1).Text & delimiter & i.SubItems(2).Text & delimiter & _
                                   i.SubItems(3).Text & delimiter & i.SubItems(4).Text & delimiter & i.SubItems(5).Text & delimiter & _
                                   i.SubItems(6).Text & delimiter & i.SubItems(7).Text & delimiter & i.SubItems(8).Text & delimiter & _
                                   i.SubItems(9).Text & delimiter)
                Next
            Else
                For Each i As ListViewItem In Me.lv.SelectedItems
                    CSV.AppendLine(i.SubItems(0).Text & delimiter & i.SubItems(1).Text & delimiter & i.SubItems(2).Text & delimiter & _
                                   i.SubItems(3).Text & delimiter & i.SubItems(4).Text & delimiter & i.SubItems(5).Text & delimiter & _
                                   i.SubItems(6).Text & delimiter & i.SubItems(7).Text & delimiter & i.SubItems(8).Text & delimiter & _
                                   i.SubItems(9).Text & delimiter)
                Next
            End If

            ' Passing False overwrites an existing file instead of appending to it.
            Using outfile As New StreamWriter(SaveFileDialog1.FileName, False)
                outfile.Write(CSV.ToString)
            End Using
        End If

    End Sub
    Private Sub SelectAllListViewItems()

        ' Focus is given first so the selection is shown highlighted. Begin/EndUpdate hold off
        ' redrawing until every row is selected.
        Me.lv.Focus()
        Me.lv.BeginUpdate()

        For i = 0 To lv.Items.Count - 1
            Me.lv.Items.Item(i).Selected = True
        Next

        Me.lv.EndUpdate()

    End Sub
    Private Sub DeleteSelectedListViewItems()

        If (Me.lv.SelectedItems.Count > 0) Then
            ' Removed rows leave gaps in the counter column because cntr is not renumbered.
            For Each i As ListViewItem In Me.lv.SelectedItems
                Me.lv.Items.Remove(i)
            Next
        End If

    End Sub
    Private Sub CopySelectedListViewItems()

        ' Same header and row-choice rules as SaveDataToTextFile, but always tab-separated, which
        ' suits pasting into spreadsheets.
        Dim CSVStr As New StringBuilder, delimiter As String = vbTab

        CSVStr.Clear()

        CSVStr.AppendLine(Me.lv.Columns.Item(0).Text & delimiter & Me.lv.Columns.Item(1).Text & delimiter & _
                          Me.lv.Columns.Item(2).Text & delimiter & Me.lv.Columns.Item(3).Text & delimiter & _
                          Me.lv.Columns.Item(4).Text & delimiter & Me.lv.Columns.Item(5).Text & delimiter & _
                          Me.lv.Columns.Item(6).Text & delimiter & Me.lv.Columns.Item(7).Text & delimiter & _
                          Me.lv.Columns.Item(8).Text & delimiter & Me.lv.Columns.Item(9).Text & delimiter)

        If (Me.lv.SelectedItems.Count <= 0) Then
            For Each i As ListViewItem In Me.lv.Items
                CSVStr.AppendLine(i.SubItems(0).Text & delimiter & i.SubItems(1).Text & delimiter & i.SubItems(2).Text & delimiter & _
                                  i.SubItems(3).Text & delimiter & i.SubItems(4).Text & delimiter & i.SubItems(5).Text & delimiter & _
                                  i.SubItems(6).Text & delimiter & i.SubItems(7).Text & delimiter & i.SubItems(8).Text & delimiter & _
                                  i.SubItems(9).Text & delimiter)
            Next
        Else
            For Each i As ListViewItem In Me.lv.SelectedItems
                CSVStr.AppendLine(i.SubItems(0).Text & delimiter & i.SubItems(1).Text & delimiter & i.SubItems(2).Text & delimiter & _
                                  i.SubItems(3).Text & delimiter & i.SubItems(4).Text & delimiter & i.SubItems(5).Text & delimiter & _
                                  i.SubItems(6).Text & delimiter & i.SubItems(7).Text & delimiter & i.SubItems(8).Text & delimiter & _
                                  i.SubItems(9).Text & delimiter)
            Next
        End If

        Clipboard.Clear()

        Clipboard.SetText(CSVStr.ToString)

    End Sub
    Private Sub tmrBuff_Tick(sender As Object, e As EventArgs) Handles tmrBuff.Tick
        ' The timer is stopped while draining so a slow batch cannot overlap the next tick, and it
        ' is restarted afterwards.
        tmrBuff.Enabled = False
        If (buff.Count > 0) Then
            Me.lv.BeginUpdate()
            ' The queued rows themselves: under Mono a clone's values are laid out on the first row.
            For Each l As ListViewItem In buff
                lv.Items.Add(l)
            Next
            ' Emptying buff after the loop keeps rows from being added twice on the next tick.
            buff.Clear()
            Me.lv.EndUpdate()
            ' Scrolls to the newest row after each batch.
            Me.lv.EnsureVisible(Me.lv.Items.Count - 1)
        End If
        tmrBuff.Enabled = True
    End Sub
    Private Sub HandleShortCut(ByVal e As KeyEventArgs)

        ' The Ctrl shortcuts act only when lv has at least one row, while Delete acts only when
        ' rows are selected.
        If (e.Control) Then
            If (Me.lv.Items.Count > 0) Then
                If (e.KeyCode = Keys.A) Then
                    SelectAllListViewItems()
                ElseIf (e.KeyCode = Keys.S) Then
                    SaveDataToTextFile()
                ElseIf (e.KeyCode = Keys.C) Then
                    CopySelectedListViewItems()
                End If
            End If
        Else
            If (e.KeyCode = Keys.Delete) Then
                If (Me.lv.SelectedItems.Count > 0) Then
                    DeleteSelectedListViewItems()
                End If
            End If
        End If

    End Sub
    Private Sub lv_KeyUp(sender As Object, e As KeyEventArgs) Handles lv.KeyUp
        ' Handled on KeyUp, so each shortcut fires once when the key is released.
        HandleShortCut(e)
    End Sub
    Private Sub frmBurstLogger_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        HandleShortCut(e)
    End Sub
    Private Sub frmBurstLogger_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        _IsClodsed = True
        If MS IsNot Nothing Then
            ' Detaching here stops sources from raising data into a closed form. MS itself is left
            ' filled.
            For Each source As IBurstMeasurementSource In MS
                RemoveHandler source.NewBurstData, AddressOf Me.NewBurstData
            Next
        End If
    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        ' The toolbar buttons build the matching key event so they share HandleShortCut's checks.
        ' For example, Save does nothing when lv is empty.
        HandleShortCut(New KeyEventArgs(Keys.Control Or Keys.S))
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        HandleShortCut(New KeyEventArgs(Keys.Delete))
    End Sub
    Private Sub CopyToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToolStripButton.Click
        HandleShortCut(New KeyEventArgs(Keys.Control Or Keys.C))
    End Sub
    ''' <summary>
    ''' handle clicking events for the data columns vis
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuColumnVisibility(sender As Object, e As EventArgs) Handles mnuIdx.Click, mnuSensor.Click, mnuFreqGHz.Click, mnuAvg_dBm.Click, mnuDate.Click, mnuTime.Click, SweeousecToolStripMenuItem.Click, PeakdBmToolStripMenuItem.Click, AveragedBmToolStripMenuItem.Click, MinimumdBmToolStripMenuItem.Click

        ' The menu item's Tag holds the column index, and that column's Tag holds the width to
        ' restore.
        Dim mmi As ToolStripMenuItem = sender, idx As Integer
        idx = mmi.Tag
        If (mmi.Checked = True) Then
            Me.lv.Columns(idx).Width = Me.lv.Columns(idx).Tag
        Else
            ' A hidden column keeps its data. Only its width becomes 0.
            Me.lv.Columns(idx).Width = 0
        End If
        Me.lv.Refresh()

    End Sub
End Class
