''' <summary>
''' Holds one plotted trace as a PointF array together with the Markers and Gates objects drawn over
''' it, and finds peaks in its Y values. Data enters through the constructor or NewTrace, which copy
''' the array and set the validity flag, or through CopyNewTraceData, which overwrites the data in
''' place and then re-snaps markers and gates to the new points. The peak finders scan forward for a
''' rise and then a fall of at least the excursion criterion; the Get*Peaks functions turn the
''' indices they return into points. Paint draws the trace clipped to the grid, then snaps and
''' paints markers 0–9 and gates 0–4.
''' </summary>
Public Class Trace

#Region "     Private Members"
   ''' <summary>
   ''' Minimum Y change, in trace units, that counts as a rise into a peak or a fall out of one; no
   ''' member here changes it.
   ''' </summary>
   Private Const DEFAULT_PK_EXCURSION_CRIT As Double = 3.0
   ''' <summary>
   ''' Set only by CloneTrace, and only when it accepts an array of at least two points;
   ''' CopyNewTraceData leaves it as it is, and GridBoundTrace returns Nothing while it is False.
   ''' </summary>
   Private m_validTrace As Boolean = False
   Private m_trace() As PointF = New PointF() {}
   ''' <summary>
   ''' Working copy built by IndexOfPeaksThreshold with Y floored at the threshold; only
   ''' NextPeakThreshold reads it.
   ''' </summary>
   Private m_thresholdTrace() As PointF = New PointF() {}
   Private m_traceColor As Color = Color.LimeGreen
   ''' <summary>
   ''' Marker settings live here; the properties below just forward the index to this object, and
   ''' the loops in this class visit indices 0 to 9.
   ''' </summary>
   Private m_mkrs As New Markers()
   ''' <summary>
   ''' Gate settings; the loops in this class visit gates 0 to 4.
   ''' </summary>
   Private m_gates As New Gates()
   Private m_pkExcursionCrit As Double = DEFAULT_PK_EXCURSION_CRIT

#End Region

