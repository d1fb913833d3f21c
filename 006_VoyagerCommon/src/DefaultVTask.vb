' Runs a template background task: Init stores the parent handle and context data, Run starts a
' background thread, and Funzione is that thread's body. Each loop pass serves one priority
' message or, failing that, one standard message, then runs the current step of a two-step state
' machine held in __FONTE_EVENTO. The CHECK step waits and then selects FINISH, which marks the
' task OK and stops the thread. Exceptions that escape the loop end the task as TIMEOUT, ABORTED
' or FINISHED_ERROR.
Imports VoyagerCommon.Utility

Public Class DefaultVTask
    Inherits VTask

    Public TIMEOUT_DEFAULT_SECONDS As Integer = 10

    Public Sub New(ByRef _Log As Logger)
        mTipo = IVTask.VTASK_TIPO_ENUM.TEMPLATE
        mName = "DefaultVTaskName"
        mLog = _Log
    End Sub

    Public Sub New(Name As String, ByRef _Log As Logger)
        mTipo = IVTask.VTASK_TIPO_ENUM.TEMPLATE
        mName = Name
        mLog = _Log
    End Sub

    ''' <summary>
    ''' Returns whatever Init stored as context data, so it is meaningful only when Init was given
    ''' an InitData.
    ''' </summary>
    Public ReadOnly Property Data() As InitData
        Get
            Return ContextData
        End Get
    End Property

    ''' <summary>
    ''' Must run before Run so the parent handle and context data are set; it always returns True.
    ''' </summary>
    Public Overrides Function Init(parent As IntPtr, data As Object) As Boolean
        mHandleParent = parent
        ContextData = data
        SetStatoVTask(IVTask.VTASK_STATO_ENUM.READY)
        Return True
    End Function

    ''' <summary>
    ''' If any thread setup step throws, the message goes to mLastError, the state becomes ABORTED
    ''' and False is returned.
    ''' </summary>
    Public Overrides Function Run() As Boolean
        Try
            SetStatoVTask(IVTask.VTASK_STATO_ENUM.RUNNING)
            InizializzaThread()
            SetIsBackground()
            StartThread()
            Return True
        Catch ex As Exception
            mLastError = ex.Message
            SetStatoVTask(IVTask.VTASK_STATO_ENUM.ABORTED)
            mLog.ScrivoLogger(Logger.Livello.CRITICAL, "Errore Partenza VTask: " & ex.Message, GetName)
            Return False
        End Try
    End Function

    Public Overrides Sub Funzione(obj As Object)

        Try

            Try
                StartTimer()
                mLog.ScrivoLogger(Logger.Livello.INFO, "Start Funzione VTask", GetName)

                ''----------------

                While (IsRunnable)

                    ''coda messaggi PRIORITARIA
                    Dim IsWorkingWithPrioMessages As Boolean = False
                    Try
                        ' Every priority code, including 0, is logged as unhandled with the tag
                        ' PRIO, e.g. code 7 logs "[PRIO] Codice Messaggio non gestito: 7".
                        Dim messaggio As CodaMessaggi.Messaggio = CodaMsgPRIO.GetMessaggio()
                        If Not IsNothing(messaggio) Then
                            IsWorkingWithPrioMessages = True
                            Select Case messaggio.mCODICE
                                Case Else
                                    LogMsgNonGestito(messaggio.mCODICE, "PRIO")
                            End Select
                        End If
                    Catch ex0 As Exception
                        LogMsgNonGestito(ex0.Message)
                    End Try

                    ''-----------------

                    If Not IsWorkingWithPrioMessages Then ''priorita più alta a cose indifferibili
                        ''coda messaggi STANDARD
                        Try
                            ' Read only in passes where no priority message was found, so a busy
                            ' priority queue delays standard messages.
                            Dim messaggio As CodaMessaggi.Messaggio = CodaMsg.GetMessaggio()
                            If Not IsNothing(messaggio) Then
                                Select Case messaggio.mCODICE
                                    ' Code 0 is dropped silently; any other code is logged without
                                    ' a tag.
                                    Case Is <> 0
                                        LogMsgNonGestito(messaggio.mCODICE)
                                End Select
                            End If
                        Catch ex0 As Exception
                            LogMsgNonGestito(ex0.Message)
                        End Try
                    End If

                    ''misure
                    EseguoCODE()

                    ' The short pause keeps the loop from spinning between polls.
                    Threading.Thread.Sleep(10)

                End While


            Catch ex As Threading.ThreadAbortException

                mLastError = ex.Message
                ' mIsTimeoutAsk separates an abort requested through the timeout from any other
                ' abort.
                If mIsTimeoutAsk Then
                    SetStatoVTask(IVTask.VTASK_STATO_ENUM.TIMEOUT)
                    mLog.ScrivoLogger(Logger.Livello.WARNING, "Timeout HW VTask", GetName)
                Else
                    SetStatoVTask(IVTask.VTASK_STATO_ENUM.ABORTED)
                    mLog.ScrivoLogger(Logger.Livello.WARNING, "Abort VTask", GetName)
                End If

            Catch ex As Exception

                ' This also catches the exception thrown by EseguoCODE's Case Else.
                mLastError = ex.Message
                SetStatoVTask(IVTask.VTASK_STATO_ENUM.FINISHED_ERROR)
                mLog.ScrivoLogger(Logger.Livello.CRITICAL, "Arresto VTask: " & ex.Message, GetName)

            End Try


        Finally

            ' Runs on every exit path, so the timer and the final state are recorded whether the
            ' task finished, timed out or failed.
            ComputeTimer()
            mLog.ScrivoLogger(Logger.Livello.INFO, "End Funzione VTask with state: " & GetStatoVTask.ToString, GetName)

        End Try


    End Sub

    Private Sub LogMsgNonGestito(codice As Long, Optional sublog As String = "")
        mLog.ScrivoLogger(Logger.Livello.WARNING, "[" & sublog & "] Codice Messaggio non gestito: " & codice.ToString, "VTask:" & GetName)
    End Sub

    Private Sub LogMsgNonGestito(e As String)
        mLog.ScrivoLogger(Logger.Livello.WARNING, "Eccezione Msg: " & e, "VTask:" & GetName)
    End Sub

    Public Overrides Sub RunTimeoutDefault()
        RunTimeout(TIMEOUT_DEFAULT_SECONDS)
    End Sub

    Public Overrides Sub OnAbortDo()

    End Sub


    ''--------------------------------
    ''start di codice concorrente
    Private __FONTE_EVENTO As FONTE_EVENTO_ENUM = FONTE_EVENTO_ENUM.CHECK
    ''' <summary>
    ''' Guards writes to __FONTE_EVENTO, which selects the step EseguoCODE runs on each loop pass.
    ''' </summary>
    Private __FONTE_EVENTO_lockingObject As New Object()
    Private Sub SetFONTE_EVENTO(code As FONTE_EVENTO_ENUM)
        SyncLock __FONTE_EVENTO_lockingObject
            __FONTE_EVENTO = code
        End SyncLock
    End Sub

    Private Enum FONTE_EVENTO_ENUM
        FINISH = 0
        CHECK
    End Enum

    ''' <summary>
    ''' The field starts at CHECK, so the first pass runs CHECK_Code and the next pass runs
    ''' FINISH_Code.
    ''' </summary>
    Private Sub EseguoCODE()
        Select Case __FONTE_EVENTO
            Case FONTE_EVENTO_ENUM.FINISH
                FINISH_Code()
            Case FONTE_EVENTO_ENUM.CHECK
                CHECK_Code()
            Case Else
                Throw New Exception("Errore Codice VTask: " & __FONTE_EVENTO.ToString)
        End Select
    End Sub

    Public Sub CHECK_Code()
        ' Blocks for 60000 ms (60 s), during which neither message queue is polled.
        Dim tempo As Integer = 60000
        Threading.Thread.Sleep(tempo)
        SetFONTE_EVENTO(FONTE_EVENTO_ENUM.FINISH)
    End Sub

    Public Sub FINISH_Code()
        ' Tells the runtime host that an abort between these calls could affect work beyond this
        ' thread.
        Threading.Thread.BeginCriticalRegion()
        SetStatoVTask(IVTask.VTASK_STATO_ENUM.OK)
        StopThread()
        Threading.Thread.EndCriticalRegion()
    End Sub

    ''fine di codice concorrente
    ''-----------------------------------

    Public Class InitData
        Public Dato1 As Double
        ''' <summary>
        ''' The initializer value is always replaced, since the only constructor assigns Dato2.
        ''' </summary>
        Public Dato2 As Integer = 1

        Public Sub New(_Dato1 As Double, _Dato2 As Integer)
            Dato1 = _Dato1
            Dato2 = _Dato2
        End Sub
    End Class

End Class
