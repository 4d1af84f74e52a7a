''' <summary>
''' Keeps a fixed-capacity ring of Double samples and hands them out in time order for display. The
''' capacity is set by the constructor or the Length property. As the buffer fills, InsertData moves
''' it through the BUFFER_STATE values: from INITIALIZED to LT_CIRCULAR while slots remain, then to
''' CIRCULAR, where each new sample overwrites the oldest. After the first insert m_Tail marks the
''' newest sample and, once full, m_Head the oldest, so the copy methods can unroll the ring into
''' oldest-first Double or PointF arrays, or newest-first points. ClearBuffer and any failed resize
''' drop to EMPTY, where reads return NaN, -1, 0 or Nothing.
''' </summary>
Public Class CirulcarBuffer

#Region "Members"
    ''' <summary>
    ''' Marks tail and head before the first insert, and is what InsertData returns when nothing was
    ''' stored.
    ''' </summary>
    Public Const TAIL_INVALID As Int32 = -1


    Enum BUFFER_STATE
        ''' <summary>
        ''' No storage to use; reads return NaN, 0, -1 or Nothing and inserts are refused.
        ''' </summary>
        EMPTY = 0
        ''' <summary>
        ''' Storage is allocated but holds no samples yet; the next insert goes to slot 0.
        ''' </summary>
        INITIALIZED = 1 ' last includes
        ''' <summary>
        ''' Filling: samples sit in slots 0 to m_Tail in arrival order and m_Head stays 0.
        ''' </summary>
        LT_CIRCULAR = 2
        ''' <summary>
        ''' Full: every insert advances m_Tail and m_Head together with wrap, so m_Head is the slot
        ''' after m_Tail and holds the oldest sample.
        ''' </summary>
        CIRCULAR = 3
    End Enum

    Private m_ary() As Double
    Private m_State As BUFFER_STATE    'State = INITIALIZED
    Private m_Tail As Int64
    Private m_Head As Int64

#End Region

