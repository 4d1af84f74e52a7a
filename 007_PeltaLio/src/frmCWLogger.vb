' Logs measurement readings from one or more sources into a list view and supports pausing,
' exporting, copying and deleting rows. NewCWData runs on each reading from an attached source and
' queues a formatted row in buff. tmrBuff_Tick later moves the queued rows into the list view in
' batches. Keyboard shortcuts and toolbar buttons all go through HandleShortCut, which picks the
' select-all, save, copy or delete routine. Sources are attached with AddSource and detached from
' events when the form closes.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text


Partial Public Class frmCWLogger
    Implements ICWMeasurementSink

    Private Const HELP_RECORDING_MEAS_ON As String = "Logging ON. Click ""Pause"" to halt"
    Private Const HELP_RECORDING_MEAS_OFF As String = "Logging Paused. ""Resume"" to continue"

    Private Const HELP_REcORDING_MEAS_BUTTON_TTT_ON As String = "Clicking pauses logging"
    Private Const HELP_REcORDING_MEAS_BUTTON_TTT_OFF As String = "Clicking resumes logging"

    ''' <summary>
    ''' The ampersand gives the button an Alt+P or Alt+R mnemonic; frmCWLogger_Shown compares the
    ''' button caption to RESUME_STRING to set the pause state.
    ''' </summary>
    Private Const PAUSE_STRING As String = "&Pause"
    Private Const RESUME_STRING As String = "&Resume"


    Private blnPaused As Boolean = False
    Private MS As Collection

    ''' <summary>
    ''' Row counter used as each row's index text and as its key in buff. It only ever increases, so
    ''' deleting rows does not reuse numbers.
    ''' </summary>
    Private cntr As Integer = 0
    ''' <summary>
    ''' Holds rows queued by NewCWData until the next timer tick adds them to the list view.
    ''' </summary>
    Private buff As New Collection


    Private _initLocation As Point

    Private blnIsClosed As Boolean = False


    ''' <summary>
    ''' A Nothing value gives a Point of (0,0). frmCWLogger_Shown may replace this value before it
    ''' is applied.
    ''' </summary>
    Friend WriteOnly Property InitialLocation()
        Set(value)
            '~~~ This property allows the initial placement of the forms to be set 
            If value Is Nothing Then
                _initLocation = New Point()
            Else
                _initLocation = value
            End If
        End Set
    End Property

    Friend Sub NewCWData(ByVal source As ICWMeasurementSource, ByVal freq As Double, ByVal value As Double)
        ' While paused, readings are dropped rather than queued, so nothing from the pause is
        ' shown after resuming.
        If blnPaused Then
            Exit Sub
        End If

        Dim lvi As New ListViewItem
        Dim d As Date = Now

        cntr += 1
        lvi.Text = cntr.ToString
        lvi.SubItems.Add(source.SN)
        ' Frequency is shown in GHz, for example 2450000000 / 1e9 = 2.45, formatted as "2.450000".
        lvi.SubItems.Add((freq / 1000000000).ToString("###.000000"))
        ' Three fixed decimals, so -12.3456 becomes "-12.346".
        lvi.SubItems.Add(value.ToString("F3"))
        lvi.SubItems.Add(d.ToShortDateString)
        ' Time is shown with milliseconds padded to three digits, for example 9:05:07.042.
        lvi.SubItems.Add(d.ToString("H:mm:ss") & "." & d.Millisecond.ToString("D3"))

        ' The key is the counter text, which is unique because cntr only increases. A repeated key
        ' would make Collection.Add throw.
        buff.Add(lvi, lvi.Text)

    End Sub

    Friend Function IsClosed() As Boolean
        Return blnIsClosed
    End Function

    ''' <summary>
    ''' Only the event handler is detached; the source stays in MS.
    ''' </summary>
    Public Sub RemoveSource(ByVal source As ICWMeasurementSource) Implements ICWMeasurementSink.RemoveSource
        RemoveHandler source.NewCWData, AddressOf NewCWData
    End Sub

    Public Sub AddSource(ByVal source As ICWMeasurementSource) Implements ICWMeasurementSink.AddSource
        If IsNothing(MS) Then
            MS = New Collection
        End If
        ' Sources are keyed by serial number, so adding a second source with the same SN throws.
        ' Each call adds the SN to the title bar, but the status strip shows only the most recent
        ' source.
        MS.Add(source, source.SN)
        MyBase.Text &= ": " & source.SN
        tsslSensor.Text = "    Sensor: SN = " & source.SN & ", Addr = " & source.Addr

        AddHandler source.NewCWData, AddressOf NewCWData

    End Sub

    Public Function Sources() As Collection Implements ICWMeasurementSink.Sources
        Return MS
    End Function

    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        If Not blnPaused Then
            blnPaused = True
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_OFF
            toolTips.SetToolTip(cmdPause, HELP_REcORDING_MEAS_BUTTON_TTT_OFF)
            cmdPause.Text = RESUME_STRING
        Else
            blnPaused = False
            cmdPause.Text = PAUSE_STRING
            toolTips.SetToolTip(cmdPause, HELP_REcORDING_MEAS_BUTTON_TTT_ON)
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_ON
        End If
        ' Returns focus to the form so its KeyUp shortcuts keep firing after the click.
        Me.Select()

    End Sub


    Private Sub cmdSensors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmMain
        MessageBox.Show("Fix this Sam...", "TODO", MessageBoxButtons.OK)
    End Sub

    Private Sub frmCWLogger_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        If MS.Count > 0 Then
            ' The first entry in MS is tested as a form; when it is a frmMain, the logger is
            ' offset a quarter of that form's size. For example, a parent at (100,50) sized
            ' 800x600 places the logger at (300,200).
            Dim parent As Form = MS.Item(1)
            If TypeOf (parent) Is frmMain Then
                Dim p As frmMain = parent
                _initLocation = New Point(p.Location.X + p.Width / 4, p.Location.Y + p.Height / 4)
            End If
        End If
        Me.Location = _initLocation

        ' Syncs the pause flag with the button caption the form starts with.
        blnPaused = (cmdPause.Text = RESUME_STRING)

    End Sub

