Option Strict Off
Option Explicit On

''' <summary>
''' Die Redemption-Session des Add-Ins und der Postausgang; die übrigen Standardordner stehen in modOlAutoMove.
''' </summary>
Public Module modRDOSession

    Public gobjRDO As Redemption.RDOSession = Nothing
    Public gobjRDOOutbox As Redemption.RDOFolder2 = Nothing

    ''' <summary>
    ''' Öffnet die Session über OutlookUtilities.LogOnSession, als eigene Session, damit ResetRDOs sie wieder abmeldet.
    ''' </summary>
    Public Sub InitRDOs(ByVal strBasePath As String, ByVal objMAPIObject As Object)
        On Error Resume Next
        If DoProto Then WriteLOG("InitRDOs: " & strBasePath, False, 0)
        If gobjRDO Is Nothing Then gobjRDO = LogOnSession(Nothing, Nothing, True, False)
        If gobjRDO Is Nothing Then WriteLOG("! InitRDOs: no session", True, 0)
    End Sub

    Public Sub ResetRDOs()
        On Error Resume Next
        gobjRDOInbox = Nothing
        gobjRDOOutbox = Nothing
        gobjRDODrafts = Nothing
        gobjRDOSent = Nothing
        gobjRDODeleted = Nothing
        Call LogOffSession(gobjRDO)
    End Sub

End Module
