' Stores a string value on a server under a key, a user and fixed app and module codes, and reads
' it back, by sending commands through a socket proxy and waiting in a loop that keeps window
' messages flowing. A save sends an opening command built from a settings record, then the string
' in pieces split at 8000 characters, then an empty closing command. A read sends one settings
' record and collects reply chunks until a closing status arrives. Shared flags mark when a
' request is done, and the reply and timeout handlers clear them, so requests must not overlap:
' every instance shares the proxy and the flags.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.MPE.SEN
Imports TELTANORSystem.Databases.GTB
Imports TELTANORSystem.Databases.SYSCTL
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures

Public Class SerializedObjectSaver
    ''' <summary>
    ''' Shared, so every instance uses the proxy passed to the most recent constructor call.
    ''' </summary>
    Private Shared _searchSocketProxy As TELTANORSocketProxy
    ''' <summary>
    ''' True while a send-and-wait call is blocked; the reply handlers and HandleTimeout set it to
    ''' False, which ends the wait loops.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Private Shared _IsProcessing As Boolean

    ''' <summary>
    ''' Collects the reply data for a retrieve; each retrieve resets it to Nothing and returns it.
    ''' </summary>
    Private _returnString As String = Nothing
    ''' <summary>
    ''' The length the finished reply is cut to when the closing status arrives; zero or less makes
    ''' the result an empty string.
    ''' </summary>
    Dim _returnStringLength As Integer = 0

    ''' <summary>
    ''' Puts the callback object into non-caching mode with status suppressed and its records
    ''' cleared, the same setup that each request repeats.
    ''' </summary>
    Public Sub New(ByRef pSearchSocket As TELTANORSocketProxy)
        _searchSocketProxy = pSearchSocket
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING    'not caching
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True    'redundant parameter set 'make sure
    End Sub

    ''' <summary>
    ''' Sends one settings record keyed by the current user name and theKey, then blocks until
    ''' ProcessRetrieve sees a closing status or the server times out. With noOfBytes 500 and two
    ''' replies of 300 characters, 600 characters collect and the first 500 are returned. On a
    ''' timeout, whatever has collected, possibly Nothing, is returned untrimmed.
    ''' </summary>
    Public Function RetrieveSerializedObject(theKey As String, noOfBytes As Integer) As String
        Dim RD As New D_SETTINGS
        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim myRecord As String = ""

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING    'not caching
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True    'redundant parameter set 'make sure
        RD.UserId = UserName
        RD.KeyUserId = UserName
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = UserName
        RD.Value = myRecord
        ' The record's value is empty, so only the key fields are sent; the string form uses the
        ' server data type of _MySocketProxy, not of the search proxy.
        myRecord = RD.AsString(_MySocketProxy.ServerDataType)

        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "01", "01", "Y", myRecord)
        SCI.RecordSize = CoreRoutines.GetFixedLengthString(myRecord.Length.ToString, 4, , False)

        ' Set before the handlers are attached and the command is sent, so a fast reply that
        ' clears it is not overwritten afterwards.
        _IsSearching = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _searchSocketProxy.SendCommand(SCI)

        ' DoEvents lets the reply and timeout events run on this thread while the method waits;
        ' the loop ends only when a handler clears the flag.
        Do While _IsSearching
            Application.DoEvents()
        Loop

        ' Detached after the wait so that later requests do not also run ProcessRetrieve.
        RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Return _returnString
    End Function

    ''' <summary>
    ''' This overload reads what the user-id SaveSerializedObject wrote, under the same "GLD" app id.
    ''' </summary>
    Public Function RetrieveSerializedObject(userID As String, theKey As String, noOfBytes As Integer) As String
        ' Same steps as the other overload, but every user field of the key comes from userID
        ' instead of the current user name.
        Dim RD As New D_SETTINGS
        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim myRecord As String = ""

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING    'not caching
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True    'redundant parameter set 'make sure
        RD.UserId = userID
        RD.KeyUserId = userID
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = userID
        RD.Value = myRecord
        myRecord = RD.AsString(_MySocketProxy.ServerDataType)

        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "01", "01", "Y", myRecord)
        SCI.RecordSize = CoreRoutines.GetFixedLengthString(myRecord.Length.ToString, 4, , False)

        _IsSearching = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _searchSocketProxy.SendCommand(SCI)

        Do While _IsSearching
            Application.DoEvents()
        Loop

        RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Return _returnString
    End Function


    ''' <summary>
    ''' Handles retrieve replies by header status: 02 carries data, 03 finishes with trimming, 04
    ''' finishes without it, and 01 or any other status is ignored and leaves the wait running.
    ''' </summary>
    Private Sub ProcessRetrieve(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Select Case MH.strStatus

            Case "01"    'InsertModify        
            Case "02"    'Retrieve
                ' Only the declared payload is kept: 2 records of size 250 give N = 500, and the
                ' first 500 characters of strInfo are appended. If strInfo is shorter than N,
                ' Substring throws and that chunk is silently dropped.
                Dim N As Integer = CInt(MH.strNum_Recs) * CInt(MH.strRec_Size)
                Try
                    _returnString += strInfo.Substring(0, N)
                Catch ex As Exception

                End Try
            Case "03"
                Try
                    ' If fewer characters arrived than requested, Substring throws, the exception
                    ' is swallowed and the full collected text is kept.
                    If _returnStringLength > 0 AndAlso _returnString IsNot Nothing Then
                        _returnString = _returnString.Substring(0, _returnStringLength)    'this will do special treatment to Trim
                    Else
                        _returnString = ""
                    End If
                Catch ex As Exception

                End Try
                _IsSearching = False
            ' Ends the wait and keeps whatever has collected, untrimmed.
            Case "04"
                _IsSearching = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' If the split yields pieces of 8000, 8000 and 4000 characters, three data commands go out
    ''' with record sizes 8000, 8000 and 4000. The pieces are followed by the empty closing command.
    ''' </summary>
    Public Sub SaveSerializedObject(theKey As String, theString As String)
        ' Attaches ProcessCommand and HandleTimeout and sends the opening command. The first
        ' notification after that detaches them and clears the flags.
        InitSocketConnection(theKey)
        Dim RD As New D_SETTINGS

        Dim arrmyString() As String
        arrmyString = SplitStringIntoFixedSizeStringArray(theString, 8000)


        If IsNothing(arrmyString) OrElse arrmyString.Length < 0 Then Exit Sub

        Dim myRecord As String = Nothing

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING    'not caching
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True    'redundant parameter set 'make sure

        RD.UserId = UserName
        RD.KeyUserId = UserName
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = UserName
        RD.Value = theString


        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", myRecord)

        ' Pieces are sent back to back with no wait for a reply in between.
        For Each s As String In arrmyString
            myRecord = s
            SCI = New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", myRecord)
            SCI.RecordSize = CoreRoutines.GetFixedLengthString(CStr(s.Length), 4, , False)
            _searchSocketProxy.SendCommand(SCI)
        Next

        ' Set only after every piece is sent. The closing command carries an empty record, so its
        ' size field is the four-character form of zero.
        _IsSearching = True
        myRecord = ""
        _searchSocketProxy.SendCommand(New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "03", "Y", myRecord) With {.RecordSize = CoreRoutines.GetFixedLengthString(CStr(myRecord.Length), 4, , False)})

        Do While _IsSearching
            Application.DoEvents()
        Loop
    End Sub


    ''' <summary>
    ''' Same as the other overload, with userID in place of the current user name both here and in
    ''' InitSocketConnection.
    ''' </summary>
    Public Sub SaveSerializedObject(userID As String, theKey As String, theString As String)
        InitSocketConnection(userID, theKey)
        Dim RD As New D_SETTINGS

        Dim arrmyString() As String
        arrmyString = SplitStringIntoFixedSizeStringArray(theString, 8000)


        If IsNothing(arrmyString) OrElse arrmyString.Length < 0 Then Exit Sub

        Dim myRecord As String = Nothing

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING    'not caching
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True    'redundant parameter set 'make sure

        RD.UserId = userID
        RD.KeyUserId = userID
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = userID
        RD.Value = theString


        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", myRecord)

        For Each s As String In arrmyString
            myRecord = s
            SCI = New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", myRecord)
            SCI.RecordSize = CoreRoutines.GetFixedLengthString(CStr(s.Length), 4, , False)
            _searchSocketProxy.SendCommand(SCI)
        Next

        _IsSearching = True
        myRecord = ""
        _searchSocketProxy.SendCommand(New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "03", "Y", myRecord) With {.RecordSize = CoreRoutines.GetFixedLengthString(CStr(myRecord.Length), 4, , False)})

        Do While _IsSearching
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Sends the opening command of a save: a settings record for the key with an empty value. It
    ''' does not wait; the wait loop in SaveSerializedObject covers this reply too.
    ''' </summary>
    Private Sub InitSocketConnection(theKey As String)
        Dim RD As New D_SETTINGS
        RD.UserId = UserName
        RD.KeyUserId = UserName
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = UserName
        RD.Value = ""

        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim s As String = RD.AsString(_MySocketProxy.ServerDataType)
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "01", "Y", s)
        SCI.RecordSize = CoreRoutines.GetFixedLengthString(s.Length.ToString, 4, , False)

        _searchSocketProxy.SendCommand(SCI)
    End Sub

    ''' <summary>
    ''' Same as the one-argument form, with userID filling every user field.
    ''' </summary>
    Private Sub InitSocketConnection(userID As String, theKey As String)
        Dim RD As New D_SETTINGS
        RD.UserId = userID
        RD.KeyUserId = userID
        RD.KeyAppId = "GLD"
        RD.KeyModId = "MPE"
        RD.KeySection = theKey
        RD.KeyKey = theKey
        RD.SeAppId = "GLD"
        RD.SeModId = "MPE"
        RD.SeSection = theKey
        RD.SeUserId = userID
        RD.Value = ""

        _searchSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim s As String = RD.AsString(_MySocketProxy.ServerDataType)
        Dim SCI As New ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "01", "Y", s)
        SCI.RecordSize = CoreRoutines.GetFixedLengthString(s.Length.ToString, 4, , False)

        _searchSocketProxy.SendCommand(SCI)
    End Sub


    ''' <summary>
    ''' Reacts to the first notification of any status after InitSocketConnection. It detaches
    ''' itself and HandleTimeout, so it runs once per save, and it clears both flags whatever data
    ''' arrived.
    ''' </summary>
    Protected Friend Shared Sub ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = False
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Clearing both flags releases whichever wait loop is running when the server times out; the
    ''' message is shown on the main form.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
    End Sub

End Class
