Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Receives the server's replies and raises them to the program. In CACHE_RECORDS mode each reply's
''' data is also kept in Records until ResetRecords.
''' </summary>
Public Class MySocketCallBack
    Implements ISocketCallBack

    ''' <summary>
    ''' CACHE_RECORDS is the default through Caching. Switching to NO_CACHING only stops new
    ''' additions, so Records keeps what was already cached until ResetRecords.
    ''' </summary>
    Public Enum CACHING_MODE
        CACHE_RECORDS
        NO_CACHING
    End Enum

    ''' <summary>
    ''' MH is ByRef here and in ProcessCommand, so a handler that changes the header changes the
    ''' variable the proxy passed in. Handlers check MH.strCmd themselves and detach once their
    ''' command arrives.
    ''' </summary>
    Public Event NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyServerTimeout(ByVal sender As Object)
    Public Event NotifyErrorInfo(ByVal sender As Object, ByRef errnum As Integer, ByVal errdesc As String)

    ''' <summary>
    ''' Filled only by ProcessCommand and emptied only by ResetRecords, so it holds replies in
    ''' arrival order since the last reset.
    ''' </summary>
    Private _records As New List(Of String)

    Public Property Caching As CACHING_MODE = CACHING_MODE.CACHE_RECORDS
    Public Property SuppressStatus As Boolean

    ''' <summary>The cached replies; a single Nothing when there are none.</summary>
    Public ReadOnly Property Records As String()
        Get
            ' An empty cache and a cache with one reply both give Length 1, so callers must test
            ' element 0 for Nothing rather than the length.
            If _records.Count = 0 Then Return New String() {Nothing}
            ' ToArray gives a new array, so replies cached later do not appear in an array already
            ' returned.
            Return _records.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Nothing else clears the cache. Without a call between requests, Records keeps every reply
    ''' since the last reset.
    ''' </summary>
    Public Sub ResetRecords()
        _records.Clear()
    End Sub

    Private Sub ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallBack.ProcessCommand
        ' The mode is read on each reply, so a change affects only later replies. The reply is
        ' stored before the event, so handlers already see it in Records.
        If Caching = CACHING_MODE.CACHE_RECORDS Then _records.Add(strInfo)
        RaiseEvent NotifyProcessCommand(sender, MH, strInfo, ServerReqStatus)
    End Sub

    ''' <summary>
    ''' Replies here are never cached; only ProcessCommand feeds Records.
    ''' </summary>
    Private Sub ReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallBack.ReceiveComplete
        RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, ServerReqStatus)
    End Sub
End Class

''' <summary>Raises the arrival of the requested masterfiles and of the user's settings.</summary>
Public Class MyXDSCallBack
    Implements IXDSCallBack

    Public Event DoneGettingMF(ByVal sender As Object)
    Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)

    ''' <summary>
    ''' The interface methods are Private and only forward to Public events, so other code
    ''' subscribes to the events instead of calling the interface.
    ''' </summary>
    Private Sub OnDoneGettingMF(ByVal sender As Object) Implements IXDSCallBack.DoneGettingMF
        RaiseEvent DoneGettingMF(sender)
    End Sub

    Private Sub OnDoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Implements IXDSCallBack.DoneGettingSettings
        ' The same array reference is passed on, so every handler sees one shared array.
        RaiseEvent DoneGettingSettings(sender, settingsEntry)
    End Sub
End Class

Public Class MyServerTimerCallBack
    Implements IServerTimerCallBack
End Class

''' <summary>Raises the start, progress and end of the server's work on a request.</summary>
Public Class MyServerStatusCallBack
    Implements IServerStatusCallBack

    Public Event StartProgress(ByVal sender As Object)
    Public Event Progress(ByVal sender As Object, ByVal progress As Integer, ByVal msg As String)
    Public Event CloseProgress(ByVal sender As Object)

    ''' <summary>
    ''' The class keeps no state, so Start, Progress and Close arrive in whatever order the caller
    ''' sends them.
    ''' </summary>
    Private Sub OnStartProgress(ByVal sender As Object) Implements IServerStatusCallBack.StartProgress
        RaiseEvent StartProgress(sender)
    End Sub

    Private Sub OnProgress(ByVal sender As Object, ByVal progress As Integer, ByVal msg As String) Implements IServerStatusCallBack.Progress
        ' Progress and msg are forwarded unchanged, with no range check on progress.
        RaiseEvent Progress(sender, progress, msg)
    End Sub

    Private Sub OnCloseProgress(ByVal sender As Object) Implements IServerStatusCallBack.CloseProgress
        RaiseEvent CloseProgress(sender)
    End Sub
End Class
