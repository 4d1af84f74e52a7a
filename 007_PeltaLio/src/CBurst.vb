Imports System.Threading

Public Class CPulse


#Region "Members"
    Public Const DEFAULT_MEAS_WAIT As Int64 = 50
    Friend m_ID As Int32    ' the sensor's address, which frmMain's Set Address changes

    Private m_areTakeOneMeas As AutoResetEvent
    Private m_measMtx As Mutex
    Private m_stopMeas As ManualResetEvent
    Private m_latency As Int64

    ''' <summary>
    '''   Other thread sends me the measure that they have just completed
    ''' </summary>
    ''' <remarks></remarks>
    Public Event MeasDone()

    ''' <summary>
    ''' Also the SyncLock object for results, so it must be assigned before ContinuousProc runs; a
    ''' SyncLock on Nothing throws.
    ''' </summary>
    Friend measRsltPls As PULSE_MEAS    'The most recent measurements         
    Friend gblSysMeasMtx As Mutex    'gblSysMeasMtx holds the current controller measurement 
    Friend myMain As frmMain
#End Region

#Region "Constructor"  'Public Sub New([parameters])


    ''' <summary>
    '''   Constructor used when dealing with only one instrument - ie GPIB
    ''' </summary>
    ''' <param name="newID"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal newID As Int32)
        m_ID = newID
        ' Default pause of 250 ms between cycles, not counting measurement time.
        m_latency = 250     '250 ms inbetween measurements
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
#End Region

#Region "Properties"   'Public Properties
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
            Return m_measMtx
        End Get
        Set(ByVal value As Mutex)
            m_measMtx = value
            ' Both fields get the same mutex; the loop locks only gblSysMeasMtx.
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
#End Region

#Region "Methods"  'Public Sub [procedure]
    ''' <summary>
    '''   Thread loop that makes continuous pulse measurements
    '''   Get the measure waste a bit on mutex delay then sends a message to main 
    '''   thread of new measurement
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ContinuousProc()  'Public Function [procedure]
        Dim lRet As Int64
        Dim entered As Boolean = False

        Do      'Keep making measurements until stopMeasurement

            ' To stop this thread, set ExitEvent first and then signal MeasTrigger, since the stop
            ' check only runs after a trigger.
            m_areTakeOneMeas.WaitOne()      'Wait until signaled to make a measurement
            If (m_stopMeas.WaitOne(0, False)) Then    'exiting program
                SyncLock (measRsltPls)
                    measRsltPls.Changed = False
                End SyncLock
                Exit Do         'Get out of measurement loop
            End If

            Dim Success As Boolean = False      'Made a successful measurement

            'not sure these are need
            Thread.BeginCriticalRegion()       'Block Timer
            Try     'Try to acquire mutex to avoid sending commands on top of one another
                ' Blocks with no timeout until the CW thread or an attribute change releases the
                ' instrument mutex.
                entered = gblSysMeasMtx.WaitOne()   'Try to acquire mutex

                ' Only the global flag is checked here, unlike the CW loop, which also requires
                ' the form to be closing.
                If (Gbl.shuttingdown) Then    'We're closing and signalled main thread in case mutex was locked
                    Try
                        If (entered) Then gblSysMeasMtx.ReleaseMutex()  'Release gblSysMeasMtx if owned
                    Catch ex As ApplicationException
                        'this happens if the main thread terminates this thread
                        'basically a mutex release on unowned object
                    End Try
                    Exit Do      'Exit the thread     
                End If

                If (entered) Then       'Acquired mutex
                    ' Holding both the mutex and the result lock means the GUI reads either the
                    ' old result or the new one, never a mix.
                    SyncLock (measRsltPls)
                        If (measRsltPls.llStyle = False) Then  'Runs whenever you do a NOT PASS OR FAIL (a normal measurement)
                            lRet = LB_MeasurePulse(m_ID,
                             measRsltPls.measPlsPulse,
                             measRsltPls.measPlsPeak,
                             measRsltPls.measPlsAvg,
                             measRsltPls.measPlsDC)

                            measRsltPls.Success = lRet > 0
                            Success = measRsltPls.Success     'power meter returns zero on no lightn fail, it is positive for success               
                            ' Clears any earlier verdict so a plain reading never shows a stale
                            ' pass/fail.
                            measRsltPls.PF = PASS_FAIL_RESULT.NO_DETERMINATION
                            measRsltPls.Changed = True
                        Else        '(You are trying to do a pass or fail style measurement)
                            ' In this branch the driver writes the verdict into PF itself.
                            lRet = LB_MeasurePulse_PF(
                                m_ID,
                                measRsltPls.measPlsPulse,
                                measRsltPls.measPlsPeak,
                                measRsltPls.measPlsAvg,
                                measRsltPls.measPlsDC,
                                measRsltPls.PF)
                            measRsltPls.Success = lRet > 0
                            Success = measRsltPls.Success
                            measRsltPls.Changed = True
                        End If

                    End SyncLock        '----------------- END SYNCLOCK (MEAS METHOD STUFF) --------------------

                    gblSysMeasMtx.ReleaseMutex()        'Release the mutex
                End If       '-----------------END MUTEX LOCK------------------ 

            Catch
                ' Any exception still ends with a changed, failed result so the GUI updates
                ' instead of freezing on the last value.
                If (entered) Then gblSysMeasMtx.ReleaseMutex()    'Release the mutex if owned
                SyncLock (measRsltPls)          'Tell GUI thread to update screen
                    measRsltPls.Changed = True
                    measRsltPls.Success = False
                End SyncLock
            End Try
            Thread.EndCriticalRegion()              'Unblock Timer

            ' A stop that arrives during the measurement suppresses MeasDone and the redraw.
            If (m_stopMeas.WaitOne(0, False)) Then    'Note I don't wait
                SyncLock (measRsltPls)
                    measRsltPls.Changed = False     'Don't update screen if exiting
                    measRsltPls.Success = False
                End SyncLock
                Exit Do
            End If

            ' MeasDone handlers run synchronously on this worker thread and must marshal to the UI
            ' themselves; Latency callers wait while they run.
            SyncLock (Me)
                RaiseEvent MeasDone() 'Call back the main thread
            End SyncLock

            If (Not Success) Then
                ' After a failure the pause grows by 2000 ms, e.g. latency 250 gives 2250 ms,
                ' which is much longer than the CW loop's 200 ms.
                Thread.Sleep(CInt(2000 + m_latency))              'Latency will be sleep time between measurements
            Else
                Thread.Sleep(CInt(m_latency))              'Latency will be sleep time between measurements
            End If

        Loop    'Get the next measurement (Loop until m_stopMeasurement is signaled)

    End Sub
#End Region

End Class