#Region "Methods"
    ''' <summary>
    ''' <para>Clear everything in the buffer</para>
    '''   Always leaves the buffer in an EMPTY state
    ''' </summary>
    ''' <remarks>set the m_State to BufferState.EMPTY</remarks>
    Public Sub ClearBuffer()    'Public Sub [procedure]
        ' Array.Clear is skipped when EMPTY because m_ary can still be Nothing after the
        ' constructor got a non-positive length; the array itself is kept, only zeroed.
        If (Me.m_State <> BUFFER_STATE.EMPTY) Then Array.Clear(m_ary, 0, m_ary.Length)
        m_State = BUFFER_STATE.EMPTY
        m_Tail = TAIL_INVALID
        m_Head = TAIL_INVALID
    End Sub

    ''' <summary>
    ''' Extend the array VB range property
    ''' </summary>
    ''' <returns>-1 if the buffer is empty</returns>
    ''' <remarks></remarks>
    Public Function GetUpperBound() As Int64  'Public Function [procedure]
        ' Bound of the backing array, not of the stored data: a buffer of 5 slots holding 2
        ' samples still returns 4.
        If Me.m_State <> BUFFER_STATE.EMPTY Then
            Return m_ary.GetUpperBound(0)
        End If
        Return -1
    End Function


    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="idx">Index of add</param>
    ''' <returns>Returns a double make object so that we can return process
    ''', Empty = EMPTY (Actually Nothing)- Empty buffer or Invalid Index</returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal idx As Int64) As Object    'Public Function [procedure]

        If Me.m_State <> BUFFER_STATE.EMPTY Then
            ' idx is a physical slot, not a position in time order; once the buffer wraps, slot 0
            ' need not hold the oldest sample, and unwritten slots read as 0.
            If idx >= 0 And idx <= Me.m_ary.GetUpperBound(0) Then
                Return Me.m_ary(CInt(idx))
            End If
        End If
        ' An empty buffer and an out-of-range index both give NaN, boxed as Object.
        Return Double.NaN
    End Function

    Public Function GetTailIndex() As Int64
        Return m_Tail
    End Function

    ''' <summary>
    ''' Stays TAIL_INVALID until the first insert, then 0 until the buffer fills, after which it
    ''' follows the oldest sample.
    ''' </summary>
    Public Function GetHeadIndex() As Int64
        Return m_Head
    End Function

    Public Shadows Property Length() As Int64
        Get
            If (Me.m_State <> BUFFER_STATE.EMPTY) Then
                Return Me.m_ary.Length()
            End If
            Return 0
        End Get
        Set(ByVal value As Int64)
            ' Any resize, even to the same size, discards all samples.
            If Me.m_State <> BUFFER_STATE.EMPTY Then
                Me.ClearBuffer() 'Clean up the array
            End If

            If value > 0 Then
                Try
                    ' ReDim takes the upper bound, so a value of 10 gives slots 0 to 9; a value
                    ' too big for CInt or for memory throws, and the catch leaves the buffer
                    ' EMPTY.
                    ReDim Me.m_ary(CInt(value - 1))
                    m_Tail = TAIL_INVALID
                    m_State = BUFFER_STATE.INITIALIZED
                Catch e As System.Exception
                    Me.ClearBuffer()
                End Try
            Else
                ' Zero or negative lengths leave the buffer EMPTY.
                Me.ClearBuffer()
            End If

        End Set
    End Property

    Public ReadOnly Property IndexOfTail() As Int64
        Get
            ' Unlike GetTailIndex, reports TAIL_INVALID whenever the buffer is EMPTY, whatever
            ' m_Tail holds.
            If Me.m_State <> BUFFER_STATE.EMPTY Then
                Return m_Tail
            End If
            Return TAIL_INVALID
        End Get
    End Property

    ''' <summary>
    ''' Stores value and returns the slot it went into, or TAIL_INVALID when the buffer is EMPTY or
    ''' the write throws.
    ''' </summary>
    Public Function InsertData(ByVal value As Double) As Int64
        Try
            Select Case Me.m_State
                Case BUFFER_STATE.INITIALIZED
                    m_Tail = 0
                    m_Head = 0
                    Me.m_ary(CInt(m_Tail)) = value
                    ' A one-slot buffer is full after its first sample, so it goes straight to
                    ' CIRCULAR.
                    If m_Tail = m_ary.GetUpperBound(0) Then
                        m_State = BUFFER_STATE.CIRCULAR
                    Else
                        m_State = BUFFER_STATE.LT_CIRCULAR
                    End If
                    Return m_Tail
                Case BUFFER_STATE.EMPTY
                    Return TAIL_INVALID
                Case BUFFER_STATE.LT_CIRCULAR
                    m_Tail += 1
                    ' The state flips as the last free slot is written, so the next insert wraps;
                    ' with 3 slots, the third insert lands at 2 and sets CIRCULAR.
                    If m_Tail = m_ary.GetUpperBound(0) Then
                        m_State = BUFFER_STATE.CIRCULAR
                    End If

                    Me.m_ary(CInt(m_Tail)) = value
                    Return m_Tail
                Case BUFFER_STATE.CIRCULAR
                    ' Overwrites the oldest sample: with 3 slots holding a,b,c and m_Tail 2,
                    ' inserting d wraps m_Tail to 0 and m_Head to 1, leaving d,b,c.
                    m_Tail += 1
                    m_Head += 1
                    If m_Tail > m_ary.GetUpperBound(0) Then
                        m_Tail = 0
                    End If
                    If m_Head > m_ary.GetUpperBound(0) Then
                        m_Head = 0
                    End If
                    Me.m_ary(CInt(m_Tail)) = value
                    Return m_Tail
            End Select
        Catch eE As System.Exception
            Return TAIL_INVALID
        End Try
    End Function

    ''' <summary>
    ''' Returns samples oldest first: a zero-length array before any insert, Nothing when EMPTY.
    ''' </summary>
    Public Function LinearCopy() As Double()
        If Me.m_State <> BUFFER_STATE.EMPTY Then
            Select Case Me.m_State
                Case BUFFER_STATE.INITIALIZED
                    Dim aryLinear(-1) As Double
                    Return aryLinear
                Case BUFFER_STATE.LT_CIRCULAR
                    Dim aryLinear(CInt(m_Tail)) As Double
                    Array.Copy(m_ary, 0, aryLinear, 0, m_Tail + 1)
                    Return aryLinear
                Case BUFFER_STATE.CIRCULAR
                    ' Two copies unroll the ring, first the slots after m_Tail, then slots 0 to
                    ' m_Tail; for d,b,c with m_Tail 0 that is b,c then d, giving b,c,d.
                    Dim aryLinear(m_ary.GetUpperBound(0)) As Double
                    'move the x values
                    If m_Tail < m_ary.GetUpperBound(0) Then
                        'Copy element after Tail to 0
                        Array.Copy(m_ary, m_Tail + 1, aryLinear, 0, m_ary.GetUpperBound(0) - m_Tail)
                        'Copy elements before tail to the end
                        Array.Copy(m_ary, 0, aryLinear, m_ary.GetUpperBound(0) - m_Tail, m_Tail + 1)
                    Else
                        ' When m_Tail is the last slot the array is already in time order.
                        Array.Copy(m_ary, aryLinear, m_ary.Length)
                    End If

                    Return aryLinear
                Case Else
                    Return Nothing
            End Select
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same ordering as LinearCopy, but each point has X as its position in the sequence and Y as
    ''' the sample cast to Single.
    ''' </summary>
    Public Function LinearCopyPointF() As System.Drawing.PointF()
        If Me.m_State <> BUFFER_STATE.EMPTY Then
            Select Case Me.m_State
                Case BUFFER_STATE.INITIALIZED
                    Dim aryLinear(-1) As System.Drawing.PointF
                    Return aryLinear
                Case BUFFER_STATE.LT_CIRCULAR
                    Dim aryLinear(CInt(m_Tail)) As System.Drawing.PointF
                    If aryLinear.GetUpperBound(0) > 0 Then
                        For i As Int64 = 0 To m_Tail
                            aryLinear(CInt(i)).X = i
                            aryLinear(CInt(i)).Y = CSng(m_ary(CInt(i)))
                        Next
                    Else
                        ' Single-sample case: one point at X 0.
                        aryLinear(0).X = 0
                        aryLinear(0).Y = CSng(m_ary(0))
                    End If

                    Return aryLinear
                Case BUFFER_STATE.CIRCULAR
                    Dim aryTemp(m_ary.GetUpperBound(0)) As Double
                    Dim aryLinear(aryTemp.GetUpperBound(0)) As System.Drawing.PointF
                    'move the x values
                    If m_Tail < m_ary.GetUpperBound(0) Then
                        'Copy element after Tail to 0
                        Array.Copy(m_ary, m_Tail + 1, aryTemp, 0, m_ary.GetUpperBound(0) - m_Tail)
                        'Copy elements before tail to the rest
                        Array.Copy(m_ary, 0, aryTemp, m_ary.GetUpperBound(0) - m_Tail, m_Tail + 1)

                    Else
                        Array.Copy(m_ary, aryTemp, m_ary.Length)
                    End If
                    'set the x and y values
                    For i As Int64 = 0 To aryTemp.GetUpperBound(0)
                        aryLinear(CInt(i)).X = CSng(i)
                        aryLinear(CInt(i)).Y = CSng(aryTemp(CInt(i)))
                    Next

                    Return aryLinear
                Case Else
                    Return Nothing
            End Select
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same unrolling as LinearCopyPointF, then reversed so X 0 is the newest sample; for d,b,c
    ''' with m_Tail 0 the points are (0,d),(1,c),(2,b).
    ''' </summary>
    Public Function ReversedLinearCopyPointF() As System.Drawing.PointF()
        If Me.m_State <> BUFFER_STATE.EMPTY Then
            Select Case Me.m_State
                Case BUFFER_STATE.INITIALIZED
                    Dim aryLinear(-1) As System.Drawing.PointF
                    Return aryLinear
                Case BUFFER_STATE.LT_CIRCULAR
                    'set the y values
                    Dim aryLinear(CInt(m_Tail)) As System.Drawing.PointF
                    Dim T(CInt(m_Tail)) As Double
                    ' Only slots 0 to m_Tail are copied into T before reversing, so unwritten
                    ' slots never appear.
                    Array.Copy(m_ary, T, m_Tail + 1)
                    Array.Reverse(T)
                    'set the x and y values
                    If aryLinear.GetUpperBound(0) > 0 Then
                        For i As Int64 = 0 To m_Tail
                            aryLinear(CInt(i)).X = i
                            aryLinear(CInt(i)).Y = CSng(T(CInt(i)))
                        Next
                    Else
                        aryLinear(0).X = 0
                        aryLinear(0).Y = CSng(T(0))
                    End If

                    Return aryLinear
                Case BUFFER_STATE.CIRCULAR
                    Dim aryTemp(m_ary.GetUpperBound(0)) As Double
                    Dim aryLinear(aryTemp.GetUpperBound(0)) As System.Drawing.PointF
                    'move the x values
                    If m_Tail < m_ary.GetUpperBound(0) Then
                        'Copy element after Tail to 0
                        Array.Copy(m_ary, m_Tail + 1, aryTemp, 0, m_ary.GetUpperBound(0) - m_Tail)
                        'Copy elements before tail to the rest
                        Array.Copy(m_ary, 0, aryTemp, m_ary.GetUpperBound(0) - m_Tail, m_Tail + 1)

                    Else
                        Array.Copy(m_ary, aryTemp, m_ary.Length)
                    End If
                    ' Reversal happens after unrolling, so the order runs newest to oldest rather
                    ' than being a reversal of the physical slots.
                    Array.Reverse(aryTemp)
                    'set the x and y values
                    For i As Int64 = 0 To aryTemp.GetUpperBound(0)
                        aryLinear(CInt(i)).X = CSng(i)
                        aryLinear(CInt(i)).Y = CSng(aryTemp(CInt(i)))
                    Next

                    Return aryLinear
                Case Else
                    Return Nothing
            End Select
        End If
        Return Nothing
    End Function
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Initializes buffer of size LengthOfBuffer
    ''' </summary>
    ''' <param name="LengthOfBuffer"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal LengthOfBuffer As Int64)    'Public Sub New([parameters])
        ' State and indices are set first so that a failed or non-positive length leaves a
        ' consistent EMPTY buffer with no array.
        m_State = BUFFER_STATE.EMPTY
        m_Tail = TAIL_INVALID
        m_Head = TAIL_INVALID

        If LengthOfBuffer > 0 Then
            Try
                ReDim Me.m_ary(CInt(LengthOfBuffer - 1))
                m_State = BUFFER_STATE.INITIALIZED
            Catch e As System.Exception
                Me.ClearBuffer()
            End Try
        Else
            Me.ClearBuffer()
        End If

    End Sub


#End Region

End Class
