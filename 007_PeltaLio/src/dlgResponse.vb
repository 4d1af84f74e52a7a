' Edits a list of frequency and amplitude response points. The list box holds the working data:
' each row is a 10-character padded frequency in GHz with three decimals, four spaces, then a
' padded amplitude. CorrectionData converts between those rows and a ResponsePoints array in Hz.
' Adding, deleting, clearing and pasting all end in SendTrace, which parses the rows and redraws
' them on the optional frmRespGraph window. Clipboard copy and paste use the delimiter stored in
' the Tag of whichever of tsmiTab or tsmiComma is checked.
Imports LB2_Declarations
Public Class dlgResponse

    ''' <summary>
    ''' Holds the last array set through CorrectionData or rebuilt by its getter; the list box, not
    ''' this field, is the live data while the dialog is open.
    ''' </summary>
    Private m_CorrData() As LB2_Declarations.ResponsePoints
    ''' <summary>
    ''' Graph window, created only by btnShowGraph; it may be Nothing, so every use checks it first.
    ''' </summary>
    Private frm As frmRespGraph

    ''' <summary>
    ''' Rebuilds the rows from m_CorrData, converting Hz to GHz. For example, 2.5e9 Hz and -3 become
    ''' "     2.500" &amp; "    " &amp; "    -3.000". When m_CorrData is Nothing, the list is left
    ''' cleared.
    ''' </summary>
    Private Sub AddCurrentDataToList()
        Me.lstData.Items.Clear()
        If Not m_CorrData Is Nothing Then
            If m_CorrData.Length > 0 Then
                For Each entry As ResponsePoints In m_CorrData
                    Me.lstData.Items.Add((entry.Frequency / 1000000000.0).ToString("#0.000").PadLeft(10) & "    " & (entry.Amplitude).ToString("#0.000").PadLeft(10))
                Next
            Else
                Me.lstData.Items.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks from the last index down so that removing a row does not shift the indices still to be
    ''' visited.
    ''' </summary>
    Private Sub DeleteSelectedItems()
        Dim Itm As Long

        If Me.lstData.Items.Count > 0 Then
            For Itm = Me.lstData.Items.Count - 1 To 0 Step -1
                If Me.lstData.GetSelected(Itm) Then
                    Me.lstData.Items.RemoveAt(Itm)
                End If
            Next
        End If

        ' Runs even when nothing was selected, so the graph is always redrawn.
        SendTrace()
    End Sub
    ''' <summary>
    ''' Adds a row only when neither input reports an error. Duplicates are found by comparing
    ''' formatted text, so values are matched at three-decimal precision: 1.0004 and 1.0001 both
    ''' become "1.000". New rows are appended at the end, unsorted.
    ''' </summary>
    Private Sub AddCurrentItem()
        Dim strLine As String
        If Not Me.neFreq.InputErrorPresent And Not Me.neLevel.InputErrorPresent Then
            Dim Itm As Long
            strLine = Me.neFreq.DecimalValue.ToString("#0.000").PadLeft(10) & "    " & Me.neLevel.DecimalValue.ToString("#0.000").PadLeft(10)
            If Me.lstData.Items.Count > 0 Then
                For Itm = 0 To Me.lstData.Items.Count - 1
                    If strLine = Me.lstData.Items(Itm) Then
                        MsgBox("Point with this frequency and offset exits...duplicate points not allowed", MsgBoxStyle.Critical, "Response")
                        Me.neFreq.Focus()
                        Return
                    ElseIf strLine.Substring(0, 10) = Me.lstData.Items(Itm).Substring(0, 10) Then
                        MsgBox("Point with this frequency exists...duplicate frequency points not allowed", MsgBoxStyle.Critical, "Response")
                        Me.neFreq.Focus()
                        Return
                    End If
                Next Itm
            End If

            Me.lstData.Items.Add(Me.neFreq.DecimalValue.ToString("#0.000").PadLeft(10) & "    " & Me.neLevel.DecimalValue.ToString("#0.000").PadLeft(10))
            SendTrace()
        End If
    End Sub
    Private Sub ClearCurrentItems()
        Me.lstData.Items.Clear()
        SendTrace()
    End Sub
    ''' <summary>
    ''' Replaces the whole list with the clipboard contents. The text is split on CR, and Trim then
    ''' removes the LF left over from CRLF line ends. Lines without exactly two numeric fields are
    ''' skipped silently. If no line parses, an empty array is set and the list ends up empty.
    ''' </summary>
    Private Sub PasteFromClipboard()
        Dim CorrectDataTemp(-1) As LB2_Declarations.ResponsePoints
        Dim strClip As String

        strClip = Clipboard.GetText
        strClip = strClip.Trim
        If strClip.Length < 2 Then
            MessageBox.Show("String appears to be too short", "Paste Response Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The delimiter comes from the checked menu item's Tag, which must hold a single
        ' character.
        Dim Delim As Char = IIf(Me.tsmiTab.Checked, Me.tsmiTab.Tag, Me.tsmiComma.Tag)

        If InStr(strClip, Delim.ToString) <= 0 Then
            MessageBox.Show("Unable to find the delimiter in the clipboard string...copy a new string or change the delimiter", "Paste Response Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim clipLines() As String = strClip.Split(ControlChars.Cr)

        If clipLines.Length > 0 Then
            Dim mult As Double = 1.0
            Dim Found As Boolean = False
            For i As Long = 0 To clipLines.GetUpperBound(0)
                Dim fields() As String = clipLines(i).Trim.Split(Delim)
                If fields.Length = 2 Then
                    If IsNumeric(fields(0)) And IsNumeric(fields(1)) Then
                        ' The unit is decided from the first valid line only and then applied to
                        ' every line. A first frequency of 2.5 is read as GHz (2.5e9 Hz), 100 as
                        ' MHz (1e8 Hz), and 5e9 as Hz.
                        If Not Found Then
                            'setup the multiplier
                            If CDbl(fields(0)) >= 1000000 Then
                                mult = 1.0
                            ElseIf CDbl(fields(0)) >= 10 Then
                                mult = 1000000.0
                            Else
                                mult = 1000000000.0
                            End If

                            Found = True
                        End If
                        ' CorrectDataTemp starts empty (bound -1) and grows by one slot for each
                        ' accepted point.
                        ReDim Preserve CorrectDataTemp(CorrectDataTemp.GetUpperBound(0) + 1)
                        CorrectDataTemp(CorrectDataTemp.GetUpperBound(0)).Frequency = CDbl(fields(0)) * mult
                        CorrectDataTemp(CorrectDataTemp.GetUpperBound(0)).Amplitude = CDbl(fields(1))
                    End If
                End If
            Next
            Me.CorrectionData = CorrectDataTemp.Clone
            AddCurrentDataToList()
            SendTrace()
        Else
            MessageBox.Show("Data to copy appears to be empty", "Paste Response Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Writes frequencies in Hz, not the GHz shown in the list, one point per CRLF line. A copy
    ''' whose first frequency is at least 1 MHz therefore pastes back unscaled.
    ''' </summary>
    Private Sub CopyToClipboard()
        Dim Delim As Char = IIf(Me.tsmiTab.Checked, Me.tsmiTab.Tag, Me.tsmiComma.Tag)

        ' Refreshes m_CorrData from the current rows through the getter, which returns Nothing for
        ' an empty list.
        m_CorrData = Me.CorrectionData

        If Me.lstData.Items.Count > 0 And Not IsNothing(m_CorrData) Then
            If m_CorrData.GetUpperBound(0) >= 0 Then
                Dim sbCopyText As New System.Text.StringBuilder

                For i As Long = 0 To m_CorrData.GetUpperBound(0)
                    sbCopyText.Append(m_CorrData(i).Frequency.ToString & Delim.ToString & m_CorrData(i).Amplitude.ToString & ControlChars.CrLf)
                Next
                Clipboard.SetText(sbCopyText.ToString)
            End If
        Else
            MessageBox.Show("No data available to copy", "Copy Response Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Both limits are copied into neFreq only at Load, so they must be set before the dialog is
    ''' shown. MaxFreq also chooses the graph's x-axis range.
    ''' </summary>
    Private mMinFreq_GHz As Double = 0.01
    Private mMaxFreq_GHz As Double = 10.0
    Public Property MaxFreqGHz() As Double
        Get
            Return mMaxFreq_GHz
        End Get
        Set(ByVal value As Double)
            mMaxFreq_GHz = value
        End Set
    End Property
    Public Property MinFreqGHz() As Double
        Get
            Return mMinFreq_GHz
        End Get
        Set(ByVal value As Double)
            mMinFreq_GHz = value
        End Set
    End Property
    ''' <summary>
    ''' Closes a visible graph before returning OK, then unloads it, so no graph window outlives the
    ''' dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        If (frm IsNot Nothing) AndAlso frm.Visible Then
            frm.Close()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        If (frm IsNot Nothing) Then
            frm.UnloadMe()
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        If (frm IsNot Nothing) Then
            frm.UnloadMe()
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Unloads the graph even when the dialog is disposed without passing through OK or Cancel.
    ''' </summary>
    Private Sub dlgResponse_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        If (frm IsNot Nothing) Then
            frm.UnloadMe()
        End If
    End Sub

    Private Sub dlgResponse_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (frm IsNot Nothing) AndAlso frm.Visible Then
            frm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the form and both numeric inputs. Ctrl+A selects all rows, Ctrl with plus adds,
    ''' Ctrl+D or Ctrl with minus deletes the selection, Ctrl+C copies and Ctrl+V pastes.
    ''' </summary>
    Private Sub dlgResponse_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, neFreq.KeyDown, neLevel.KeyDown

        If e.Control = True Then
            If e.KeyCode = Keys.A Then
                If Me.lstData.Items.Count > 0 Then
                    For i As Long = 0 To Me.lstData.Items.Count - 1
                        Me.lstData.SetSelected(i, True)
                    Next
                End If

            ElseIf e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus Then
                'Key:=Addd or add
                AddCurrentItem()

            ElseIf e.KeyCode = Keys.D Or e.KeyCode = Keys.Subtract Then
                'Delete or subtract
                DeleteSelectedItems()

            ElseIf e.KeyCode = Keys.C Then
                'c or C: copy
                CopyToClipboard()

            ElseIf e.KeyCode = Keys.V Then
                'v or V: paste
                PasteFromClipboard()
            End If
        Else
            ' Enter adds a row only while the level input has focus, as tracked by
            ' bln_nLevelHasFocus.
            If e.KeyCode = Keys.Enter Then
                If bln_nLevelHasFocus Then
                    AddCurrentItem()

                    'In addtion to add the current row to the list we will attempt to increment the current values so that the next row can be added quickly
                    'This assumes that there are  atleast two rows existing...if not just set focus to the neFreq window 
                    If Me.lstData.Items.Count >= 2 Then
                        ' After Trim, element 0 is the frequency text. If the add was rejected as
                        ' a duplicate, these are simply the two earlier last rows.
                        Dim strItmPrevious() As String = CStr(Me.lstData.Items(Me.lstData.Items.Count - 2)).Trim.Split(CChar(" "))
                        Dim strItmCurrent() As String = CStr(Me.lstData.Items(Me.lstData.Items.Count - 1)).Trim.Split(CChar(" "))

                        If (IsNumeric(strItmPrevious(0)) And IsNumeric(strItmCurrent(0))) Then
                            ' Extrapolates the step between the last two rows. With rows at 1.000
                            ' and 1.500, the next frequency offered is 2.000.
                            Me.neFreq.DecimalValue = 2 * CDec(strItmCurrent(0)) - CDec(strItmPrevious(0))
                        End If
                    End If

                    Me.neFreq.Focus()
                End If
            ElseIf e.KeyCode = Keys.Delete Then
                DeleteSelectedItems()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills the list from data set before showing, applies the frequency limits, and sets default
    ''' inputs of 1.0 GHz and level 0.001 within -200 to 200.
    ''' </summary>
    Private Sub dlgResponse_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AddCurrentDataToList()


        Me.neFreq.LowerLimit = MinFreqGHz
        Me.neFreq.UpperLimit = MaxFreqGHz
        Me.neFreq.DecimalValue = 1.0

        Me.neLevel.LowerLimit = -200
        Me.neLevel.UpperLimit = 200.0
        Me.neLevel.DecimalValue = 0.001

    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs)
        AddCurrentItem()
    End Sub

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs)
        ClearCurrentItems()
    End Sub

    Private Sub Cancel_Button_Disposed(sender As Object, e As System.EventArgs) Handles Cancel_Button.Disposed
        If (frm IsNot Nothing) Then
            frm.UnloadMe()
        End If
    End Sub

    ''' <summary>
    ''' Parses each row: X is the first 10 characters (GHz), and Y is the rest, the spacing plus
    ''' amplitude, trimmed. An empty list clears the trace instead. Nothing is sent when no graph
    ''' exists.
    ''' </summary>
    Private Sub SendTrace()
        Dim TracePts() As System.Drawing.PointF

        If Me.lstData.Items.Count > 0 Then
            ReDim TracePts(Me.lstData.Items.Count - 1)
            For i As Long = 0 To TracePts.GetUpperBound(0)
                TracePts(i).X = CDbl(Me.lstData.Items(i).ToString.Substring(0, 10).Trim)
                TracePts(i).Y = CDbl(Me.lstData.Items(i).ToString.Substring(10, Me.lstData.Items(i).ToString.Length - 10).Trim)
            Next
            If Not frm Is Nothing Then
                frm.SetAndDrawTrace(TracePts)
            End If

        Else
            If Not frm Is Nothing Then
                frm.ClearTrace()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Get rebuilds the array from the rows, converting GHz back to Hz, so precision is limited to
    ''' 1 MHz and to 0.001 in amplitude. It returns Nothing, not an empty array, when the list is
    ''' empty.
    ''' </summary>
    Friend Property CorrectionData() As LB2_Declarations.ResponsePoints()
        Get
            If lstData.Items.Count > 0 Then
                ReDim m_CorrData(lstData.Items.Count - 1)
                For i As Long = 0 To m_CorrData.GetUpperBound(0)
                    m_CorrData(i).Frequency = CDbl(Me.lstData.Items(i).ToString.Substring(0, 10).Trim) * 1000000000.0
                    m_CorrData(i).Amplitude = CDbl(Me.lstData.Items(i).ToString.Substring(10, Me.lstData.Items(i).ToString.Length - 10).Trim)
                Next
            Else
                m_CorrData = Nothing
            End If

            Return m_CorrData
        End Get
        Set(ByVal value As LB2_Declarations.ResponsePoints())
            Me.lstData.Items.Clear()

            ' The value must be an array rather than Nothing, since it is cloned. The clone keeps
            ' later changes by the caller out of this dialog.
            m_CorrData = value.Clone
            AddCurrentDataToList()


        End Set
    End Property

    Private Sub btnShowGraph_Click(sender As System.Object, e As System.EventArgs) Handles btnShowGraph.Click

        ' Reuses the current graph only while it is visible; a hidden or closed one is replaced.
        If frm Is Nothing Then
            frm = New frmRespGraph
        Else
            If frm.Visible = False Then
                frm = New frmRespGraph
            End If
        End If

        ' Rounds the axis up to 10, 20 or 30 GHz; for example, MaxFreqGHz 15 gives 20 and 25 gives
        ' 30.
        frm.SetXMax(IIf(mMaxFreq_GHz <= 10.0, 10, IIf(mMaxFreq_GHz <= 20.0, 20, 30)))

        frm.Visible = True
        SendTrace()

    End Sub

    Private Sub dlgResponse_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the dialog becomes visible, any graph left from an earlier showing is hidden,
        ' unloaded and dropped.
        If Me.Visible Then
            If Not frm Is Nothing Then
                frm.Visible = False
                frm.UnloadMe()
                frm = Nothing

            End If
        End If
        If (frm IsNot Nothing) AndAlso frm.Visible Then
            frm.Close()
        End If
    End Sub

    ''' <summary>
    ''' One handler for both items keeps exactly one of tab and comma checked.
    ''' </summary>
    Private Sub tsmiComma_Click(sender As System.Object, e As System.EventArgs) Handles tsmiTab.Click, tsmiComma.Click
        Me.tsmiTab.Checked = (sender Is Me.tsmiTab)
        Me.tsmiComma.Checked = (sender Is Me.tsmiComma)
    End Sub

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        CopyToClipboard()
    End Sub

    Private Sub btnPaste_Click(sender As System.Object, e As System.EventArgs) Handles btnPaste.Click
        PasteFromClipboard()
    End Sub

    Private Sub tsmiAdd_Click(sender As System.Object, e As System.EventArgs) Handles tsmiAdd.Click
        AddCurrentItem()
    End Sub

    ''' <summary>
    ''' Deletes only the selected rows, not the whole list.
    ''' </summary>
    Private Sub tsmiClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiClear.Click
        DeleteSelectedItems()
    End Sub

    ''' <summary>
    ''' Set by neLevel's Enter and cleared by its Leave, so the Enter key knows where focus is.
    ''' </summary>
    Private bln_nLevelHasFocus As Boolean = False
    Private Sub neLevel_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles neLevel.Enter
        bln_nLevelHasFocus = True
    End Sub
    Private Sub neLevel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles neLevel.Leave
        bln_nLevelHasFocus = False
    End Sub

End Class
