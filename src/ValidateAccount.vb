Option Explicit On

Imports TELTANORSystem.Databases

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetShared.modGlobal

''' <summary>
''' Every validation result is kept in shared fields, so each call overwrites what the previous call
''' left. Read ValidAccount, ErrorMessage and the account properties right after the call that set
''' them.
''' </summary>
Public Class ValidateAccount

    ''' <summary>
    ''' The private constructor stops instances being made, so all members are used through the
    ''' class.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Properties"

    ' this property will hold a value representing whether or not the account is valid.
    Private Shared _ValidAccount As Boolean = False
    ''' <summary>
    ''' This starts each call as True and becomes False at the first failed check.
    ''' </summary>
    Public Shared ReadOnly Property ValidAccount() As Boolean
        Get
            Return _ValidAccount
        End Get
    End Property

    ' this property will hold the message generated for error if the account is invalid.
    Private Shared _ErrorMessage As String = Nothing
    Public Shared ReadOnly Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    ' this property will hold the district.
    Private Shared _AcctDist As String = Nothing
    Public Shared ReadOnly Property AcctDist As String
        Get
            Return _AcctDist
        End Get
    End Property

    ' this property will hold the year.
    Private Shared _AcctYear As String = Nothing
    Public Shared ReadOnly Property AcctYear As String
        Get
            Return _AcctYear
        End Get
    End Property

    ' this property will hold the account class.
    Private Shared _AcctClass As String = Nothing
    Public Shared ReadOnly Property AcctClass As String
        Get
            Return _AcctClass
        End Get
    End Property

    ' this property will hold the formatted account.
    Private Shared _FormattedAccount As String = Nothing
    Public Shared ReadOnly Property FormattedAccount As String
        Get
            Return _FormattedAccount
        End Get
    End Property

    ' this property will hold the account minus the formatting. 
    Private Shared _NoFormattingAcct As String = Nothing
    Public Shared ReadOnly Property NoFormattingAcct As String
        Get
            Return _NoFormattingAcct
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' This always returns an empty string, and the outcome is in ValidAccount and ErrorMessage.
    ''' The district and year must be on file, and a CSSF option keyed "00" must exist. The object
    ''' part of the account must equal the payroll liability object or fall in the payroll range.
    ''' </summary>
    Friend Shared Function ValidateAccountObject(ByVal strCurDist As String, ByVal strCurYear As String, ByVal AcctClass As String) As String

        ' declare needed variables
        Dim theDist As GLDSYS.DISTRICT = New GLDSYS.DISTRICT
        Dim theCSSF As GLDSYS.CSSF_OPTION = New GLDSYS.CSSF_OPTION

        Dim IsDist As Boolean = False
        Dim IsCSSF As Boolean = False

        Dim theFLControl As New TELTANORSystem.GUI.Controls.TELTANORAccountClassEditingControl

        ' set the flag for valid account to true for initialization.
        _ValidAccount = True
        _ErrorMessage = ""
        ' Padding lets "5" match a district numbered "05", and values already two or more
        ' characters long are unchanged.
        _AcctDist = strCurDist.PadLeft(2, "0"c)
        _AcctYear = strCurYear.PadLeft(2, "0"c)
        _AcctClass = AcctClass
        _FormattedAccount = ""
        _NoFormattingAcct = ""

        ' #######################################################################
        ' Check to see if the district and year coming in already exist in the 
        '   GLDSYS file. If so then Valid account stays true
        ' #######################################################################
        For Each theObj In modGlobal._DistrictsDictionary
            ' After the loop theDist holds the matching district, and when none matches the method
            ' returns before theDist is used.
            theDist = CType(theObj.Value, TELTANORSystem.Databases.GLDSYS.DISTRICT)
            If theDist.No = _AcctDist AndAlso theDist.YrNo = _AcctYear Then
                IsDist = True
                Exit For
            End If
        Next

        If IsDist = False Then
            _ValidAccount = False
            _ErrorMessage = "Account not on file: District Year error has occured."
            Return ""
        End If

        For Each theobj In modGlobal._CSSFDictionary
            theCSSF = CType(theobj.Value, TELTANORSystem.Databases.GLDSYS.CSSF_OPTION)
            ' Only the record keyed "00" is accepted, and theCSSF keeps it for the range checks
            ' below.
            If theCSSF.Key = "00" Then IsCSSF = True : Exit For
        Next

        If Not IsCSSF Then
            _ValidAccount = False
            _ErrorMessage = "Account not on file: The CSSF-OPTION record does not exist."
            Return ""
        End If

        ' SetupAcct runs before Text is set, so the district's field layout is in place when
        ' FormattedText and ClipText are read.
        SetupAcct(theFLControl, theDist)

        theFLControl.Text = AcctClass
        _FormattedAccount = theFLControl.FormattedText
        _NoFormattingAcct = theFLControl.ClipText

        Dim ObjStart As Integer = 0

        Try
            ' ObjectLoc - 1 turns the field position into an array index, and a bad index is
            ' reported as a district record error.
            ObjStart = theDist.AcFieldStart(theDist.ObjectLoc - 1)
        Catch ex As Exception
            _ValidAccount = False
            _ErrorMessage = "Account not on file: Error in district record for object start location."
            Return ""
        End Try

        Dim ObjLen As Integer = 0
        Try
            ObjLen = theDist.AcFieldLen(theDist.ObjectLoc - 1)
        Catch ex As Exception
            _ValidAccount = False
            _ErrorMessage = "Account not on file: Error in district record for object length."
            Return ""
        End Try

        ' Mid$ counts from 1, so ObjStart is a 1-based position. A slice that is not numeric makes
        ' CInt throw to the caller.
        Dim AcctObj As Integer = CInt(Mid$(_NoFormattingAcct, ObjStart, ObjLen))
        ' The CSSF values are read as the rightmost ObjLen characters of their first eight. With
        ' ObjLen 4 the start is 5, so characters 5 to 8 are taken.
        Dim ObjStartCSSF As Integer = 9 - ObjLen
        Dim PYLiab As Integer = CInt(Mid$(theCSSF.PyLiab, ObjStartCSSF, ObjLen))
        Dim PayBeg As Integer = CInt(Mid$(theCSSF.PayBeg, ObjStartCSSF, ObjLen))
        Dim PayEnd As Integer = CInt(Mid$(theCSSF.PayEnd, ObjStartCSSF, ObjLen))

        ' The bounds are inclusive: with PayBeg 100 and PayEnd 199, objects 100 and 199 pass, and
        ' 200 fails unless it equals PYLiab.
        If AcctObj = PYLiab Or (AcctObj >= PayBeg And AcctObj <= PayEnd) Then
            _ValidAccount = True
            _ErrorMessage = ""
            Return ""
        Else
            _ValidAccount = False
            _ErrorMessage = " Invalid Account Object: Object must be between " & PayBeg & " and " & PayEnd & "."
            Return ""
        End If

    End Function

    ''' <summary>
    ''' This always returns an empty string, and the outcome is in ValidAccount and ErrorMessage. It
    ''' checks district and year locally, then length and blankness, then asks the server and maps
    ''' its status to a message.
    ''' </summary>
    Friend Shared Function ValidateAccountPE(ByVal strCurDist As String, ByVal strCurYear As String, ByVal AcctClass As String, Optional ByVal PseudoMode As Boolean = False) As String

        ' declare needed variables
        Dim theDist As GLDSYS.DISTRICT = New GLDSYS.DISTRICT

        Dim IsDist As Boolean = False

        Dim theFLControl As New TELTANORSystem.GUI.Controls.TELTANORAccountClassEditingControl

        ' set the flag for valid account to true for initialization.
        _ValidAccount = True
        _ErrorMessage = ""
        _AcctDist = strCurDist.PadLeft(2, "0"c)
        _AcctYear = strCurYear.PadLeft(2, "0"c)
        _AcctClass = AcctClass
        _FormattedAccount = ""
        _NoFormattingAcct = ""

        ' #######################################################################
        ' Check to see if the district and year coming in already exist in the 
        '   GLDSYS file. If so then Valid account stays true
        ' #######################################################################
        For Each theObj In modGlobal._DistrictsDictionary
            theDist = CType(theObj.Value, TELTANORSystem.Databases.GLDSYS.DISTRICT)
            If theDist.No = _AcctDist AndAlso theDist.YrNo = _AcctYear Then
                IsDist = True
                Exit For
            End If
        Next

        ' Data not on file
        If IsDist = False Then
            _ValidAccount = False
            _ErrorMessage = "Account not on file: District Year error has occured."
            Return ""
        End If

        SetupAcct(theFLControl, theDist)

        theFLControl.Text = AcctClass
        _FormattedAccount = theFLControl.FormattedText
        _NoFormattingAcct = theFLControl.ClipText

        ' LEN in PowerBasic gets length of variable or string. It does not return trimmed length!
        If PseudoMode = False Then
            ' In pseudo mode the exact-length check is skipped, but the blank check below still
            ' applies.
            If Len(_NoFormattingAcct) <> theDist.AcctclassLen Then
                _ValidAccount = False
                _ErrorMessage = "Account Class does not contain enough characters."
                Return ""
            End If
        End If

        ' Trim makes an account of only spaces count as blank.
        If _NoFormattingAcct.Trim <> "" Then
            ' This is cleared before each request so a True left by an earlier call cannot carry
            ' over, since a timeout does not touch it.
            _booValidAcctClass = False

            ' The server gets district, year and unformatted account run together, so "05", "24"
            ' and "1234" give "05241234".
            ValidateAccountClass(_AcctDist & _AcctYear & _NoFormattingAcct, PseudoMode)

            ' False here means HandleTimeout ended the wait instead of a reply.
            If _ServerResponse Then
                If _booValidAcctClass Then
                    Return ""
                Else
                    ' Every reply refreshes intAcctStat and intFieldErr, so they hold this call's
                    ' values.
                    Select Case intAcctStat
                        Case -1
                            _ValidAccount = False
                            _ErrorMessage = "Account not on file."
                            Return ""
                        Case -2
                            _ValidAccount = False
                            _ErrorMessage = "Account not open."
                            Return ""
                        Case -3
                            _ValidAccount = False
                            _ErrorMessage = "Pseudo-code not defined."
                            Return ""
                        Case -4
                            Dim FieldName As String = Nothing
                            Try
                                ' Any failure of the field master lookup leaves FieldName as
                                ' Nothing, and the district's own field id is used below.
                                FieldName = _dtM_Field_Master.Select()(intFieldErr)("FieldName").ToString
                            Catch ex As Exception
                            End Try
                            ' VB string comparison treats Nothing and "" as equal, so an empty
                            ' name from the field master also takes the fallback.
                            If FieldName = Nothing Then
                                FieldName = theDist.AcFieldId(intFieldErr - 1).ToString()
                            End If
                            _ValidAccount = False
                            _ErrorMessage = "Account not on file: No such " & Trim(FieldName) & " on file."
                            Return ""
                        Case -5
                            Dim FieldName As String = Nothing
                            Try
                                FieldName = _dtM_Field_Master.Select()(intFieldErr)("FieldName").ToString
                            Catch ex As Exception
                            End Try
                            If FieldName = Nothing Then
                                FieldName = theDist.AcFieldId(intFieldErr - 1).ToString()
                            End If
                            _ValidAccount = False
                            _ErrorMessage = "Account not on file;" & Trim(FieldName) & " not mapped."
                            Return ""
                        Case -6
                            _ValidAccount = False
                            _ErrorMessage = "Error getting ACCOUNT dataset."
                            Return ""
                        Case Else
                            _ValidAccount = False
                            _ErrorMessage = "An unknown error has occured validating account err : " & intAcctStat & "."
                            Return ""
                    End Select
                End If
            Else
                _ValidAccount = False
                _ErrorMessage = "Server Timed Out - Unable to Validate Account Class."
                Return ""
            End If
        Else
            _ValidAccount = False
            _ErrorMessage = "Account Class is blank."
            Return ""
        End If

        Return ""

    End Function

    ''' <summary>
    ''' This copies the district's account layout into the control: a length, delimiter, fill
    ''' character and numeric flag per field, then a "?" preset across the whole account.
    ''' </summary>
    Private Shared Sub SetupAcct(ByVal theCombo As TELTANORSystem.GUI.Controls.TELTANORAccountClass, ByVal holdDist As TELTANORSystem.Databases.GLDSYS.DISTRICT)
        theCombo.AllowQuestionMark = True
        theCombo.AllowLookUp = False
        theCombo.AllowDropList = False

        theCombo.ClearAcctInfo()
        theCombo.FldCount = holdDist.AcNoFields

        ' The loop runs 0 To AcNoFields inclusive, so the district arrays must hold AcNoFields + 1
        ' entries.
        For ctr As Integer = 0 To holdDist.AcNoFields
            theCombo.FldLen(ctr) = holdDist.AcFieldLen(ctr)
            ' CChar keeps only the first character of the delimiter string.
            theCombo.FldDelimiter(ctr) = CChar(holdDist.AcFieldDelim(ctr))
            theCombo.FldDefaultFillChar(ctr) = "?"c

            'Set Numeric attribute
            If UCase(holdDist.AcFieldType(ctr)) = "A" Then
                theCombo.FldNumeric(ctr) = False
            Else
                theCombo.FldNumeric(ctr) = True
            End If
        Next ctr

        Dim ctrPresetFields As String = ""
        ' With AcctclassLen 12 the preset is twelve "?" characters, matching the per-field fill
        ' character.
        ctrPresetFields = ctrPresetFields.PadRight(holdDist.AcctclassLen, "?"c)
        theCombo.FldPresetAllFields = ctrPresetFields

        ' Setup runs last so it sees every setting made above.
        theCombo.Setup()
    End Sub

#Region "Validate Account"

    Private Shared _booValidAcctClass As Boolean = False

    ''' <summary>
    ''' This sends command 18 option 02 and blocks until a handler clears _IsProcessing. Results
    ''' come back through the shared fields, not the return value.
    ''' </summary>
    Protected Friend Shared Function ValidateAccountClass(ByVal strMessage As String, ByVal PseudoMode As Boolean) As String()
        Dim result As String() = Nothing
        With _SCB
            .Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            .ResetRecords()
            .SuppressStatus = True
            ' Handlers are added per call and removed after the wait, because registering twice
            ' would run each handler once per registration.
            AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessCheckAccount
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Dim PseudoString As String
            If PseudoMode Then
                ' Option "02" is sent for pseudo mode and "01" otherwise.
                PseudoString = "02"
            Else
                PseudoString = "01"
            End If
            '***************************************
            _MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "GLD", "GENERAL")
            Dim ServerCommand As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "18", "02", PseudoString, "Y", strMessage)
            ' This must be True before sending so the wait loop cannot end before the reply.
            _IsProcessing = True
            '**************************************
            _ServerResponse = False
            With _MySocketProxy
                .CommandInfo = ServerCommand
                .SendCommand(.TaskInfo, .CommandInfo)
            End With
            '***************************************
            While _IsProcessing
                Application.DoEvents()
            End While
        End With
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessCheckAccount
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Return result
    End Function

    Private Shared _IsProcessing As Boolean
    Private Shared _ServerResponse As Boolean
    Private Shared intFieldErr As Integer
    Private Shared intAcctStat As Integer
    Private Shared strRetAcct As String
    ''' <summary>
    ''' This is the reply handler for command 18. It clears _IsProcessing only for option "02",
    ''' which ends the wait in ValidateAccountClass.
    ''' </summary>
    Private Shared Sub ProcessCheckAccount(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
    ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Check the contents of the MessageHeader that was returned

        ' Get the size of a received record
        Dim lngSizeOfRecord As Integer = MH.strRec_Size

        ' Get the total number of records to be sent
        Dim lngNumRecords As Integer = MH.strNum_Recs

        Select Case MH.strCmd

            Case "18"
                ' Perform command specific processing here.
                ' Note that if you set the Caching member of the 
                ' global _SCB (SocketCallBack) to SAVE_RECORDS_LOCALLY 
                ' or MULTIPLES_IN_RECORD then upon return 
                ' you access the data through the following:
                ' Global _SCB.CmdRecord 
                '      If _SCB.Caching was set to SAVE_RECORDS_LOCALLY 
                '      or MULTIPLES_IN_RECORD
                '   OR if just a reference is required
                ' _SCB.CmdServerTaskInfo, _SCB.CmdServerCommandInfo
                '   if _SCB.Caching = CACHE_RECORDS as all of the 
                '   records in the order they were returned are 
                '   appended to the dataset.
                ' strInfo is the first 64 bytes of the received record
                ' or generally holds subcommand return information 
                ' and is validated as such by the developer.
                ' ServerReqStatus.Status holds the current processing
                '   status of the Server.
                ' MH.strStatus holds the initial return status of the
                '   server - it is sent back from the server as 4 bytes 
                '   expanded from Byte_Command.Status.
                ' PLEASE note that you can resend additional server
                '   commands in this routine and gain the remainder of
                '   the information desired at this point.
                Select Case MH.strOption

                    Case "02"
                        'GLD
                        _IsProcessing = True
                        ' Status 4 marks the account invalid and reads the error codes from strInfo.
                        If CLng(MH.strStatus) = 4 Then
                            'INVALID ACCOUNTS
                            '-4  Resulting In Invalid Account Field Id  ([FIELD ID])
                            '-3  Resulting In Pseudo Code Not Defined   ([FIELD ID])
                            '-2  Resulting In Account Not Open          ([FIELD ID])
                            '-1  Resulting In Account Not On File       ([FIELD ID])

                            _booValidAcctClass = False
                            intFieldErr = Val(Left(strInfo, 9))
                            intAcctStat = Val(Mid(strInfo, 10, 11))
                        Else
                            ' strInfo holds the field error in characters 1-9, the account status
                            ' in 10-20 and the returned account in 21-66. CInt throws if either
                            ' number is not numeric.
                            intFieldErr = CInt(Left(strInfo, 9))
                            intAcctStat = CInt(Mid(strInfo, 10, 11))
                            strRetAcct = Mid(strInfo, 21, 46)

                            If intAcctStat <> 0 Then
                                _booValidAcctClass = False
                            Else
                                _booValidAcctClass = True
                            End If

                        End If

                        _IsProcessing = False

                End Select

        End Select
        ' This is set for every reply reaching this handler, whatever its command or option.
        _ServerResponse = True

    End Sub

    ''' <summary>
    ''' This ends the wait with _ServerResponse False so ValidateAccountPE reports a timeout, and
    ''' _booValidAcctClass is left as it was.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCheckAccount
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _ServerResponse = False
        _IsProcessing = False

    End Sub

#End Region

#End Region

End Class