#Region "Listview selection, clipboard Handling"


    Private Sub SelectAllListViewItems()
        lv.Focus()
        lv.BeginUpdate()

        For i As Integer = 0 To lv.Items.Count - 1
            lv.Items(i).Selected = True

        Next

        lv.EndUpdate()
    End Sub

    Private Sub SaveDataToTextFile()

        Dim sb As New StringBuilder
        Dim theDelimtier As String = vbTab

        SaveFileDialog1.Filter = "Comma separated|*.csv|Tab separated|*.tab|Space separated|*.txt"
        If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            ' FilterIndex is 1-based and follows the order of the Filter string.
            Select Case SaveFileDialog1.FilterIndex
                Case 1
                    theDelimtier = ","
                Case 2
                    theDelimtier = vbTab
                Case 3
                    theDelimtier = "        "


                Case Else
                    theDelimtier = ","

            End Select

            sb.Clear()

            ' Header row built from the six column captions. Every line, including this one, ends
            ' with a trailing delimiter.
            sb.AppendLine(lv.Columns(0).Text & theDelimtier & lv.Columns(1).Text & theDelimtier & lv.Columns(2).Text & theDelimtier & lv.Columns(3).Text & theDelimtier & lv.Columns(4).Text & theDelimtier & lv.Columns(5).Text & theDelimtier)
            ' With no selection, every row is exported; otherwise only the selected rows are.
            If lv.SelectedItems.Count <= 0 Then

                For Each lvi As ListViewItem In lv.Items
                    sb.AppendLine(lvi.SubItems(0).Text & theDelimtier & lvi.SubItems(1).Text & theDelimtier & lvi.SubItems(2).Text & theDelimtier & lvi.SubItems(3).Text & theDelimtier & lvi.SubItems(4).Text & theDelimtier & lvi.SubItems(5).Text & theDelimtier)

                Next

            Else
                For Each lvi As ListViewItem In lv.SelectedItems
                    sb.AppendLine(lvi.SubItems(0).Text & theDelimtier & lvi.SubItems(1).Text & theDelimtier & lvi.SubItems(2).Text & theDelimtier & lvi.SubItems(3).Text & theDelimtier & lvi.SubItems(4).Text & theDelimtier & lvi.SubItems(5).Text & theDelimtier)

                Next
            End If

            ' False overwrites any existing file instead of appending to it.
            Using writer As New StreamWriter(SaveFileDialog1.FileName, False)
                writer.Write(sb.ToString)
            End Using

        End If
    End Sub

    Private Sub DeleteSelectedListViewItems()
        lv.BeginUpdate()

        For Each lvi As ListViewItem In lv.SelectedItems
            lv.Items.Remove(lvi)
        Next

        lv.EndUpdate()

    End Sub

    Private Sub CopySelectedListViewItems()
        Dim sb As New StringBuilder
        ' Clipboard text always uses tabs and follows the same header and row layout as
        ' SaveDataToTextFile.
        Dim theDelimtier As String = vbTab

        sb.Clear()

        sb.AppendLine(lv.Columns(0).Text & theDelimtier & lv.Columns(1).Text & theDelimtier & lv.Columns(2).Text & theDelimtier & lv.Columns(3).Text & theDelimtier & lv.Columns(4).Text & theDelimtier & lv.Columns(5).Text & theDelimtier)
        If lv.SelectedItems.Count <= 0 Then

            For Each lvi As ListViewItem In lv.Items
                sb.AppendLine(lvi.SubItems(0).Text & theDelimtier & lvi.SubItems(1).Text & theDelimtier & lvi.SubItems(2).Text & theDelimtier & lvi.SubItems(3).Text & theDelimtier & lvi.SubItems(4).Text & theDelimtier & lvi.SubItems(5).Text & theDelimtier)

            Next

        Else
            For Each lvi As ListViewItem In lv.SelectedItems
                sb.AppendLine(lvi.SubItems(0).Text & theDelimtier & lvi.SubItems(1).Text & theDelimtier & lvi.SubItems(2).Text & theDelimtier & lvi.SubItems(3).Text & theDelimtier & lvi.SubItems(4).Text & theDelimtier & lvi.SubItems(5).Text & theDelimtier)

            Next
        End If

        Clipboard.Clear()
        Clipboard.SetText(sb.ToString)


    End Sub

