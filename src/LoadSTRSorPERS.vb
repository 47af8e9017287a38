' Runs a two-step server exchange: SubmitJob sends the file list from FileParms as a check command
' and waits while ProcessCheck reads a ready flag for each file from the reply. Only if that check
' passes does it send the fixed-width job parameters as a submit command. ProcessSubmit then shows
' the reply as a job number and a script in the job script form. Both steps share the callback
' object EntryPoint._SCB: handlers are attached before each send and detached by whichever
' receive, timeout or error handler runs. SubmitJob blocks until that handler clears _IsChecking
' or _IsSubmitting. SubmitParms holds the parameters and 50 file slots and formats the strings for
' both steps, and the check reply overwrites the slot names the submit string is later built from.
Option Strict Off
Option Explicit On
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports System.Text
Public Class LoadSTRSorPERS
  Public Structure LoadSTRSorPERSData
    Public LoadSTRSorPERS As TELTANORSystem.Databases.RETSYS.M_TRANS_CTL
    Public Sub New(ByVal dummy As String)
      LoadSTRSorPERS = New TELTANORSystem.Databases.RETSYS.M_TRANS_CTL("New") 
    End Sub
  End Structure
  ''' <summary>
  ''' Set True only by ProcessCheck and reset at the start of each SubmitJob, so a check that times
  ''' out, errors, gets no records or gets a status other than "03" leaves it False and the submit
  ''' step is skipped.
  ''' </summary>
  Private _FilesOK As Boolean = False
  ''' <summary>
  ''' Must be built with SubmitParms.New and assigned through FileParms before SubmitJob, because
  ''' FileInfo and SubmitInfo index its 50 file slots.
  ''' </summary>
  Private _CheckPayrollFileParms As SubmitParms
  Private _LoadSTRSorPERSData As TELTANORSystem.Databases.RETSYS.M_TRANS_CTL
  ''' <summary>
  ''' Each flag is True only while its step's reply is awaited, and the two are never True together;
  ''' the timeout and error handlers read them to decide which receive handler to detach.
  ''' </summary>
  Private _IsChecking As Boolean = False
  Private _IsSubmitting As Boolean = False

  ''' <summary>
  ''' Raised only by ProcessSubmit, so a failed check, a timeout or a server error ends SubmitJob
  ''' without this event.
  ''' </summary>
  Public Shadows Event NotifySubmitDone()


  Public Enum eRetirementSystem
    STRS = 1
    PERS = 2
  End Enum

  ''' <summary>
  ''' SubmitParms is a structure, so Get returns a copy, but the copy shares the same FileList
  ''' array, so names written by ProcessCheck are seen through it afterwards.
  ''' </summary>
  Public Property FileParms() As SubmitParms
    Get
      Return _CheckPayrollFileParms
    End Get
    Set(ByVal Value As SubmitParms)
      _CheckPayrollFileParms = Value
    End Set
  End Property
  Protected Friend ReadOnly Property FilesOK() As Boolean
    Get
      Return _FilesOK
    End Get
  End Property

  ''' <summary>
  ''' Blocks the caller until both steps end. GetSocket sends the commands, while replies come back
  ''' through the handlers attached to EntryPoint._SCB.
  ''' </summary>
  Protected Friend Sub SubmitJob(ByRef GetSocket As TELTANORSocketProxy)

    _FilesOK = False
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    ' Every handler attached here is detached again by whichever handler runs, so repeated calls
    ' don't leave duplicate handlers behind.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCheck
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError

    ' The flag must be True before the command goes out; the handlers clear it, and the loop below
    ' runs until one of them does.
    _IsChecking = True
    With GetSocket
      .TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
      .SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "07", "02", "00", "N", _CheckPayrollFileParms.FileInfo))
    End With
    ' DoEvents keeps the form responsive while waiting; the loop has no time limit of its own and
    ' ends only when ProcessCheck, HandleTimeout or HandleError clears the flag.
    While _IsChecking
      System.Windows.Forms.Application.DoEvents()
    End While

    If _FilesOK Then
      EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
      EntryPoint._SCB.ResetRecords()
      ' Reattached because ProcessCheck detached all three handlers; the receive handler for this
      ' step is ProcessSubmit.
      AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSubmit
      AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      AddHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError

      _IsSubmitting = True
      With GetSocket
        .TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
        ' SubmitInfo is built only now, after ProcessCheck has replaced the slot names with those
        ' from the reply.
        .SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "02", "01", "00", "N", _CheckPayrollFileParms.SubmitInfo))
      End With
      While _IsSubmitting
        System.Windows.Forms.Application.DoEvents()
      End While
    End If

  End Sub

  Protected Friend Sub ProcessCheck(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
  
    ' Detached first so later events from the shared callback no longer reach this step.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCheck
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    RemoveHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError

    Dim strRecords() As String = EntryPoint._SCB.Records

    ' An empty reply leaves _FilesOK False, so SubmitJob skips the submit.
    If strRecords(LBound(strRecords)) Is Nothing Then
      TELTANORGlobal.CloseProgress()
      _IsChecking = False
      Return
    End If

    If MH.strStatus = "03" Then
      Dim AnyFileReady As Boolean = False
      _FilesOK = True
      Dim tmpi As Integer
      ' Reply slot i is 11 characters at offset 2 + 11 * i, a 10-character name then a 1-character
      ' flag, the same shape FileInfo sends; for slot 3 the name is characters 35-44 and the flag
      ' is 45. Characters 0-1 are not read, and reply slot i maps to local slot i.
      For tmpi = 0 To 49
        Dim n As Integer = (tmpi * 11) + 2
        ' Only slots whose flag character lies inside the record are read; slot 49 needs a record
        ' of at least 552 characters, and unread slots keep their local names.
        If (n + 10) < strRecords(0).Length Then
          ' The server's name, without its trailing spaces, replaces the local one, and this name
          ' is what SubmitInfo later sends. A blank slot stays empty and is not sent.
          _CheckPayrollFileParms.FileName(tmpi) = RTrim(strRecords(0).Substring(n, 10))
          If RTrim(strRecords(0).Substring(n, 10)).Length > 0 Then
            ' A named file flagged other than "Y" fails the whole check. AnyFileReady turns True once
            ' any named file is flagged "Y".
            If strRecords(0).Substring(n + 10, 1) = "Y" Then
              AnyFileReady = True
            Else
              _FilesOK = False
            End If
          End If
        End If
      Next tmpi

      ' So a reply with no named file at all also fails, even though no flag was other than "Y".
      If AnyFileReady = False Then _FilesOK = False
    End If

    _IsChecking = False
  End Sub

  Protected Friend Sub ProcessSubmit(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

    ' Same detach as in ProcessCheck, for the submit step.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSubmit
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    RemoveHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError

    Dim strRecords() As String = EntryPoint._SCB.Records
    ' This path also clears the flag and raises NotifySubmitDone, so the caller is told the step
    ' ended.
    If strRecords(LBound(strRecords)) Is Nothing Then
      MsgBox("Error launching job")
      TELTANORGlobal.CloseProgress()
      _IsSubmitting = False
      RaiseEvent NotifySubmitDone()
      Return
    End If

    Dim intRecSize As Integer

    ' strRec_Size is converted implicitly under Option Strict Off and becomes the piece length for
    ' SplitRecords.
    intRecSize = MH.strRec_Size
    Dim strScriptLines() As String = SplitRecords(strRecords, intRecSize)

    Dim sb As StringBuilder

    If EntryPoint._MySocketProxy.ServerDataType.Trim = "MPE" Then

    Else

    End If

    If MH.strStatus = "03" Then

      MsgBox("Job Number:" & strInfo)
      EntryPoint.JobScriptForm.RichText = ""

      ' The capacity allows each piece plus the two-character line break that AppendLine adds on
      ' Windows; 4 pieces of 80 characters reserve 328.
      sb = New StringBuilder((intRecSize + 2) * strScriptLines.Length)

      For x As Integer = 0 To UBound(strScriptLines)
        sb.AppendLine(strScriptLines(x))
      Next x
      EntryPoint.JobScriptForm.RichText = sb.ToString

    Else
      MsgBox("Error launching job")
    End If


    ' Clearing the flag ends SubmitJob's second wait; the event follows on every path through this
    ' method.
    _IsSubmitting = False

    RaiseEvent NotifySubmitDone()
  End Sub

  ''' <summary>
  ''' Cuts each string into pieces of L characters and returns Nothing if there are no pieces. The
  ''' piece count is rounded up, so a partial tail is kept. For L = 80, a 250-character string gives
  ''' 4 pieces, and the last one is 10 characters. With L = 0 and a non-empty string, the division
  ''' is infinite and CInt throws.
  ''' </summary>
  Private Function SplitRecords(ByVal A() As String, ByVal L As Integer) As String()

    Dim tmpi As Integer
    Dim RCount As Integer
    Dim B() As String = Nothing

    RCount = 0
    For tmpi = LBound(A) To UBound(A)
      ' tmpj is the 1-based start position for Mid and advances by L per piece: 1, 81, 161, 241
      ' for L = 80.
      Dim tmpj As Integer = 1
      For y As Integer = 0 To CInt(Math.Ceiling(A(tmpi).Length / L)) - 1
        RCount += 1
        ReDim Preserve B(0 To RCount - 1)
        Dim dummy As String = Mid(A(tmpi), tmpj, L)
        B(RCount - 1) = Mid(A(tmpi), tmpj, L)
        tmpj += L
      Next y
    Next tmpi

    Return B
  End Function

  Private Sub HandleTimeout(ByVal sender As Object)

    Try
      ' Only the receive handler of the step in progress is detached, while the timeout and error
      ' handlers are detached in either step.
      If _IsChecking Then
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCheck
      ElseIf _IsSubmitting Then
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSubmit
      End If
    Catch ex As Exception
      ' Ignore
    End Try

    Try
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      RemoveHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError
    Catch ex As Exception
      ' Ignore
    End Try

    ' Clearing both flags ends whichever wait in SubmitJob is running; in the check step _FilesOK
    ' is still False, so SubmitJob returns without submitting.
    _IsSubmitting = False
    _IsChecking = False
    EntryPoint._mainForm.DisplayStatus("Server timed out")

  End Sub

  Private Sub HandleError(ByVal sender As Object, ByRef errnum As Integer, ByVal errdesc As String)

    Try
      ' Follows HandleTimeout, but each detach is wrapped on its own so a failure is ignored and
      ' the flags are still cleared.
      If _IsChecking Then
        Try
          RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCheck
        Catch ex As Exception
          ' Ignore
        End Try
      ElseIf _IsSubmitting Then
        Try
          RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSubmit
        Catch ex As Exception
          ' Ignore
        End Try
      End If
    Catch ex As Exception
      ' Ignore
    End Try

    Try
      RemoveHandler EntryPoint._SCB.NotifyErrorInfo, AddressOf HandleError
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
      ' Ignore
    End Try

    _IsSubmitting = False
    _IsChecking = False
    EntryPoint._mainForm.DisplayStatus("Error " & errnum.ToString & " returned from server: " & errdesc)

  End Sub

  ''' <summary>
  ''' A file slot: New gives an empty name and status "N", the status FileInfo sends for each named
  ''' slot unless FileStatus changes it.
  ''' </summary>
  Public Structure CheckPayrollFile
    Public FileName As String
    Public Status As String
    Public Sub New(ByVal dummy As String)
      FileName = ""
      Status = "N"
    End Sub
  End Structure
  ''' <summary>
  ''' The default value of this structure has FileList Nothing; only New(dummy) creates the 50 slots
  ''' that FileInfo and SubmitInfo read.
  ''' </summary>
  Public Structure SubmitParms
    'District, Year, Site, StreamFile, ReportPeriodYear, ReportPeriodMonth, EarningsDateFrom, EarningsDateTo, 
    'ArrearsDateFrom, ArrearsDateTo, MTCStatus, FileList()

    'ReportPeriodMonth, ReportPeriodYear, MonthA, YearA, MonthB, YearB, MTCStatus, FileList()
    Private _District As String
    Private _Year As String
    Private _Site As String
    Private _StreamFile As String
    Private _ReportPeriodYear As String
    Private _ReportPeriodMonth As String
    Private _EarningsDateFrom As String
    Private _EarningsDateTo As String
    Private _ArrearsDateFrom As String
    Private _ArrearsDateTo As String
    Private _EarningsMonth As String
    Private _EarningsYear As String
    Private _ArrearsMonth As String
    Private _ArrearsYear As String
    Private _MTCStatus As String
    ''' <summary>
    ''' SubmitInfo tests only for STRS; any other value takes the PERS layout.
    ''' </summary>
    Public RetirementType As eRetirementSystem
    Public FileList() As CheckPayrollFile

    Public Property District() As String
      Get
        Return _District
      End Get
      Set(ByVal Value As String)
        _District = Value
      End Set
    End Property

    Public Property Year() As String
      Get
        Return _Year
      End Get
      Set(ByVal Value As String)
        _Year = Value
      End Set
    End Property

    Public Property Site() As String
      Get
        Return _Site
      End Get
      Set(ByVal Value As String)
        _Site = Value
      End Set
    End Property

    Public Property StreamFile() As String
      Get
        Return _StreamFile
      End Get
      Set(ByVal Value As String)
        _StreamFile = Value
      End Set
    End Property

    Public Property ReportPeriodYear() As String
      Get
        Return _ReportPeriodYear
      End Get
      Set(ByVal Value As String)
        _ReportPeriodYear = Value
      End Set
    End Property

    Public Property ReportPeriodMonth() As String
      Get
        Return _ReportPeriodMonth
      End Get
      Set(ByVal Value As String)
        _ReportPeriodMonth = Value
      End Set
    End Property

    Public Property EarningsDateFrom() As String
      Get
        Return _EarningsDateFrom
      End Get
      Set(ByVal Value As String)
        _EarningsDateFrom = Value
      End Set
    End Property

    Public Property EarningsDateTo() As String
      Get
        Return _EarningsDateTo
      End Get
      Set(ByVal Value As String)
        _EarningsDateTo = Value
      End Set
    End Property

    Public Property ArrearsDateFrom() As String
      Get
        Return _ArrearsDateFrom
      End Get
      Set(ByVal Value As String)
        _ArrearsDateFrom = Value
      End Set
    End Property

    Public Property ArrearsDateTo() As String
      Get
        Return _ArrearsDateTo
      End Get
      Set(ByVal Value As String)
        _ArrearsDateTo = Value
      End Set
    End Property

    Public Property EarningsMonth() As String
      Get
        Return _EarningsMonth
      End Get
      Set(ByVal Value As String)
        _EarningsMonth = Value
      End Set
    End Property

    Public Property EarningsYear() As String
      Get
        Return _EarningsYear
      End Get
      Set(ByVal Value As String)
        _EarningsYear = Value
      End Set
    End Property

    Public Property ArrearsMonth() As String
      Get
        Return _ArrearsMonth
      End Get
      Set(ByVal Value As String)
        _ArrearsMonth = Value
      End Set
    End Property

    Public Property ArrearsYear() As String
      Get
        Return _ArrearsYear
      End Get
      Set(ByVal Value As String)
        _ArrearsYear = Value
      End Set
    End Property

    Public Property MTCStatus() As String
      Get
        Return _MTCStatus
      End Get
      Set(ByVal Value As String)
        _MTCStatus = Value
      End Set
    End Property

    ''' <summary>
    ''' The default property is what Me(X) in SubmitInfo and FileInfo reads; X must be 0-49.
    ''' </summary>
    Default Public Property FileName(ByVal item As Integer) As String
      Get
        Return FileList(item).FileName
      End Get
      Set(ByVal Value As String)
        FileList(item).FileName = Value
      End Set
    End Property

    Public Property FileStatus(ByVal item As Integer) As String
      Get
        Return FileList(item).Status
      End Get
      Set(ByVal Value As String)
        FileList(item).Status = Value
      End Set
    End Property

    Public ReadOnly Property SubmitInfo() As String
      'District, Year, Site, StreamFile, ReportPeriodYear, ReportPeriodMonth, EarningsDateFrom, EarningsDateTo, 
      'ArrearsDateFrom, ArrearsDateTo, MTCStatus, FileList()
      Get
        
        Dim sb As New StringBuilder()
        If RetirementType = eRetirementSystem.STRS Then
          Try
            ' PadLeft and PadRight only lengthen, so 5 becomes 005 but a longer value keeps all
            ' its characters and shifts the later fields. A Nothing field throws, and the Catch
            ' returns whatever was appended before it.
            sb.Append(_District.ToString.PadLeft(3, CChar("0")))
            sb.Append(_Year.ToString.PadLeft(4, CChar("0")))
            sb.Append(_Site.ToString.PadLeft(4, CChar("0")))
            sb.Append(_StreamFile.ToString.PadRight(30))

            ' Right keeps the last digits after zero-filling: 7 gives 07 and 2024 gives 24, and a
            ' six-digit field gives 001234 for 1234.
            sb.Append(Microsoft.VisualBasic.Right("00" & _ReportPeriodYear, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _ReportPeriodMonth, 2))
            sb.Append(Microsoft.VisualBasic.Right("000000" & _EarningsDateFrom, 6))
            sb.Append(Microsoft.VisualBasic.Right("000000" & _EarningsDateTo, 6))
            sb.Append(Microsoft.VisualBasic.Right("000000" & _ArrearsDateFrom, 6))
            sb.Append(Microsoft.VisualBasic.Right("000000" & _ArrearsDateTo, 6))
            ' The two spaces bring the fixed part to 73 characters before the file names.
            sb.Append("  ")
            sb.Append(_MTCStatus.PadRight(1))
            sb.Append("N")
            Dim FileCount As Integer = 0
            For X As Integer = 0 To 49
              If Me(X).Length > 0 Then FileCount += 1
            Next X

            ' Blank slots are skipped, so named files are packed together with no count; each is
            ' cut or padded to 6 characters when the trimmed server data type is MPE and to 10
            ' otherwise.
            For X As Integer = 0 To 49
              If Me(X).Length > 0 Then
                If EntryPoint._MySocketProxy.ServerDataType.Trim = "MPE" Then
                  sb.Append(Left(Me(X).PadRight(6), 6))
                Else
                  sb.Append(Left(Me(X).PadRight(10), 10))
                End If
              End If
            Next X

          Catch ex As Exception
            ' Ignore
          End Try

        Else ' PERS
          'ReportPeriodYear, ReportPeriodMonth, MonthA, YearA, MonthB, YearB, MTCStatus, FileList
          Try
            sb.Append(_District.ToString.PadLeft(3, CChar("0")))
            sb.Append(_Year.ToString.PadLeft(4, CChar("0")))
            sb.Append(_Site.ToString.PadLeft(4, CChar("0")))
            sb.Append(_StreamFile.ToString.PadRight(30))

            sb.Append(Microsoft.VisualBasic.Right("00" & _ReportPeriodYear, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _ReportPeriodMonth, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _EarningsMonth, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _EarningsYear, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _ArrearsMonth, 2))
            sb.Append(Microsoft.VisualBasic.Right("00" & _ArrearsYear, 2))
            ' The 18 spaces give this fixed part the same 73 characters as the STRS layout.
            sb.Append(Space(18))
            sb.Append(_MTCStatus.PadRight(1))
            sb.Append("N")

            Dim FileCount As Integer = 0
            For X As Integer = 0 To 49
              If Me(X).Length > 0 Then FileCount += 1
            Next X

            ' Same file-name packing as the STRS branch.
            For X As Integer = 0 To 49
              If Me(X).Length > 0 Then
                If EntryPoint._MySocketProxy.ServerDataType.Trim = "MPE" Then
                  sb.Append(Left(Me(X).PadRight(6), 6))
                Else
                  sb.Append(Left(Me(X).PadRight(10), 10))
                End If
              End If
            Next X

          Catch ex As Exception
            ' Ignore
          End Try
        End If

        Return sb.ToString

      End Get

    End Property

    ''' <summary>
    ''' Starts with a two-digit count of named slots, such as 03 for three names, then one
    ''' 11-character entry per named slot in slot order: the name padded to 10 and the status to 1.
    ''' Longer names are not cut.
    ''' </summary>
    Public ReadOnly Property FileInfo() As String
      Get
        Dim sb As New StringBuilder()
        Dim FileCount As Integer = 0
        Dim X As Integer
        For X = 0 To 49
          If Me(X).Length > 0 Then FileCount += 1
        Next X

        sb.Append(Microsoft.VisualBasic.Right("00" & String.Format("{0:00}", FileCount), 2))
        For X = 0 To 49
          If Me(X).Length > 0 Then
            sb.Append(Me(X).PadRight(10))
            sb.Append(Me.FileStatus(X).PadRight(1))
          End If
        Next X
        ' Padded to at least 572 characters; a longer string is not cut.
        Return sb.ToString.PadRight(572)
      End Get
    End Property
    Public Sub New(ByVal dummy As String)
      RetirementType = eRetirementSystem.STRS

      ' ReDim FileList(49) makes slots 0-49, each with an empty name, which the Length checks in
      ' FileInfo and SubmitInfo need.
      ReDim FileList(49)
      For I As Integer = 0 To 49
        FileList(I) = New CheckPayrollFile("Dummy")
      Next

    End Sub
  End Structure


End Class
