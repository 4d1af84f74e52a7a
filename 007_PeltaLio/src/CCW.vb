Option Explicit On
Imports System.Threading

'Class to make CW meas threadable
''' <summary>
'''  Class to allow CW measure to be used as an
''' object that can be used in a thread
''' </summary>
''' <remarks></remarks>
Public Class CCW
    ''' <summary>
    ''' Not read by the shown loop, which sleeps for m_latency instead.
    ''' </summary>
    Public Const DEFAULT_MEAS_WAIT As Long = 50

    Friend m_ID As Int32    ' the sensor's address, which frmMain's Set Address changes
    Private m_areTakeOneMeas As AutoResetEvent
    Private m_stopMeas As ManualResetEvent
    Private m_latency As Int64

    ''' <summary>
    '''   Other thread send me the measure that they have just completed
    ''' </summary>
    ''' <remarks></remarks>
    Public Event MeasDone()

    ''' <summary>
    ''' Shared with the GUI thread and used as the SyncLock object, so it must be assigned before
    ''' ContinuousProc starts; a SyncLock on Nothing throws.
    ''' </summary>
    Friend measRsltCW As CW_MEAS

    ''gblSysMeasMtx holds the current measurement 
    Friend gblSysMeasMtx As Mutex

    ''My Main so that I can see if we are exiting.  I wish terminate thread method
    ''worked but it does not seem to
    Friend myMain As frmMain

    ''' <summary>
    '''   Constructor used when dealing with only one instrument - ie GPIB
    ''' </summary>
    ''' <param name="newID"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal newID As Int32)
        m_ID = newID
        ' Default pause of 250 ms between cycles, not counting the time the measurement itself
        ' takes.
        m_latency = 250 '250 ms inbetween measurements
    End Sub

    ''' <summary>
    '''   Constructor used when dealing with multiple instruments - ie LB551/541 and GPIB
    '''   when the ID matters when calling the lower level driver
    ''' </summary>
    ''' <param name="newID">The ID of the instrument we are starting the device on</param>
    ''' <param name="newLatency">Length of time to be setting between each measure cycle - 
    ''' does not include actual measure time</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal newID As Int32, ByVal newLatency As Int64)
        m_ID = newID
        m_latency = newLatency
    End Sub

    ''' <summary>
    '''   Member to hold value of a signal to tell the thread that we want a single
    '''   measurement       AutoResetEvent WaitOne
    ''' </summary>
    ''' <value>c# set by other thread</value>
    ''' <returns>c# not used by other thread</returns>
    ''' <remarks></remarks>
    Public Property MeasTrigger() As AutoResetEvent
        Get
            Return m_areTakeOneMeas
        End Get
        Set(ByVal value As AutoResetEvent)
            m_areTakeOneMeas = value
        End Set
    End Property

    ''' <summary>
    '''   Accessor to help the threading
    '''   set by the main thread on construction
    '''   used by the measuring thread to lock the mutext before a measurement
    ''' </summary>
    ''' <value>c# set by other thread</value>
    ''' <returns>c# set by other thread</returns>
    ''' <remarks></remarks>
    Public Property MeasMutex() As Mutex
        Get
            Return gblSysMeasMtx
        End Get
        Set(ByVal value As Mutex)
            gblSysMeasMtx = value
        End Set
    End Property

    ''' <summary>
    '''   I'm not sure if this mechnaism is needed, but it is an example
    '''   of both threads having to agree to a exit strategy
    ''' </summary>
    ''' <value>c# used by thread who within this class can close</value>
    ''' <returns>c# Used by the thread who wants to close this object</returns>
    ''' <remarks></remarks>
    Public Property ExitEvent() As ManualResetEvent
        Get
            Return m_stopMeas
        End Get
        Set(ByVal value As ManualResetEvent)
            m_stopMeas = value
        End Set
    End Property

    ''' <summary>
    '''   Property to help protect value sets (Increments) from being lost because of
    '''   two clients sending new values, thus both getting the current value and
    '''   sending the same new value
    ''' </summary>
    ''' <value>c#  used by outside clients</value>
    ''' <returns>c#  Used by outside clients</returns>
    ''' <remarks></remarks>
    Public Property Latency() As Int64
        Get
            SyncLock (Me)
                Return m_latency
            End SyncLock
        End Get
        Set(ByVal value As Int64)
            SyncLock (Me)
                m_latency = value
            End SyncLock
        End Set
    End Property

    ''' <summary>
    '''   Thread loop that makes continuous CW measurements
    '''   Get the measure waste a bit on mutex delay then sends a message to main 
    '''   thread of new measurement
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ContinuousProc()

        Dim lRet As Int32 = 0
        Dim entered As Boolean = False

        ' MeasTrigger, ExitEvent, MeasMutex, measRsltCW and myMain must all be set before this
        ' loop runs on its thread.
        Do
            'wait forever blocks here till someone calls us
            m_areTakeOneMeas.WaitOne()
            ' The stop request is only seen after a trigger, so a stopping owner must set
            ' ExitEvent and then signal MeasTrigger, or this thread stays blocked above.
            If (m_stopMeas.WaitOne(0, False)) Then    'don't wait
                SyncLock (measRsltCW)
                    measRsltCW.Changed = False       'redundant
                End SyncLock
                Exit Do
            End If

            Dim Success As Boolean = False

            'not sure these are need
            Thread.BeginCriticalRegion()
            Try
                ' No timeout: this waits for any other holder of the instrument mutex, so only one
                ' command reaches the instrument at a time.
                entered = gblSysMeasMtx.WaitOne()

                ' Both the global flag and the form's flag must be set to exit here; the pulse
                ' loop checks only the global flag.
                If (Gbl.shuttingdown AndAlso myMain.IAmClosing) Then  'were closing 
                    Try
                        If (entered) Then gblSysMeasMtx.ReleaseMutex()
                    Catch ex As ApplicationException
                        'this happens if the main thread terminates this thread
                        'basiclly a mutex release on unowned object
                    End Try
                    Exit Do
                End If

                ' The driver call runs holding both the mutex and the result lock, so the GUI
                ' never reads a half-written result.
                If (entered) Then
                    SyncLock (measRsltCW)
                        ' A plain reading resets PF to NO_DETERMINATION so that no earlier
                        ' pass/fail verdict stays on screen.
                        If (measRsltCW.llStyle = False) Then 'Not pass or fail
                            lRet = LB_MeasureCW _
                            (m_ID, measRsltCW.measCW)
                            ' The driver returns a positive value on success; zero or a negative
                            ' value counts as failure.
                            measRsltCW.Success = lRet > 0
                            Success = measRsltCW.Success
                            measRsltCW.PF = PASS_FAIL_RESULT.NO_DETERMINATION
                            measRsltCW.Changed = True
                        Else
                            lRet = LB_MeasureCW_PF _
                            (m_ID, measRsltCW.measCW, measRsltCW.PF)
                            measRsltCW.Success = lRet > 0
                            Success = measRsltCW.Success
                            measRsltCW.Changed = True
                        End If
                    End SyncLock
                    gblSysMeasMtx.ReleaseMutex()
                End If

            Catch
                If (entered) Then gblSysMeasMtx.ReleaseMutex()
                SyncLock (measRsltCW)
                    measRsltCW.Changed = True
                    measRsltCW.Success = False
                End SyncLock
            End Try
            Thread.EndCriticalRegion()

            ' Checked again so a stop requested during a long measurement raises no MeasDone, and
            ' Changed False keeps the screen from redrawing.
            If (m_stopMeas.WaitOne(0, False)) Then    'don't wait
                SyncLock (measRsltCW)
                    measRsltCW.Changed = False
                    measRsltCW.Success = False
                End SyncLock
                Exit Do
            End If


            ' Handlers run on this worker thread while the lock on Me is held, so Latency reads
            ' and writes from other threads wait until they return.
            SyncLock (Me)
                RaiseEvent MeasDone() 'call back the main thread
            End SyncLock

            ' A failed reading adds 200 ms, e.g. latency 250 gives a 450 ms pause; m_latency is
            ' read here without the lock.
            If (Not Success) Then
                Thread.Sleep(CInt(200 + m_latency))
            Else
                Thread.Sleep(CInt(m_latency))
            End If

        Loop

    End Sub
End Class
