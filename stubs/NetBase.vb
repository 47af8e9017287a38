' Stand-in for the vendor framework's client core (TELTANORSystem.TELTANORNetBase): globals, the user's
' session, start-up, the socket proxy, masterfiles and settings (QSSXDSProxy), written from the program's
' calls. It talks to the in-process server stand-in (ServerStandIn.vb); replies reach the registered
' callbacks later, through the UI thread's message loop.
Imports System.Runtime.CompilerServices
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.GLDSYS

Namespace TELTANORSystem.TELTANORNetBase

    Public Interface IMasterfileRetriever
    End Interface

    Public Interface ITerminator
        Sub TerminateApplication(ByVal sender As Object, ByVal reason As String)
    End Interface

    ''' <summary>What the program registers to receive the server's replies.</summary>
    Public Interface ISocketCallBack
        Sub ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Sub ReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    End Interface

    Public Interface IXDSCallBack
        Sub DoneGettingMF(ByVal sender As Object)
        Sub DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
    End Interface

    Public Interface IServerTimerCallBack
    End Interface

    Public Interface IServerStatusCallBack
        Sub StartProgress(ByVal sender As Object)
        Sub Progress(ByVal sender As Object, ByVal progress As Integer, ByVal msg As String)
        Sub CloseProgress(ByVal sender As Object)
    End Interface

    Partial Public Class TELTANORGlobal
        Public Shared CmdLineDictionary As New Dictionary(Of String, String)
        Public Shared Property ApplicationFriendlyName As String = ""
        Friend Shared Terminator As ITerminator
        Friend Shared SocketCallBack As ISocketCallBack
        Friend Shared XDSCallBack As IXDSCallBack
        Friend Shared StatusCallBack As IServerStatusCallBack

        ''' <summary>String resources (PORT, SID) as the server stand-in's data holds them.</summary>
        Public Shared Function GetTELTANORStringRes(ByVal key As String) As String
            Return ServerStandIn.Instance.Resource(key)
        End Function

        Public Shared Sub RegisterTerminator(ByVal terminator As ITerminator)
            TELTANORGlobal.Terminator = terminator
        End Sub
        Public Shared Sub RegisterSocketCallBack(ByVal callBack As ISocketCallBack)
            SocketCallBack = callBack
        End Sub
        Public Shared Sub RegisterXDSCallBack(ByVal callBack As IXDSCallBack)
            XDSCallBack = callBack
        End Sub
        Public Shared Sub RegisterServerTimerCallBack(ByVal callBack As IServerTimerCallBack)
        End Sub
        Public Shared Sub RegisterClientServerStatusCallBack(ByVal callBack As IServerStatusCallBack)
            StatusCallBack = callBack
        End Sub

        Public Shared ReadOnly Property GlobalWriteAccess As Boolean
            Get
                Return TELTANORClass.Session IsNot Nothing AndAlso TELTANORClass.Session("WriteAccess").ToString() = "Y"
            End Get
        End Property

        Private Shared _icon As Icon
        ''' <summary>The framework's icons are not here: every name gets the same blank placeholder.</summary>
        Public Shared Function GetTELTANORIcon(ByVal name As String) As Icon
            If _icon Is Nothing Then
                ' A 16x16, 32-bit icon, every pixel transparent: 40-byte header, colour data, mask.
                Dim ico As New IO.MemoryStream()
                Dim w As New IO.BinaryWriter(ico)
                w.Write(CShort(0)) : w.Write(CShort(1)) : w.Write(CShort(1))
                w.Write(CByte(16)) : w.Write(CByte(16)) : w.Write(CByte(0)) : w.Write(CByte(0))
                w.Write(CShort(1)) : w.Write(CShort(32)) : w.Write(40 + 1024 + 64) : w.Write(22)
                w.Write(40) : w.Write(16) : w.Write(32) : w.Write(CShort(1)) : w.Write(CShort(32))
                w.Write(New Byte(23) {})
                w.Write(New Byte(1023) {})
                For i As Integer = 1 To 64
                    w.Write(CByte(255))
                Next
                ico.Position = 0
                _icon = New Icon(ico)
            End If
            Return _icon
        End Function
    End Class

    ''' <summary>The signed-on user's session, as the server stand-in holds it for the SID.</summary>
    Public Class TELTANORClass
        Friend Shared Session As DataRow
        Friend Shared MainForm As Form
        Public Shared __GlobalSecurityFlag As String = ""

        Private Shared Function Field(ByVal name As String) As String
            If Session Is Nothing Then Return ""
            Return Session(name).ToString()
        End Function

        Public Shared Sub RegisterMainForm(ByVal f As Form)
            MainForm = f
        End Sub
        Public Shared ReadOnly Property UserName As String
            Get
                Return Field("UserName")
            End Get
        End Property
        Public Shared ReadOnly Property UserDiNo As String
            Get
                Return Field("DiNo")
            End Get
        End Property
        Public Shared ReadOnly Property UserDiName As String
            Get
                Return Field("DiName")
            End Get
        End Property
        Public Shared ReadOnly Property UserYear As String
            Get
                Return Field("Year")
            End Get
        End Property
        Public Shared ReadOnly Property UserSite As String
            Get
                Return Field("Site")
            End Get
        End Property
        Public Shared ReadOnly Property SessionID As String
            Get
                Return Field("SID")
            End Get
        End Property

        ''' <summary>Part of one of the user's security strings (USERSEC), from position start for length characters.</summary>
        Public Shared Function ProcessRequestForUSERSEC(ByVal key As String, ByVal start As Integer, ByVal length As Integer) As String
            Return Mid(Field(key), start, length)
        End Function

        Public Shared Sub TELTANORCloseQCC()
        End Sub

        Public Shared Sub SecurityRequestForModule(ByVal app As String, ByVal [module] As String)
        End Sub
        Public Shared Sub SecurityRetrieveForModule(ByVal app As String, ByVal [module] As String, ByVal forceRefresh As Boolean, ByVal wait As Boolean)
        End Sub
        ''' <summary>The user's access flag for the module: "W" (write) or "R" (read).</summary>
        Public Shared Function SecurityRetrieveAccessFlag(ByVal app As String, ByVal [module] As String, ByVal task As String, ByVal wait As Boolean) As String
            Return Field("ModuleFlag")
        End Function
    End Class

    Public Class TELTANORStartup
        Private Shared _clientSocket As TELTANORSocketProxy

        ''' <summary>Shows the start-up progress window.</summary>
        Public Shared Sub TELTANORStartUp(ByVal verboseSave As Boolean, ByVal product As GlobalEnums.TELTANORProducts, ByVal devMode As Integer)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Starting...", 0, True, False, 0)
        End Sub

        ''' <summary>There is no control centre here to connect to.</summary>
        Public Shared Sub SetupQCC()
        End Sub

        ''' <summary>Opens the session that the SID on the command line names.</summary>
        Public Sub SetupComms(ByVal taskInfo As ServerTaskInfo, ByVal app As String, ByVal [module] As String)
            Dim sid As String = ""
            TELTANORGlobal.CmdLineDictionary.TryGetValue("SID", sid)
            TELTANORClass.Session = ServerStandIn.Instance.Session(sid)
            If TELTANORClass.Session Is Nothing Then Throw New InvalidOperationException("The server has no session " & sid & ".")
            TELTANORGlobal.AddStatus(1, "Connected to the server as " & TELTANORClass.UserName)
            _clientSocket = New TELTANORSocketProxy() With {.TaskInfo = taskInfo}
        End Sub

        Public Shared ReadOnly Property ClientSocket As TELTANORSocketProxy
            Get
                Return _clientSocket
            End Get
        End Property

        ''' <summary>Asks for the user's settings; they arrive through the XDS callback's DoneGettingSettings.</summary>
        Public Shared Sub GetSettings(ByVal user As String, ByVal app As String, ByVal [module] As String, ByVal task As String, ByVal entries As Object, ByVal b1 As Boolean, ByVal b2 As Boolean)
            QSSXDSProxy.Settings = ServerStandIn.Instance.Settings(user)
            Dim list As New List(Of QSSXDSProxy.SettingsEntryNET)
            For Each kv As KeyValuePair(Of String, String) In QSSXDSProxy.Settings
                list.Add(New QSSXDSProxy.SettingsEntryNET With {.Key = kv.Key, .Value = kv.Value})
            Next
            TELTANORSocketProxy.Post(Sub() TELTANORGlobal.XDSCallBack.DoneGettingSettings(_clientSocket, list.ToArray()))
        End Sub
    End Class

    ''' <summary>The connection to the server: commands go out through SendCommand.</summary>
    Public Class TELTANORSocketProxy
        Public Structure MessageHeaderNET
            Public strCmd As String
            Public strOption As String
            Public strStatus As String
            Public strRec_Size As String
            Public strNum_Recs As String
        End Structure

        Public Structure ServerRequestStatus
            Public Status As String
        End Structure

        Public Property TaskInfo As ServerTaskInfo
        Public Property CommandInfo As ServerCommandInfo

        Public ReadOnly Property ServerDataType As String
            Get
                Return "MPE"
            End Get
        End Property

        Private Shared _poster As Control

        ''' <summary>Runs the action later on the UI thread, through its message loop.</summary>
        Friend Shared Sub Post(ByVal action As Action)
            If _poster Is Nothing Then
                _poster = New Control()
                _poster.CreateControl()
                Dim h As IntPtr = _poster.Handle
            End If
            _poster.BeginInvoke(action)
        End Sub

        Public Sub SendCommand(ByVal taskInfo As ServerTaskInfo, ByVal cmd As ServerCommandInfo)
            SendCommand(cmd)
        End Sub

        ''' <summary>The server handles the command at once; its replies are delivered later.</summary>
        Public Sub SendCommand(ByVal cmd As ServerCommandInfo)
            Dim replies As List(Of ServerStandIn.Reply) = ServerStandIn.Instance.Handle(TELTANORClass.Session, cmd)
            If replies.Count = 0 Then Return
            Dim status As IServerStatusCallBack = TELTANORGlobal.StatusCallBack
            If status IsNot Nothing Then status.StartProgress(Me)
            Post(Sub()
                     Dim state As New ServerRequestStatus With {.Status = "DONE"}
                     For i As Integer = 0 To replies.Count - 1
                         If status IsNot Nothing Then status.Progress(Me, CInt(100 * (i + 1) / replies.Count), cmd.Command)
                         Dim r As ServerStandIn.Reply = replies(i)
                         Dim mh As New MessageHeaderNET With {.strCmd = cmd.Command, .strOption = cmd.CmdOption, .strStatus = r.Status,
                             .strRec_Size = r.RecordSize.ToString(), .strNum_Recs = r.RecordCount.ToString()}
                         TELTANORGlobal.SocketCallBack.ProcessCommand(Me, mh, r.Info, state)
                         If i = replies.Count - 1 Then TELTANORGlobal.SocketCallBack.ReceiveComplete(Me, mh, r.Info, state)
                     Next
                     If status IsNot Nothing Then status.CloseProgress(Me)
                 End Sub)
        End Sub
    End Class

    Public Class TELTANORCommandLineParser
        Private Shared _pairs As New Dictionary(Of String, String)

        ''' <summary>Reads KEY=VALUE pairs; True when at least one was found.</summary>
        Public Shared Function ParseCmdLineString(ByVal s As String) As Boolean
            _pairs = New Dictionary(Of String, String)
            For Each part As String In s.Split(" "c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 Then _pairs(part.Substring(0, i).ToUpperInvariant()) = part.Substring(i + 1)
            Next
            Return _pairs.Count > 0
        End Function

        Public Shared ReadOnly Property GetCmdLineKeyPairs As Dictionary(Of String, String)
            Get
                Return _pairs
            End Get
        End Property
    End Class

    Public Class CoreRoutines
        ''' <summary>The string cut or padded to length: left-justified (padded on the right) or right-justified.</summary>
        Public Shared Function GetFixedLengthString(ByVal s As String, ByVal length As Integer, Optional ByVal padChar As Char = " "c, Optional ByVal leftJustify As Boolean = True) As String
            s = If(s, "")
            If leftJustify Then Return s.PadRight(length, padChar).Substring(0, length)
            s = s.PadLeft(length, padChar)
            Return s.Substring(s.Length - length)
        End Function
    End Class

    ''' <summary>Masterfiles and settings.</summary>
    Public Class QSSXDSProxy
        Public Structure SettingsEntryNET
            Public Section As String
            Public Key As String
            Public Value As String
        End Structure

        ''' <summary>Which field of a masterfile record is its key, and which part of it.</summary>
        Public Class ListDisplay
            Public Field As String
            Public Start As Integer
            Public Length As Integer
        End Class

        Friend Shared Settings As New Dictionary(Of String, String)
        Private Shared _requested As New List(Of String)
        Private Shared _masterfiles As New Dictionary(Of String, Dictionary(Of String, IMasterfileRetriever))
        Private Shared _updates As New List(Of SettingsEntryNET)

        Public Shared Sub ADDMF(ByVal name As String, ByVal filter As String)
            _requested.Add(name)
        End Sub

        ''' <summary>The requested masterfiles arrive through the XDS callback's DoneGettingMF.</summary>
        Public Shared Sub GetRequestedMF(ByVal wait As Boolean)
            _requested.Clear()
            TELTANORSocketProxy.Post(Sub() TELTANORGlobal.XDSCallBack.DoneGettingMF(TELTANORStartup.ClientSocket))
        End Sub

        Public Shared Function SetListDisplay(ByVal field As String, ByVal start As Integer, ByVal length As Integer,
            ByVal a1 As String, ByVal a2 As String, ByVal a3 As String, ByVal a4 As Integer, ByVal a5 As Integer,
            ByVal b1 As String, ByVal b2 As String, ByVal b3 As String, ByVal b4 As Integer, ByVal b5 As Integer,
            ByVal c1 As String, ByVal c2 As String, ByVal c3 As String, ByVal c4 As Integer, ByVal c5 As Integer,
            ByVal d1 As String, ByVal d2 As String) As ListDisplay
            Return New ListDisplay With {.Field = field, .Start = start, .Length = length}
        End Function

        Public Shared Sub SetupMF(ByVal mfName As String, ByVal key As String, ByVal dict As Dictionary(Of String, Object), ByVal keyField As String,
            ByVal s1 As String, ByVal s2 As String, ByVal s3 As String, ByVal s4 As String, ByVal s5 As String, ByVal s6 As String,
            ByVal s7 As String, ByVal s8 As String, ByVal s9 As String, ByVal s10 As String)
            dict("MFName") = mfName
            dict("KeyField") = keyField
        End Sub

        ''' <summary>The masterfile's records, keyed by the key field set up (or its part given by KeyFieldsNET).</summary>
        Public Shared Function ReturnMFAsObjectDictionary(ByVal dict As Dictionary(Of String, Object), ByVal prototype As Object, ByVal dataType As String) As Dictionary(Of String, IMasterfileRetriever)
            Dim result As New Dictionary(Of String, IMasterfileRetriever)
            Dim display As ListDisplay = Nothing
            If dict.ContainsKey("KeyFieldsNET") Then display = CType(dict("KeyFieldsNET"), ListDisplay)
            Dim keyField As String = If(display IsNot Nothing, display.Field, CStr(dict("KeyField")))
            For Each rec As Object In ServerStandIn.Instance.Masterfile(CStr(dict("MFName")))
                Dim key As String = CStr(rec.GetType().GetField(keyField).GetValue(rec))
                If display IsNot Nothing Then key = Mid(key, display.Start, display.Length)
                If Not result.ContainsKey(key) Then result.Add(key, CType(rec, IMasterfileRetriever))
            Next
            Return result
        End Function

        Public Shared Sub AddToMasterFileDictionary(ByVal key As String, ByVal dict As Dictionary(Of String, IMasterfileRetriever))
            _masterfiles(key) = dict
        End Sub

        Public Shared Function GetMasterfileObjectsDictionary(ByVal key As String) As Dictionary(Of String, IMasterfileRetriever)
            Return _masterfiles(key)
        End Function

        Public Shared Function SettingValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Dim value As String = Nothing
            If Settings.TryGetValue(section & "|" & key, value) Then Return value
            Return defaultValue
        End Function

        Public Shared Sub AddSettingsUpdate(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String, ByVal b As Boolean)
            _updates.Add(New SettingsEntryNET With {.Section = section, .Key = key, .Value = value})
        End Sub

        ''' <summary>Writes the queued settings to the server before returning; an entry with no section and key clears the user's settings.</summary>
        Public Shared Sub UpdateSettings()
            ServerStandIn.Instance.SaveSettings(TELTANORClass.UserName, _updates)
            For Each u As SettingsEntryNET In _updates
                If u.Section = "" AndAlso u.Key = "" Then Settings.Clear() Else Settings(u.Section & "|" & u.Key) = u.Value
            Next
            _updates.Clear()
        End Sub
    End Class

    Public Module FormExtensions
        ''' <summary>Caption: application, district and product; set only when it changes.</summary>
        <Extension()>
        Public Sub SetupFormCaption(ByVal f As Form, ByVal app As String, ByVal district As String, ByVal product As String)
            Dim caption As String = app.Trim() & " - " & district & " (" & product & ")"
            If f.Text <> caption Then f.Text = caption
        End Sub

        ''' <summary>Keeps the form on the screen; a form with no usable size gets the size given.</summary>
        <Extension()>
        Public Sub ValidateFormSizing(ByVal f As Form, ByVal width As Integer, ByVal height As Integer)
            If f.Width < 100 OrElse f.Height < 100 Then f.Size = New Size(width, height)
            Dim area As Rectangle = Screen.FromControl(f).WorkingArea
            If Not area.IntersectsWith(f.Bounds) Then f.Location = area.Location
        End Sub
    End Module

End Namespace

Namespace TELTANORSystem.TELTANORNetBase
    Public Module TELTANORStringUtils
        ''' <summary>The string cut into pieces of the size given, the last one shorter; Nothing for Nothing.</summary>
        Public Function SplitStringIntoFixedSizeStringArray(ByVal s As String, ByVal size As Integer) As String()
            If s Is Nothing Then Return Nothing
            Dim pieces As New List(Of String)
            For i As Integer = 0 To s.Length - 1 Step size
                pieces.Add(s.Substring(i, Math.Min(size, s.Length - i)))
            Next
            Return pieces.ToArray()
        End Function
    End Module
End Namespace