#End Region

    Private Sub tmrBuff_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBuff.Tick
        ' The timer is stopped while the batch is added and restarted at the end, so ticks do not
        ' overlap.
        tmrBuff.Enabled = False

        If buff.Count > 0 Then
            lv.BeginUpdate()

            ' Rows are copied into the list in arrival order. The buffer is then emptied, so each
            ' reading appears once. The rows themselves: under Mono a clone's values are laid out on
            ' the first row.
            For Each l As ListViewItem In buff
                lv.Items.Add(l)

            Next

            buff.Clear()
            lv.EndUpdate()
            ' Scrolls to the newest row after each batch.
            lv.EnsureVisible(lv.Items.Count - 1)
        End If

        tmrBuff.Enabled = True

    End Sub

    Private Sub frmCWLogger_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        For Each S As ICWMeasurementSource In Me.MS
            RemoveSource(S)
            ' The flag is set inside the loop, so it becomes True only when MS holds at least one
            ' source.
            blnIsClosed = True
        Next

    End Sub

    Private Sub HandleShortCut(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then
            ' Ctrl shortcuts act only when the list has rows. Delete acts only when rows are
            ' selected.
            If lv.Items.Count > 0 Then
                If e.KeyCode = Keys.A Then
                    SelectAllListViewItems()
                ElseIf e.KeyCode = Keys.S Then
                    SaveDataToTextFile()
                ElseIf e.KeyCode = Keys.C Then
                    CopySelectedListViewItems()
                End If
            End If
        Else

            If e.KeyCode = Keys.Delete Then
                If lv.SelectedItems.Count > 0 Then
                    DeleteSelectedListViewItems()
                End If
            End If
        End If

    End Sub

    Private Sub lv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv.KeyUp
        HandleShortCut(e)

    End Sub
    Private Sub frmCWLogger_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp, cmdPause.KeyUp
        HandleShortCut(e)
    End Sub


    Private Sub mnuColumnVisibility(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAvg_dBm.Click, mnuDate.Click, mnuFreqGHz.Click, mnuIdx.Click, mnuSensor.Click, mnuTime.Click
        Dim m As ToolStripMenuItem = sender
        ' The menu item's Tag holds the column index. The column's own Tag holds the width it gets
        ' back when shown again, and a width of 0 hides it.
        Dim idx As Integer = CType(m.Tag, Long)
        If m.Checked Then
            lv.Columns(idx).Width = CType(lv.Columns(idx).Tag, Long)
        Else
            lv.Columns(idx).Width = 0
        End If
        lv.Refresh()


    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        '~~~ Simplest to reuse the global handler.
        HandleShortCut(New KeyEventArgs(Keys.S Or Keys.Control))
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        '~~~ Simplest to reuse the global handler.
        HandleShortCut(New KeyEventArgs(Keys.Delete))
    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        '~~~ Simplest to reuse the global handler.
        HandleShortCut(New KeyEventArgs(Keys.C Or Keys.Control))
    End Sub


End Class
