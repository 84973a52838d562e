' Creates and ends Redemption RDO sessions. LogOnSession adds sessions started with
' startNewSession to a shared list guarded by m_lock. LogOffSession logs off only sessions found
' in that list, so sessions logged on without a new session are never logged off here. The two
' date bounds are module-wide defaults that callers may overwrite.
Imports System
Imports System.Reflection

Friend Module OutlookUtilities
    Private m_sessions As List(Of Redemption.RDOSession) = New List(Of Redemption.RDOSession)()
    Private m_lock As Object = New Object()
    Private m_dateTimeMinValue As DateTime = New DateTime(1601, 4, 1, 0, 0, 0)
    Private m_dateTimeMaxValue As DateTime = New DateTime(4501, 1, 1, 0, 0, 0)

    Public Property DateTimeMinValue As DateTime
        Get
            Return m_dateTimeMinValue
        End Get
        Set(value As DateTime)
            m_dateTimeMinValue = value
        End Set
    End Property

    Public Property DateTimeMaxValue As DateTime
        Get
            Return m_dateTimeMaxValue
        End Get
        Set(value As DateTime)
            m_dateTimeMaxValue = value
        End Set
    End Property

    Function LogOnSession(Optional profileName As String = Nothing, Optional password As String = Nothing, Optional startNewSession As Boolean = False, Optional showDialog As Boolean = False) As Redemption.RDOSession
        Dim session As Redemption.RDOSession = Nothing

        Try
            session = RedemptionLoader.new_RDOSession()

            ' Arguments are passed by position. Missing.Value leaves the fifth optional argument
            ' unspecified.
            session.Logon(profileName, password, showDialog, startNewSession, Missing.Value, False)

            If startNewSession Then
                SyncLock (m_lock)
                    m_sessions.Add(session)
                End SyncLock
            End If

            Return session
        Catch ex As Exception
            ' Any failure, during creation or logon, yields Nothing, so callers must check for it.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' ByRef lets the Finally block clear the caller's variable on every path, including when the
    ''' call returns False.
    ''' </summary>
    Function LogOffSession(ByRef currentSession As Redemption.RDOSession) As Boolean
        Try

            ' A Nothing session counts as already logged off.
            If currentSession Is Nothing Then Return True
            SyncLock (m_lock)
                ' Leaving the SyncLock block through Return still releases the lock.
                If Not m_sessions.Contains(currentSession) Then Return False
            End SyncLock

            currentSession.Logoff()

            SyncLock (m_lock)
                ' The session is removed only after Logoff succeeds. If Logoff throws, the session
                ' stays in the list and the call returns False.
                m_sessions.Remove(currentSession)
            End SyncLock

            Return True
        Catch ex As Exception
            Return False
        Finally
            currentSession = Nothing
        End Try
    End Function
End Module