#Region "     Public Members"

   Public Function MarkerIsVisible(ByVal idx As Integer, ByVal grid As GridDefinition) As Boolean
      Return m_mkrs.IsVisible(idx, grid)
   End Function


   Public Function GateIsVisible(ByVal idx As Integer, ByVal grid As GridDefinition) As Boolean
      Return m_gates.IsVisible(idx, grid)
   End Function


   ''' <summary>
   ''' Turns off only indices 0 to 9, the same range that Paint and CopyNewTraceData visit.
   ''' </summary>
   Public Sub AllMarkersOff()
      Dim j As Integer

      For j = 0 To 9
         m_mkrs.MkrState(j) = Markers.MkrStates.OFF
      Next j

   End Sub


   Public Property ActiveMkr() As Integer
      Get
         Return m_mkrs.ActiveMarker
      End Get
      Set(ByVal Value As Integer)
         m_mkrs.ActiveMarker = Value
      End Set
   End Property


   ''' <summary>
   ''' Default property, so a caller can write trace(idx) to read or set a marker's state.
   ''' </summary>
   Default Public Property MkrState(ByVal idx As Integer) As Markers.MkrStates
      Get
         Return m_mkrs.MkrState(idx)
      End Get
      Set(ByVal Value As Markers.MkrStates)
         m_mkrs.MkrState(idx) = Value
      End Set
   End Property

   Public Property MkrSize(ByVal idx As Integer) As Markers.MkrSizes
      Get
         Return m_mkrs.MkrSize(idx)
      End Get
      Set(ByVal Value As Markers.MkrSizes)
         m_mkrs.MkrSize(idx) = Value
      End Set
   End Property

   Public Property MkrStyle(ByVal idx As Integer) As GPCartGrid.MkrStyles
      Get
         Return m_mkrs.MkrStyle(idx)
      End Get
      Set(ByVal Value As GPCartGrid.MkrStyles)
         m_mkrs.MkrStyle(idx) = Value
      End Set
   End Property

   Public Property MkrColor(ByVal idx As Integer) As Color
      Get
         Return m_mkrs.MkrColor(idx)
      End Get
      Set(ByVal Value As Color)
         m_mkrs.MkrColor(idx) = Value
      End Set
   End Property

   Public Property MkrPos(ByVal idx As Integer) As PointF
      Get
         Return m_mkrs.MkrPos(idx)
      End Get
      Set(ByVal Value As PointF)
         m_mkrs.MkrPos(idx) = Value
      End Set
   End Property

   ''' <summary>
   ''' Returns the index of the highest point of the first complete peak after startIdx, or -1.
   ''' Example with the criterion 3 and Y = 0,1,5,4,7,3,2: idx 2 rises 5 above the valley at idx 0,
   ''' so a peak starts; idx 4 (7) becomes the new top; idx 5 falls 7-3=4 below it, so 4 is
   ''' returned. The last element is never examined because scanning stops once nextIdx reaches the
   ''' upper bound, and a peak that has no fall of 3 before the end also yields -1.
   ''' </summary>
   Public Function NextPeak(ByVal startIdx As Long) As Long
      Dim found As Boolean
      Dim inPeak As Boolean
      Dim valley As Boolean

      found = False
      inPeak = False
      valley = False

      Dim lastValleyIdx As Long
      Dim lastPeakIdx As Long
      Dim nextIdx As Long
      Dim maxTestVal As Double
      Dim minTestVal As Double

      Dim upperBound As Long
      ' An empty trace gives -1 here, so the first step already ends the search and -1 is
      ' returned.
      upperBound = m_trace.GetUpperBound(0)

      lastValleyIdx = startIdx
      lastPeakIdx = startIdx
      nextIdx = startIdx

      'initialize valley (looking for a peak)
      lastValleyIdx = startIdx

      ' First phase: keep track of the lowest point seen so far and stop as soon as a point is at
      ' least the criterion above it.
      Do
         nextIdx += 1

         If nextIdx >= upperBound Then
            valley = True
         Else
            maxTestVal = m_trace(CInt(nextIdx)).Y - m_trace(CInt(lastValleyIdx)).Y

            'test for peak
            If maxTestVal >= m_pkExcursionCrit Then
               ' we have found a peak
               lastPeakIdx = nextIdx
               found = True
            Else
               'test for new valley and update
               If m_trace(CInt(nextIdx)).Y < m_trace(CInt(lastValleyIdx)).Y Then
                  lastValleyIdx = nextIdx
               End If
            End If
         End If

      Loop While (Not found) And (Not valley)

      ' Second phase, run only when a rise was found: follow the highest point until a later point
      ' drops at least the criterion below it.
      If (Not valley) And found Then
         ' in this spot, we have a peak value, now look for the end of the peak
         lastValleyIdx = nextIdx

         Do
            nextIdx += 1

            If nextIdx >= upperBound Then
               'data cannot continue past this point
               valley = True
            Else
               minTestVal = m_trace(CInt(lastPeakIdx)).Y - m_trace(CInt(nextIdx)).Y
               If minTestVal >= m_pkExcursionCrit Then
                  ' we have found the end of the peak
                  inPeak = True
               Else
                  'test for other peak values and update the peak value if necessary
                  If m_trace(CInt(nextIdx)).Y > m_trace(CInt(lastPeakIdx)).Y Then
                     lastPeakIdx = nextIdx
                  End If
               End If
            End If

         Loop While (Not inPeak) And (Not valley)

      End If

      ' A rise with no matching fall before the end of the data does not count as a peak.
      If found And inPeak Then
         Return lastPeakIdx
      Else
         Return -1
      End If

   End Function

   ''' <summary>
   ''' Collects the peak indices in trace order by chaining NextPeak, starting each search at the
   ''' previous peak's index; the result is sized to the trace length and then trimmed, and it is an
   ''' empty array when no peak is found.
   ''' </summary>
   Public Function IndexOfPeaks() As Long()
      Dim retVal() As Long
      ReDim retVal(m_trace.Length - 1)

      Dim strt As Long = -1
      Dim nxt As Long = 0
      Dim j As Long

      For j = 0 To retVal.GetUpperBound(0)
         ' Starting from the last peak puts the new valley at that peak, so the valley follows the
         ' trace down and the next peak found is always at a later index.
         nxt = NextPeak(nxt)
         If nxt = -1 Then
            Exit For
         Else
            strt += 1
            retVal(CInt(strt)) = nxt
         End If
      Next j

      ' strt is the last filled slot; ReDim retVal(-1) yields a zero-length array rather than
      ' Nothing.
      If strt >= 0 Then
         ReDim Preserve retVal(CInt(strt))
      Else
         ReDim retVal(-1)
      End If

      Return retVal

   End Function


   ''' <summary>
   ''' Same two-phase search as NextPeak, run over m_thresholdTrace, which IndexOfPeaksThreshold
   ''' must fill before this is called.
   ''' </summary>
   Public Function NextPeakThreshold(ByVal startIdx As Long) As Long
      Dim found As Boolean
      Dim inPeak As Boolean
      Dim valley As Boolean

      found = False
      inPeak = False
      valley = False

      Dim lastValleyIdx As Long
      Dim lastPeakIdx As Long
      Dim nextIdx As Long
      Dim maxTestVal As Double
      Dim minTestVal As Double

      Dim upperBound As Long
      upperBound = m_thresholdTrace.GetUpperBound(0)

      lastValleyIdx = startIdx
      lastPeakIdx = startIdx
      nextIdx = startIdx

      'initialize valley (looking for a peak)
      lastValleyIdx = startIdx

      Do
         nextIdx += 1

         If nextIdx >= upperBound Then
            valley = True
         Else
            maxTestVal = m_thresholdTrace(CInt(nextIdx)).Y - m_thresholdTrace(CInt(lastValleyIdx)).Y

            'test for peak
            If maxTestVal >= m_pkExcursionCrit Then
               ' we have found a peak
               lastPeakIdx = nextIdx
               found = True
            Else
               'test for new valley and update
               If m_thresholdTrace(CInt(nextIdx)).Y < m_thresholdTrace(CInt(lastValleyIdx)).Y Then
                  lastValleyIdx = nextIdx
               End If
            End If
         End If

      Loop While (Not found) And (Not valley)

      If (Not valley) And found Then
         ' in this spot, we have a peak value, now look for the end of the peak
         lastValleyIdx = nextIdx

         Do
            nextIdx += 1

            If nextIdx >= upperBound Then
               'data cannot continue past this point
               valley = True
            Else
               minTestVal = m_thresholdTrace(CInt(lastPeakIdx)).Y - m_thresholdTrace(CInt(nextIdx)).Y
               If minTestVal >= m_pkExcursionCrit Then
                  ' we have found the end of the peak
                  inPeak = True
               Else
                  'test for other peak values and update the peak value if necessary
                  If m_thresholdTrace(CInt(nextIdx)).Y > m_thresholdTrace(CInt(lastPeakIdx)).Y Then
                     lastPeakIdx = nextIdx
                  End If
               End If
            End If

         Loop While (Not inPeak) And (Not valley)

      End If

      If found And inPeak Then
         Return lastPeakIdx
      Else
         Return -1
      End If

   End Function

   ''' <summary>
   ''' Like IndexOfPeaks, but Y values below threshold are first raised to it, so dips under the
   ''' threshold cannot form valleys. Example: with threshold 5 and the criterion 3, a point only
   ''' starts a peak if its Y is at least 8, and a bump from 0 to 6 is ignored.
   ''' </summary>
   Public Function IndexOfPeaksThreshold(ByVal threshold As Single) As Long()
      Dim retVal() As Long
      ReDim retVal(m_trace.Length - 1)

      Dim strt As Long = -1
      Dim nxt As Long = 0
      Dim j As Long

      ' Rebuilt on every call so that it matches the current trace length and threshold; m_trace
      ' itself is not altered.
      ReDim m_thresholdTrace(UBound(m_trace))
      Array.Copy(m_trace, m_thresholdTrace, m_trace.Length)
      For j = LBound(m_thresholdTrace) To UBound(m_thresholdTrace)
         m_thresholdTrace(CInt(j)).Y = Math.Max(threshold, m_thresholdTrace(CInt(j)).Y)
      Next j

      For j = 0 To retVal.GetUpperBound(0)
         nxt = NextPeakThreshold(nxt)
         If nxt = -1 Then
            Exit For
         Else
            strt += 1
            retVal(CInt(strt)) = nxt
         End If
      Next j

      If strt >= 0 Then
         ReDim Preserve retVal(CInt(strt))
      Else
         ReDim retVal(-1)
      End If

      Return retVal

   End Function


   ''' <summary>
   ''' Returns the first index of the largest Y, since ties do not replace the current maximum; on
   ''' an empty trace the read of m_trace(0) throws.
   ''' </summary>
   Public Function IndexOfTraceMaximum() As Long
      Dim maxIdx As Long = 0
      Dim maxPt As PointF = m_trace(CInt(maxIdx))
      Dim j As Long

      For j = LBound(m_trace) + 1 To UBound(m_trace)
         If maxPt.Y < m_trace(CInt(j)).Y Then
            maxPt = m_trace(CInt(j))
            maxIdx = j
         End If
      Next

      Return maxIdx

   End Function

   ''' <summary>
   ''' Returns the first index of the smallest Y; it has the same empty-trace behaviour as
   ''' IndexOfTraceMaximum.
   ''' </summary>
   Public Function IndexOfTraceMinimum() As Long
      Dim minIdx As Long = 0
      Dim minPt As PointF = m_trace(CInt(minIdx))
      Dim j As Long

      For j = LBound(m_trace) + 1 To UBound(m_trace)
         If minPt.Y > m_trace(CInt(j)).Y Then
            minPt = m_trace(CInt(j))
            minIdx = j
         End If
      Next

      Return minIdx

   End Function

   ''' <summary>
   ''' Returns the peak points in trace order, with their original Y values.
   ''' </summary>
   Public Function GetPeaksTime() As PointF()
      Dim ary() As Long = IndexOfPeaks()
      ' UBound > 0 requires at least two peaks, so with zero or one peak the single highest trace
      ' point is returned instead.
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMaximum()))}
      End If
   End Function

   ''' <summary>
   ''' Same as GetPeaksTime, but peaks are found on the threshold-floored copy; the returned points
   ''' still come from m_trace, so their Y is not floored.
   ''' </summary>
   Public Function GetPeaksTimeThreshold(ByVal threshold As Single) As PointF()
      Dim ary() As Long = IndexOfPeaksThreshold(threshold)
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMaximum()))}
      End If
   End Function


   ''' <summary>
   ''' Same selection as GetPeaksTimeThreshold, with the peaks reordered by the Gbl.DescendingY
   ''' comparer.
   ''' </summary>
   Public Function GetPeaksUsingThreshold(ByVal threshold As Single) As PointF()
      Dim ary() As Long = IndexOfPeaksThreshold(threshold)
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k
         Array.Sort(retVal, New Gbl.DescendingY())

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMaximum()))}
      End If
   End Function


   ''' <summary>
   ''' Peaks from IndexOfPeaks, reordered by the Gbl.DescendingY comparer; with fewer than two peaks
   ''' the global maximum is returned.
   ''' </summary>
   Public Function GetPeaks() As PointF()
      Dim ary() As Long = IndexOfPeaks()
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k
         Array.Sort(retVal, New Gbl.DescendingY())

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMaximum()))}
      End If
   End Function

   ''' <summary>
   ''' Peaks reordered by the Gbl.AscendingY comparer; here the fallback for fewer than two peaks is
   ''' the trace minimum, not the maximum.
   ''' </summary>
   Public Function GetAscendingPeaks() As PointF()
      Dim ary() As Long = IndexOfPeaks()
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k
         Array.Sort(retVal, New Gbl.AscendingY())

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMinimum()))}
      End If
   End Function

   ''' <summary>
   ''' Threshold version of GetAscendingPeaks, with the same fallback to the trace minimum.
   ''' </summary>
   Public Function GetAscendingPeaksThreshold(ByVal threshold As Single) As PointF()
      Dim ary() As Long = IndexOfPeaksThreshold(threshold)
      If UBound(ary) > 0 Then
         Dim retVal() As PointF = New PointF(UBound(ary)) {}
         Dim k As Long
         For k = LBound(retVal) To UBound(retVal)
            retVal(CInt(k)) = m_trace(CInt(ary(CInt(k))))
         Next k
         Array.Sort(retVal, New Gbl.AscendingY())

         Return retVal
      Else
         Return New PointF() {m_trace(CInt(IndexOfTraceMinimum()))}
      End If
   End Function

   ''' <summary>
   ''' Puts the marker in NORMAL state at pt; Paint later moves it onto the trace point with the
   ''' closest X.
   ''' </summary>
   Public Sub MkrOn(ByVal idx As Integer, ByVal pt As PointF)
      m_mkrs.MkrState(idx) = Markers.MkrStates.NORMAL
      m_mkrs.MkrPos(idx) = pt
   End Sub

   Public Sub MkrOff(ByVal idx As Integer)
      m_mkrs.MkrState(idx) = Markers.MkrStates.OFF
   End Sub

   Public Property DltaMkrRelPos(ByVal idx As Integer) As PointF
      Get
         Return m_mkrs.DeltaRelPos(idx)
      End Get
      Set(ByVal Value As PointF)
         m_mkrs.DeltaRelPos(idx) = Value
      End Set
   End Property

   Public Property DltaMkrAbsPos(ByVal idx As Integer) As PointF
      Get
         Return m_mkrs.DeltaAbsPos(idx)
      End Get
      Set(ByVal Value As PointF)
         m_mkrs.DeltaAbsPos(idx) = Value
      End Set
   End Property

   ''' <summary>
   ''' The setter also applies the colour to the gate notation, so markers and gates share one
   ''' notation colour, while the getter reads only the marker side.
   ''' </summary>
   Public Property MkrNotationColor() As Color
      Get
         Return m_mkrs.MkrNotationColor
      End Get
      Set(ByVal Value As Color)
         m_mkrs.MkrNotationColor = Value
         m_gates.GateNotationColor = Value
      End Set
   End Property


   Public Property MkrNotationOn() As Boolean
      Get
         Return m_mkrs.MkrNotationOn
      End Get
      Set(ByVal Value As Boolean)
         m_mkrs.MkrNotationOn = Value
      End Set
   End Property

   ''' <summary>
   ''' Turns off only gates 0 to 4, the range used by Paint and CopyNewTraceData.
   ''' </summary>
   Public Sub AllGatesOff()
      Dim j As Integer
      For j = 0 To 4
         m_gates.GateState(j) = Gates.GATE_STATES.GATE_OFF
      Next j
   End Sub

   Public Property ActiveGate() As Integer
      Get
         Return m_gates.ActiveGate
      End Get
      Set(ByVal Value As Integer)
         m_gates.ActiveGate = Value
      End Set
   End Property

   Public Function ClosestSide(ByVal idx As Integer, ByVal val As Single) As GPCartGrid.GateSide
      Return m_gates.ClosestSide(idx, val)
   End Function

   Public Property GateState(ByVal idx As Integer) As Gates.GATE_STATES
      Get
         Return m_gates.GateState(idx)
      End Get
      Set(ByVal Value As Gates.GATE_STATES)
         m_gates.GateState(idx) = Value
      End Set
   End Property

   ''' <summary>
   ''' idx is not used: one notation size applies to all gates.
   ''' </summary>
   Public Property GateNotationSize(ByVal idx As Integer) As Gates.GATE_NOTATION_SIZE
      Get
         Return m_gates.GateNotationSize
      End Get
      Set(ByVal Value As Gates.GATE_NOTATION_SIZE)
         m_gates.GateNotationSize = Value
      End Set
   End Property

   Public Property GateColor(ByVal idx As Integer) As Color
      Get
         Return m_gates.GateColor(idx)
      End Get
      Set(ByVal Value As Color)
         m_gates.GateColor(idx) = Value
      End Set
   End Property


   Public Property GateStyle(ByVal idx As Integer) As GPCartGrid.GateStyles
      Get
         Return m_gates.GateStyle(idx)
      End Get
      Set(ByVal Value As GPCartGrid.GateStyles)
         m_gates.GateStyle(idx) = Value
      End Set
   End Property


   Public Property SidePos(ByVal idx As Integer, ByVal side As GPCartGrid.GateSide) As Single
      Get
         Return m_gates.SidePos(idx, side)
      End Get
      Set(ByVal Value As Single)
         m_gates.SidePos(idx, side) = Value
      End Set
   End Property

   Public Property ActiveSidePos(ByVal idx As Integer) As Single
      Get
         Return m_gates.ActiveSidePos(idx)
      End Get
      Set(ByVal Value As Single)
         m_gates.ActiveSidePos(idx) = Value
      End Set
   End Property


   Public Property GateActiveSide(ByVal idx As Integer) As GPCartGrid.GateSide
      Get
         Return m_gates.ActiveSide(idx)
      End Get
      Set(ByVal Value As GPCartGrid.GateSide)
         m_gates.ActiveSide(idx) = Value
      End Set
   End Property

   ''' <summary>
   ''' The getter returns the array produced by Gates.GatePosition; the two-element array that is
   ''' allocated first is replaced by it.
   ''' </summary>
   Public Property GatePosition(ByVal idx As Integer) As Single()
      Get
         Dim sides(1) As Single
         sides = m_gates.GatePosition(idx)
         Return sides
      End Get

      Set(ByVal Value As Single())

         m_gates.GatePosition(idx) = Value

      End Set
   End Property

   ''' <summary>
   ''' Turns the gate on and sets both of its sides from sides.
   ''' </summary>
   Public Sub GateOn(ByVal idx As Integer, ByVal sides() As Single)
      m_gates.GateState(idx) = Gates.GATE_STATES.GATE_ON
      m_gates.GatePosition(idx) = sides
   End Sub

   Public Sub GateOff(ByVal idx As Integer)
      m_gates.GateState(idx) = Gates.GATE_STATES.GATE_OFF
   End Sub

   Public Property GateNotationOn() As Boolean
      Get
         Return m_gates.GateNotationOn
      End Get
      Set(ByVal Value As Boolean)
         m_gates.GateNotationOn = Value
      End Set
   End Property


   Public Property TraceColor() As Color
      Get
         Return m_traceColor
      End Get
      Set(ByVal Value As Color)
         m_traceColor = Value
      End Set
   End Property

   ''' <summary>
   ''' Accepts only a non-null array with at least two points. Otherwise the flag stays False and
   ''' m_trace keeps its earlier contents. Cloning an array of PointF structures copies the values,
   ''' so the caller's array can change later without affecting this trace.
   ''' </summary>
   Private Sub CloneTrace(ByVal tr() As PointF)
      m_validTrace = False
      Try
         If tr IsNot Nothing AndAlso tr.GetUpperBound(0) > 0 Then
            m_trace = CType(tr.Clone(), PointF())
            m_validTrace = True
         End If
      Catch ex As Exception
         m_validTrace = False
      End Try
   End Sub

   ''' <summary>
   ''' m_trace starts as an empty array, so this returns 0 before any data is set; -1 is returned
   ''' only if the field is Nothing.
   ''' </summary>
   Public Function Length() As Integer
      If m_trace IsNot Nothing Then
         Return m_trace.Length
      Else
         Return -1
      End If
   End Function

   ''' <summary>
   ''' idx is an Object, so the comparison and the CInt conversion are late-bound. An index past the
   ''' end returns Nothing, which for the PointF structure is the point (0,0); the same value is
   ''' returned when m_trace is Nothing and the function ends without a Return.
   ''' </summary>
   Public Function Pt(ByVal idx As Object) As PointF
      If m_trace IsNot Nothing Then
         If idx < m_trace.Length Then
            Return m_trace(CInt(idx))
         Else
            Return Nothing
         End If
      End If
   End Function


   Public Function ValidTrace() As Boolean
      Return m_validTrace
   End Function

   ''' <summary>
   ''' Draws the trace, then snaps the markers onto it and paints the markers and gates that are
   ''' visible; any exception is swallowed after the pen is disposed, so a failed paint just leaves
   ''' the drawing incomplete.
   ''' </summary>
   Public Sub Paint(ByVal g As Graphics, ByVal grid As GridDefinition)
      Dim tracePen As New Pen(m_traceColor, 0.01F)

      If Me.Length > 0 Then
         Try

            If m_trace Is Nothing Then Exit Sub

            Dim rect As RectangleF = Nothing
            Dim xmin, xmax, yTop, yBottom As Single

            ' The clip rectangle is built from the boundary values, with a height of yBottom minus
            ' yTop.
            grid.GetGridBoundary(xmin, yTop, xmax, yBottom)

            rect.X = xmin
            rect.Y = yTop
            rect.Width = xmax - xmin
            rect.Height = yBottom - yTop

            g.SetClip(rect)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawLines(tracePen, m_trace)

            Dim j As Integer
            For j = 0 To 9
               ' Moving each active marker onto the trace point with the closest X keeps its
               ' readout on real data after the trace changes.
               If m_mkrs.MkrState(j) <> Markers.MkrStates.OFF Then m_mkrs.MkrPos(j) = m_trace(Markers.IndexOfClosestX(m_mkrs.MkrPos(j).X, Me))
               ' A delta marker's reference point is snapped the same way, so both ends of the
               ' delta stay on the trace.
               If m_mkrs.MkrState(j) = Markers.MkrStates.DELTA Then m_mkrs.DeltaAbsPos(j) = m_trace(Markers.IndexOfClosestX(m_mkrs.DeltaAbsPos(j).X, Me))
               If m_mkrs.IsVisible(j, grid) Then m_mkrs.PaintMkr(j, Me, g, grid)
            Next j

            For j = 0 To 4
               If m_gates.IsVisible(j, grid) Then m_gates.PaintGate(j, Me, g, grid)
            Next j
            'Cleanup
            tracePen.Dispose()

         Catch ex As Exception
            If tracePen IsNot Nothing Then
               tracePen.Dispose()
            End If

         End Try


      Else
         tracePen.Dispose()
      End If

   End Sub

   ''' <summary>
   ''' Returns the run of points from the first point with X at or after xmin to the last point with
   ''' X at or before xmax, with Y clamped into [yBottom, yTop]. The scans assume X increases along
   ''' the trace. It returns Nothing when the trace is not valid or when no point lies in range.
   ''' </summary>
   Public Function GridBoundTrace(ByVal grid As GridDefinition) As PointF()
      GridBoundTrace = Nothing
      If m_validTrace Then
         Dim first As Integer = -1
         Dim last As Integer = -1

         Dim xmin, xmax, yTop, yBottom As Single

         ' GridBoundary holds left, top, right and bottom in that order, matching GetGridBoundary;
         ' Y grows upward, so yTop is the larger.
         xmin = grid.GridBoundary(0)
         xmax = grid.GridBoundary(2)
         yTop = grid.GridBoundary(1)
         yBottom = grid.GridBoundary(3)

         For j As Integer = 0 To m_trace.GetUpperBound(0)
            If m_trace(j).X >= xmin Then
               first = j
               Exit For
            End If
         Next j

         If first >= 0 Then
            ' Scans backward, stopping at first, so last can never be before first.
            For k As Integer = m_trace.GetUpperBound(0) To first Step -1
               If m_trace(k).X <= xmax Then
                  last = k
                  Exit For
               End If
            Next k
         Else
            Return Nothing
         End If

         If first >= 0 And last >= 0 And last >= first Then
            Dim gboundPts() As PointF = New PointF(last - first) {}
            Dim i As Integer = 0
            For j As Integer = first To last
               ' We just need to limit the y values.  Everything else is fine
               gboundPts(i).X = m_trace(j).X
               ' IIf evaluates both branches and returns an Object, hence the CSng. Example with
               ' yBottom 0 and yTop 10: Y=12 becomes 10, Y=-3 becomes 0, and Y=4 is kept.
               gboundPts(i).Y = CSng(IIf(m_trace(j).Y <= yBottom, yBottom, IIf(m_trace(j).Y >= yTop, yTop, m_trace(j).Y)))
               i += 1
            Next j
            Return gboundPts
         Else
            Return Nothing
         End If


      Else
         Return Nothing
      End If


   End Function


   ''' <summary>
   ''' For any state other than NORMAL, including DELTA, the function ends without a Return and
   ''' gives the default PointF (0,0).
   ''' </summary>
   Public Function MarkerPos(ByVal idx As Integer) As PointF
      If m_mkrs.MkrState(idx) = Markers.MkrStates.NORMAL Then
         Return m_mkrs.MkrPos(idx)
      End If
   End Function

   ''' <summary>
   ''' Overwrites the trace in place, reallocating only when the length changes, and then snaps
   ''' markers and gates to the new data. The copy has to come first because the snapping reads
   ''' m_trace(idx) from the new points. An empty input is ignored, and m_validTrace is not touched.
   ''' </summary>
   Public Sub CopyNewTraceData(ByVal pts() As PointF)
      If pts.Length = 0 Then
         Exit Sub
      End If

      If m_trace.Length <> pts.Length Then
         ReDim m_trace(pts.Length - 1)
      End If
      Array.Copy(pts, m_trace, pts.Length)

      Dim idx As Integer = -1
      Dim j As Integer
      For j = 0 To 9
         If m_mkrs.MkrState(j) = Markers.MkrStates.NORMAL Then
            ' Only markers whose X lies strictly between the first and last X of the new data are
            ' snapped; the others keep their old positions.
            If m_mkrs.MkrPos(j).X > pts(0).X And m_mkrs.MkrPos(j).X < pts(pts.GetUpperBound(0)).X Then
               idx = Markers.IndexOfClosestX(m_mkrs.MkrPos(j).X, Me)
               m_mkrs.MkrPos(j) = m_trace(idx)
            End If
         ElseIf m_mkrs.MkrState(j) = Markers.MkrStates.DELTA Then
            ' For a delta marker, the range test uses the reference position, but when it passes
            ' both the main position and the reference are snapped.
            If m_mkrs.DeltaAbsPos(j).X > pts(0).X And m_mkrs.DeltaAbsPos(j).X < pts(pts.GetUpperBound(0)).X Then
               idx = Markers.IndexOfClosestX(m_mkrs.MkrPos(j).X, Me)
               m_mkrs.MkrPos(j) = m_trace(idx)
               idx = Markers.IndexOfClosestX(m_mkrs.DeltaAbsPos(j).X, Me)
               m_mkrs.DeltaAbsPos(j) = m_trace(idx)
            End If
         End If
      Next j

      ' Every gate from 0 to 4 is processed whatever its state: each side is moved to the X of the
      ' trace point closest to it, and Y is not involved.
      For j = 0 To 4
         Dim posIdxs(1) As Single
         ' this routine will set the x position of the indicies to
         ' the closest value found in the new trace
         Dim newSidesPos(1) As Single
         posIdxs(0) = Gates.IndexOfClosestX(m_gates.GatePosition(j)(0), Me)
         posIdxs(1) = Gates.IndexOfClosestX(m_gates.GatePosition(j)(1), Me)
         newSidesPos(0) = m_trace(CInt(posIdxs(0))).X
         newSidesPos(1) = m_trace(CInt(posIdxs(1))).X
         m_gates.GatePosition(j) = newSidesPos
      Next j

   End Sub

   Public Sub InactivateGate(ByVal idx As Integer)
      m_gates.InactivateGate(idx)
   End Sub

   Public Sub ActivateGate(ByVal idx As Integer)
      m_gates.ActivateGate(idx)
   End Sub

   ''' <summary>
   ''' The getter hands out a copy, so callers cannot change the stored trace; the setter goes
   ''' through CloneTrace and so resets the validity flag.
   ''' </summary>
   Public Property NewTrace() As PointF()
      Get

         If m_trace IsNot Nothing Then
            Return CType(m_trace.Clone(), PointF())
         Else
            Return Nothing
         End If

      End Get
      Set(ByVal Value As PointF())
         CloneTrace(Value)
      End Set
   End Property

#End Region

#Region "     Private Subs and Methods"

#End Region

   ''' <summary>
   ''' A trace with fewer than two points, or Nothing, leaves the object with an empty, invalid
   ''' trace.
   ''' </summary>
   Public Sub New(ByVal tr() As PointF)
      CloneTrace(tr)
   End Sub


End Class
