' Shows a live, pausable table of pulse power readings pushed by measurement sources, and lets the
' user hide columns, select, delete, copy or save rows. AddSource stores each source in MS, keyed
' by its SN, and subscribes NewData to its NewPulseData event; RemoveSource and FormClosed detach
' that handler. Keyboard keys and toolbar buttons all pass through HandleShortCut, so the same
' rules about empty lists and selections apply to each. Copy and save share one layout: a header
' of the ten column titles, then one line per row, taking only the selected rows when any are
' selected. When first shown, the form places itself relative to the first source if that source
' is a frmMain, and otherwise at InitialLocation.
Imports System.IO
Imports System.Text
Public Class frmPulseLogger
    Implements IPulseMeasurementSink

#Region "Declarations"

    ''' <summary>
    ''' Help-label texts and cmdPause tooltips that cmdPause_Click swaps on each toggle.
    ''' </summary>
    Const HELP_RECORDING_MEAS_ON As String = "Logging ON. Click ""Pause"" to halt"
    Const HELP_RECORDING_MEAS_OFF As String = "Logging Paused. ""Resume"" to continue"
    Const HELP_REcORDING_MEAS_BUTTON_TTT_ON As String = "Clicking pauses logging"
    Const HELP_REcORDING_MEAS_BUTTON_TTT_OFF As String = "Clicking resumes logging"

    ''' <summary>
    ''' The ampersand makes the next letter the button's access key, so Alt+P pauses and Alt+R
    ''' resumes.
    ''' </summary>
    Const PAUSE_STRING As String = "&Pause"
    Const RESUME_STRING As String = "&Resume"

    ''' <summary>
    ''' When True, NewData drops incoming readings instead of logging them; only cmdPause_Click
    ''' changes it.
    ''' </summary>
    Dim blnPaused As Boolean = False
    ''' <summary>
    ''' Registered sources keyed by SN, created on the first AddSource call; Collection.Add throws
    ''' if the same SN is added twice.
    ''' </summary>
    Dim MS As Collection
    ''' <summary>
    ''' Running row number shown in the first column. It advances only for readings that are logged
    ''' while unpaused and is not reset when rows are deleted, so the numbers can have gaps.
    ''' </summary>
    Dim cntr As Integer = 0

#End Region

#Region "Interface stuff"


    ''' <summary>
    ''' Becomes True once FormClosed has run.
    ''' </summary>
    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return _IsClodsed
        End Get
    End Property

    ''' <summary>
    ''' Takes a boxed Point, and the cast throws for any other type. frmPulseLogger_Shown applies
    ''' the stored value unless the first source is a frmMain.
    ''' </summary>
    Friend WriteOnly Property InitialLocation() As Object
        Set(ByVal value As Object)
            _initLocation = CType(value, Point)
        End Set
    End Property

    ''' <summary>
    ''' Handler for each source's NewPulseData event. It builds one row of ten cells: counter,
    ''' source SN, frequency in GHz, five readings with three decimals, date and time to the
    ''' millisecond. The save and copy routines read exactly SubItems 0 to 9, so any cell added or
    ''' removed here must be matched there.
    ''' </summary>
    Friend Sub NewData(ByVal source As IPulseMeasurementSource, ByVal freq As Double, ByVal pulse As Double, ByVal peak As Double, ByVal avg As Double, ByVal dc As Double, ByVal crF As Double)
        If Not blnPaused Then

            Dim DT As Date = Now

            cntr += 1
            Dim idx As Integer = lv.Items.Add(cntr.ToString()).Index

            lv.Items(idx).SubItems.Add(source.SN)
            ' Converts Hz to GHz with six decimals; for example 2.45E9 gives "2.450000", while 5E8
            ' gives ".500000" because the # placeholders print no leading zero.
            lv.Items(idx).SubItems.Add((freq / 1.0E9).ToString("###.000000")) ' GHz
            lv.Items(idx).SubItems.Add(pulse.ToString("F3"))
            lv.Items(idx).SubItems.Add(peak.ToString("F3"))
            lv.Items(idx).SubItems.Add(avg.ToString("F3"))
            lv.Items(idx).SubItems.Add(dc.ToString("F3"))
            lv.Items(idx).SubItems.Add(crF.ToString("F3"))

            lv.Items(idx).SubItems.Add(DT.ToShortDateString())
            ' The H pattern gives no leading zero for the hour, so 9:05:03 plus 7 ms gives
            ' "9:05:03.007"; D3 pads the milliseconds to three digits.
            lv.Items(idx).SubItems.Add(DT.ToString("H:mm:ss") + "." + DT.Millisecond.ToString("D3"))
            ' Scrolls so the newest row stays in view.
            lv.EnsureVisible(lv.Items.Count - 1)

        End If
    End Sub

    ''' <summary>
    ''' Only detaches the event handler; the source remains in MS.
    ''' </summary>
    Public Sub RemoveSource(ByVal source As IPulseMeasurementSource) Implements IPulseMeasurementSink.RemoveSource
        RemoveHandler source.NewPulseData, AddressOf NewData
    End Sub

    ''' <summary>
    ''' Each added source also appends ": SN" to the window title, while the status label shows only
    ''' the most recently added sensor.
    ''' </summary>
    Public Sub AddSource(ByVal source As IPulseMeasurementSource) Implements IPulseMeasurementSink.AddSource
        If IsNothing(MS) Then MS = New Collection

        MS.Add(source, source.SN)
        Me.Text = Me.Text + ": " + source.SN
        tsslSensor.Text = "    Sensor: SN = " + source.SN + ", Addr = " + CStr(source.Addr)

        AddHandler source.NewPulseData, AddressOf NewData
    End Sub

    Public Function Sources() As Collection Implements IPulseMeasurementSink.Sources
        Return Nothing
    End Function
#End Region

#Region "GUI Events"

    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click
        ' Each click flips the state, then sets the caption, tooltip and help label to describe
        ' the new state.
        blnPaused = Not blnPaused
        If blnPaused Then
            cmdPause.Text = RESUME_STRING
            toolTips.SetToolTip(cmdPause, HELP_REcORDING_MEAS_BUTTON_TTT_OFF)
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_OFF
        Else
            cmdPause.Text = PAUSE_STRING
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_ON
            toolTips.SetToolTip(cmdPause, HELP_REcORDING_MEAS_BUTTON_TTT_ON)
        End If

    End Sub

    Private Sub cmdSensors_Click(sender As Object, e As EventArgs)
        Dim x As New frmMain
        MessageBox.Show("Fix this Max...", "TODO", System.Windows.Forms.MessageBoxButtons.OK)
    End Sub
#End Region

#Region "Delete, copy and save functions"

    ''' <summary>
    ''' Selecting items raises lv.SelectedIndexChanged; BeginUpdate and EndUpdate suppress
    ''' repainting while the rows are selected one by one.
    ''' </summary>
    Private Sub SelectAllListViewItems()
        'this will call lv.SelectedIndexChanged()
        lv.Focus()
        lv.BeginUpdate()
        For idx As Integer = 0 To lv.Items.Count - 1
            lv.Items(idx).Selected = True
        Next

        lv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Removed rows keep no placeholder, and the remaining rows keep their original numbers.
    ''' </summary>
    Private Sub DeleteSelectedListViewItems()
        'this will call lv.SelectedIndexChanged()
        If lv.SelectedItems.Count > 0 Then
            For Each selItem As ListViewItem In lv.SelectedItems
                lv.Items.Remove(selItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes rows to a file the user chooses, replacing any existing file; cancelling the dialog
    ''' writes nothing.
    ''' </summary>
    Private Sub SaveDataToTextFile()

        ' Configure save file dialog box
        SaveFileDialog1.Filter = "Comma separated|*.csv|Tab separated|*.tab|Space separated|*.txt"

        ' Show save file dialog box and process its result
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Save document 
            Dim strOut As New StringBuilder
            Dim separator As String 'for .csv, .tab, .txt 
            ' FilterIndex is 1-based and follows the order of the filter string: 1 is comma for
            ' csv, 2 is tab, 3 is eight spaces for txt.
            Select Case SaveFileDialog1.FilterIndex
                Case 1
                    separator = ","c
                Case 2
                    separator = ControlChars.Tab
                Case 3
                    separator = "        " ' 8 Spaces
                Case Else
                    separator = ","c
            End Select

            ' write headers
            strOut.Clear()
            ' Every header and data line ends with a trailing separator after the tenth field.
            strOut.AppendLine(lv.Columns(0).Text + separator + _
                              lv.Columns(1).Text + separator + _
                              lv.Columns(2).Text + separator + _
                              lv.Columns(3).Text + separator + _
                              lv.Columns(4).Text + separator + _
                              lv.Columns(5).Text + separator + _
                              lv.Columns(6).Text + separator + _
                              lv.Columns(7).Text + separator + _
                              lv.Columns(8).Text + separator + _
                              lv.Columns(9).Text + separator)

            ' write values
            If lv.SelectedItems.Count <= 0 Then
                ' With no selection every row is written; otherwise only the selected rows are
                ' written, in SelectedItems order.
                For Each itm As ListViewItem In lv.Items
                    strOut.AppendLine(itm.SubItems(0).Text + separator + _
                                      itm.SubItems(1).Text + separator + _
                                      itm.SubItems(2).Text + separator + _
                                      itm.SubItems(3).Text + separator + _
                                      itm.SubItems(4).Text + separator + _
                                      itm.SubItems(5).Text + separator + _
                                      itm.SubItems(6).Text + separator + _
                                      itm.SubItems(7).Text + separator + _
                                      itm.SubItems(8).Text + separator + _
                                      itm.SubItems(9).Text + separator)
                Next
            Else
                For Each itm As ListViewItem In lv.SelectedItems
                    strOut.AppendLine(itm.SubItems(0).Text + separator + _
                                      itm.SubItems(1).Text + separator + _
                                      itm.SubItems(2).Text + separator + _
                                      itm.SubItems(3).Text + separator + _
                                      itm.SubItems(4).Text + separator + _
                                      itm.SubItems(5).Text + separator + _
                                      itm.SubItems(6).Text + separator + _
                                      itm.SubItems(7).Text + separator + _
                                      itm.SubItems(8).Text + separator + _
                                      itm.SubItems(9).Text + separator)
                Next
            End If
            ' Save text in file specified in SaveFileDialog filename property 
            Using sw As New StreamWriter(SaveFileDialog1.FileName, False)
                ' The writer was opened with append set to False, and Using closes the file even
                ' if Write throws.
                sw.Write(strOut.ToString())
            End Using
        End If
    End Sub

    Private Sub CopySelectedListViewItems()
        'this will use Clipboard class.

        Dim strOut As New StringBuilder
        ' Uses the same header and row layout as the save routine but always separates with tabs.
        Dim separator As String = ControlChars.Tab

        strOut.Clear()
        strOut.AppendLine(lv.Columns(0).Text + separator + _
                          lv.Columns(1).Text + separator + _
                          lv.Columns(2).Text + separator + _
                          lv.Columns(3).Text + separator + _
                          lv.Columns(4).Text + separator + _
                          lv.Columns(5).Text + separator + _
                          lv.Columns(6).Text + separator + _
                          lv.Columns(7).Text + separator + _
                          lv.Columns(8).Text + separator + _
                          lv.Columns(9).Text + separator)

        ' write values
        If lv.SelectedItems.Count <= 0 Then
            Dim lastIdx As Integer = lv.Items.Count - 1
            For Each itm As ListViewItem In lv.Items
                strOut.AppendLine(itm.SubItems(0).Text + separator + _
                                  itm.SubItems(1).Text + separator + _
                                  itm.SubItems(2).Text + separator + _
                                  itm.SubItems(3).Text + separator + _
                                  itm.SubItems(4).Text + separator + _
                                  itm.SubItems(5).Text + separator + _
                                  itm.SubItems(6).Text + separator + _
                                  itm.SubItems(7).Text + separator + _
                                  itm.SubItems(8).Text + separator + _
                                  itm.SubItems(9).Text + separator)

            Next
        Else
            For Each itm As ListViewItem In lv.SelectedItems
                strOut.AppendLine(itm.SubItems(0).Text + separator + _
                                  itm.SubItems(1).Text + separator + _
                                  itm.SubItems(2).Text + separator + _
                                  itm.SubItems(3).Text + separator + _
                                  itm.SubItems(4).Text + separator + _
                                  itm.SubItems(5).Text + separator + _
                                  itm.SubItems(6).Text + separator + _
                                  itm.SubItems(7).Text + separator + _
                                  itm.SubItems(8).Text + separator + _
                                  itm.SubItems(9).Text + separator)
            Next
        End If

        Clipboard.Clear()
        ' Replaces the clipboard contents with the whole table text as plain text.
        Clipboard.SetText(strOut.ToString)
    End Sub
#End Region

#Region "Keyboard shortcuts for delete, copy and save "

    ''' <summary>
    ''' Ctrl+A, Ctrl+S and Ctrl+C act only when the list has rows, so saving or copying an empty
    ''' list does nothing. Delete without Ctrl removes the selected rows; Ctrl+Delete does nothing
    ''' because the Control branch has no Delete case.
    ''' </summary>
    Private Sub HandleShortCut(ByVal e As KeyEventArgs)

        If e.Control Then
            If lv.Items.Count > 0 Then
                If e.KeyCode = Keys.A Then
                    Call SelectAllListViewItems()
                    Exit Sub
                End If

                If e.KeyCode = Keys.S Then
                    Call SaveDataToTextFile()
                    Exit Sub
                End If

                If e.KeyCode = Keys.C Then
                    Call CopySelectedListViewItems()
                    Exit Sub
                End If
            End If
        Else
            If e.KeyCode = Keys.Delete Then
                If lv.SelectedItems.Count > 0 Then
                    Call DeleteSelectedListViewItems()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' KeyUp from both the list and the form runs the same shortcut logic.
    ''' </summary>
    Private Sub lv_KeyUp(sender As Object, e As KeyEventArgs) Handles lv.KeyUp
        HandleShortCut(e)
    End Sub

    Private Sub frmPulseLogger_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        HandleShortCut(e)
    End Sub

    ''' <summary>
    ''' Marks the form closed and detaches NewData from the event of every source stored in MS.
    ''' </summary>
    Private Sub frmPulseLogger_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        _IsClodsed = True
        If MS IsNot Nothing Then
            For Each src As IPulseMeasurementSource In MS
                RemoveSource(src)
            Next
        End If
    End Sub
#End Region

#Region "ToolStrip button events"

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        ' Toolbar buttons build synthetic key events so they follow the shortcut rules: Save and
        ' Copy are ignored on an empty list, and Delete acts only on a selection.
        HandleShortCut(New KeyEventArgs(Keys.S Or Keys.Control))
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        HandleShortCut(New KeyEventArgs(Keys.Delete))
    End Sub

    Private Sub CopyToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToolStripButton.Click
        HandleShortCut(New KeyEventArgs(Keys.C Or Keys.Control))
    End Sub
#End Region

#Region "Column visibility"
    ''' <summary>
    ''' Shared handler for the ten column menu items. Each menu item's Tag holds its column index,
    ''' and each column's Tag holds its normal width. Checking an item restores that width and
    ''' unchecking it sets the width to 0, which hides the column. For example, the item with Tag 3
    ''' toggles column 3, the pulse column.
    ''' </summary>
    Private Sub mnuColumnVisibility(sender As Object, e As EventArgs) Handles mnuIdx.CheckStateChanged, _
        mnuSensor.CheckStateChanged, mnuFreqGHz.CheckStateChanged, mnuPulse_dBm.CheckStateChanged, mnuPeak_dBm.CheckStateChanged, _
        mnuAvg_dBm.CheckStateChanged, mnuDC_perCent.CheckStateChanged, mnuCrest_dB.CheckStateChanged, mnuDate.CheckStateChanged, _
        mnuTime.CheckStateChanged
        Dim sen As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Tag is an Object; converting it through CLng and then CInt accepts both numeric and
        ' numeric-string tags.
        Dim idx As Integer = CInt(CLng(sen.Tag))

        If (sen.Checked) Then
            lv.Columns(idx).Width = CInt(CLng(lv.Columns(idx).Tag))
        Else
            lv.Columns(idx).Width = 0
        End If
        lv.Refresh()
    End Sub
#End Region

#Region "Starting location"

    ''' <summary>
    ''' Backing fields for IsClosed and InitialLocation.
    ''' </summary>
    Private _IsClodsed As Boolean = False
    Private _initLocation As Point
    Private Sub frmPulseLogger_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' MS(1) is the first added source because Collection indexes start at 1. It serves as a
        ' position reference only when it is also a frmMain.
        If MS.Count > 0 Then
            Dim parentF As Form = MS(1)
            If TypeOf parentF Is frmMain Then
                Dim f As frmMain = CType(parentF, frmMain)
                ' Offsets the form by a quarter of frmMain's size: a frmMain at (100, 200) sized
                ' 800 by 600 places this form at (300, 350).
                _initLocation = New Point(f.Location.X + f.Width / 4, f.Location.Y + f.Height / 4)
            End If
        End If
        ' If no frmMain reference applied, this uses the value set through InitialLocation, or (0,
        ' 0) if it was never set.
        Me.Location = _initLocation

    End Sub


#End Region

End Class
