' Hosts one report's parameter control, checks what the user entered, and sends a job request
' through the shared socket proxy. It then pumps UI messages until a server callback or a timeout
' clears the busy flags. The shared _ReportSelection must be set through LoadSelection or
' ReportSelection before the form loads, because Load and every toolbar and menu handler switch on
' it, and only "PE0010" is handled. Submit hooks ProcessReport and HandleTimeout onto the shared
' callback object, and those handlers unhook themselves and clear the flags. ProcessReport cuts
' the returned text into fixed-width job-script lines, which are kept in holdJobScript for the
' viewer; Save and Retrieve keep the control's fields as preset tags under one fixed key.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.UserInterface.Extensions
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.GUI.Controls

Public Class frmReport
    Friend PE0010 As New ucPE0010

    ''' <summary>
    ''' Shared, so a value set through LoadSelection before an instance exists is the one the new
    ''' form's Load reads.
    ''' </summary>
    Private Shared _ReportSelection As String
    Dim c As Integer
    Friend snapshotFile() As String
    Friend snapshotSize As Integer
    Friend retrieveClick As Boolean = False
    ''' <summary>
    ''' Shared busy flags that Submit spins on; only the callback or the timeout handler sets them
    ''' back to False.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    Private Shared _IsProcessing As Boolean = False
    ''' <summary>
    ''' Shared buffer of job-script lines that ProcessReport grows with ReDim Preserve and that the
    ''' View Job Script menu reads back.
    ''' </summary>
    Public Shared holdJobScript(1) As String
    Private _SSManager As TELTANORStatusStripManager
    Friend errorMsg As String

    Dim flagC As Integer = 0
    Dim checkE As Integer = 0
    Dim bucketPreStart As Boolean = False
    Dim bucketStart As Boolean = False
    Dim flagB As Integer = 0
    ''' <summary>
    ''' Count of job-script lines stored so far in the current submit, used as the write offset when
    ''' another response arrives; Submit sets it back to 0.
    ''' </summary>
    Dim intJobScriptEntries As Integer

    Friend ReportName As String = ""

    Friend Property ReportSelection As String
        Get
            ReportSelection = _ReportSelection
        End Get
        Set(ByVal value As String)
            _ReportSelection = value
        End Set
    End Property

    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tlStrpBttnSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tlStrpBttnSave.ToolTipText = "Save [Ctrl+A]"
        Me.tlStrpBttnRetrieve.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tlStrpBttnRetrieve.ToolTipText = "Rretrieve [Ctrl+T]"
        Me.tlStrpBttnClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        Me.tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"
        Me.tlStrpBttnSubmit.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        Me.tlStrpBttnSubmit.ToolTipText = "Submit [Ctrl+S]"
        Me.tlStrpBttnPrtScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        Me.tlStrpBttnClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        Me.tlStrpBttnClose.ToolTipText = "Close Form [F12]"

        ' Upper-cased here so any casing of the selection matches; a Nothing selection raises
        ' here, so one must be loaded first.
        Select Case _ReportSelection.ToUpper
            Case "PE0010"
                With PE0010
                    ' The control is placed at a fixed offset and added to the form only for a
                    ' matching selection, so other selections load an empty form.
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(Me.PE0010)
                End With
                SetFormTitle("Payroll Encumbering Data Entry Report (PE0010)")
        End Select
    End Sub
    ''' <summary>
    ''' Shared, so a caller can pick the report before constructing the form.
    ''' </summary>
    Public Shared Sub LoadSelection(ByVal selectTree As String)
        _ReportSelection = selectTree
    End Sub


    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSubmit.Click
        Submit()
    End Sub
    ''' <summary>
    ''' group and process default to "11" and "00" and go into the ServerCommandInfo below together
    ''' with strRec, which the control's Send is given before sending.
    ''' </summary>
    Private Sub Submit()
        Dim group As String = "11"
        Dim process As String = "00"
        Dim strRec As String = ""
        intJobScriptEntries = 0
        ' The viewer is cleared and the line counter reset so this submit's response starts at
        ' index 0 of holdJobScript.
        frmJobScript.RichTextBox1.Clear()
        Select Case Microsoft.VisualBasic.UCase(_ReportSelection)

            Case "PE0010"
                ' A failed check returns before any handler is attached, so the wait loops below
                ' are never entered.
                If CheckPE0010() = False Then
                    Exit Sub
                Else
                    DisplayMsg("")
                    PE0010.Send(strRec)
                    group = "11"
                    process = "00"
                End If
        End Select
        ' DoEvents lets pending messages run before the progress display is closed; any exception
        ' from closing is ignored.
        Try
            Application.DoEvents()
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try

        EntryPoint._MySocketProxy = TELTANORStartup.ClientSocket
        EntryPoint._MySocketProxy.TaskInfo = EntryPoint._TaskInformation
        Try
            Application.DoEvents()
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try
        ' Caching is turned off and earlier records reset so this response does not mix with data
        ' left from a previous request.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        ' The flag is raised before the handlers are attached and the command is sent, so a fast
        ' callback that clears it is not overwritten afterwards.
        _IsSearching = True
        ' Attached on every submit; ProcessReport removes both on status "03" or "04", and
        ' HandleTimeout removes both on a timeout.
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessReport
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, group, process, "00", "Y", strRec))
        ' Busy waits that keep pumping messages so the callbacks can run on this thread; Submit
        ' returns only after a handler has cleared both flags.
        While _IsSearching
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, focuses the field
    ''' and returns False. Example: both dates inside the fiscal year but To earlier than From fails
    ''' at the range check and focuses From.
    ''' </summary>
    Private Function CheckPE0010() As Boolean
        CheckPE0010 = True
        With Me.PE0010
            If isZeroDate(.qdatFromDate.DateOnScreen) Then
                DisplayMsg("From Date is a required field.")
                CheckPE0010 = False
                Try
                    .qdatFromDate.Focus()
                Catch ex As Exception

                End Try
            ' Only the date part is compared, and the fiscal-year bounds are inclusive.
            ElseIf .qdatFromDate.Value.Date < APPDateCurFY.fy_date_beg Or _
               .qdatFromDate.Value.Date > APPDateCurFY.fy_date_end Then
                DisplayMsg("From Date must be within the selected Fiscal Year.")
                CheckPE0010 = False
                Try
                    .qdatFromDate.Focus()
                Catch ex As Exception

                End Try

            ElseIf isZeroDate(.qdatToDate.DateOnScreen) Then
                DisplayMsg("To Date is a required field.")
                CheckPE0010 = False
                Try
                    .qdatToDate.Focus()
                Catch ex As Exception

                End Try
            ElseIf .qdatToDate.Value.Date < APPDateCurFY.fy_date_beg Or .qdatToDate.Value.Date > APPDateCurFY.fy_date_end Then
                DisplayMsg("To Date must be within the selected Fiscal Year.")
                CheckPE0010 = False
                Try
                    .qdatToDate.Focus()
                Catch ex As Exception

                End Try
            ' Full values are compared, so equal From and To dates pass.
            ElseIf .qdatFromDate.Value > .qdatToDate.Value Then
                DisplayMsg("To Date in range must not be earlier than From Date.")
                CheckPE0010 = False
                Try
                    .qdatFromDate.Focus()
                Catch ex As Exception

                End Try

            ' Empty text means no option has been chosen in the box.
            ElseIf .qcboExtractBy.Text = "" Then
                CheckPE0010 = False
                DisplayMsg("You must select Extract Option.")
                Try
                    .qcboExtractBy.Focus()
                Catch ex As Exception

                End Try


            ElseIf .qcboSortBy.Text = "" Then
                CheckPE0010 = False
                DisplayMsg("You must select Sort Option.")
                Try
                    .qcboSortBy.Focus()
                Catch ex As Exception

                End Try

            End If
        End With
    End Function

    ''' <summary>
    ''' Each RemoveHandler sits in its own Try so a failure on one does not stop the other; clearing
    ''' both flags then ends Submit's wait loops.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessReport
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        _IsSearching = False
        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Status "03" shows a success box and puts "Last Job" plus strInfo on the status bar, whole
    ''' when the data type is "QDBI" and cut to its first 8 characters otherwise. Status "04" shows
    ''' strInfo as-is. Other statuses keep the handlers and flags, so Submit waits for more
    ''' callbacks. Whatever the status, strInfo is then split into job-script lines.
    ''' </summary>
    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Select Case MH.strStatus
            Case "03"

                RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                MessageBox.Show("Job Submission Successful " + strInfo, "Launch Job")
                If EntryPoint._MySocketProxy.ServerDataType = "QDBI" Then
                    DisplayMsg("Last Job " + strInfo)
                Else
                    DisplayMsg("Last Job " + strInfo.Substring(0, 8))
                End If

                _IsProcessing = False
                _IsSearching = False

            Case "04"
                RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                MessageBox.Show(strInfo, "Launch Job")
                _IsProcessing = False
                _IsSearching = False
        End Select
        flagC = 0
        c = 0
        checkE = 0
        bucketPreStart = False
        bucketStart = False
        flagB = 0
        ' "MPE" data uses 72-character records and integer division, so characters after the last
        ' full record are not stored (300 characters give 4 lines). Other data uses 128-character
        ' records and counts a partial one: 300 characters give 2 plus 1 for the 44 left over, so
        ' 3 lines.
        If CType(sender, TELTANORSocketProxy).ServerDataType = "MPE" Then
            Dim _count As Double
            Dim n As Double
            n = strInfo.Length \ 72
            ' Preserve keeps lines from earlier responses, and the new ones are written after them
            ' at offset intJobScriptEntries.
            ReDim Preserve holdJobScript(n + intJobScriptEntries)

            For _count = 1 To n
                Dim s1 As String
                ' Mid is 1-based, so record k starts at character 1+(k-1)*72: 1, 73, 145 and so
                ' on.
                s1 = getJobScriptLine(Microsoft.VisualBasic.Mid(strInfo, 1 + ((_count - 1) * 72), 72))
                frmJobScript.RichTextBox1.Text += s1
                holdJobScript(_count - 1 + intJobScriptEntries) = s1
            Next
            intJobScriptEntries += n
        Else
            Dim _count As Double
            Dim n As Double
            n = strInfo.Length \ 128
            If strInfo.Length Mod 128 <> 0 Then
                n += 1
            End If
            ReDim Preserve holdJobScript(n + intJobScriptEntries)

            For _count = 1 To n
                Dim s1 As String
                s1 = getJobScriptLine(Microsoft.VisualBasic.Mid(strInfo, 1 + ((_count - 1) * 128), 128))
                frmJobScript.RichTextBox1.Text += s1
                holdJobScript(_count - 1 + intJobScriptEntries) = s1
            Next
            intJobScriptEntries += n

        End If

    End Sub
    ''' <summary>
    ''' A record that is exactly "PACT" becomes " !PACT" with no line break. Any other record is
    ''' trimmed, given a leading space and ends with a newline. The test runs before trimming, so a
    ''' padded "PACT    " takes the second path.
    ''' </summary>
    Private Function getJobScriptLine(ByVal s1 As String) As String
        getJobScriptLine = ""
        If s1 = "PACT" Then
            getJobScriptLine = getJobScriptLine + " !" + s1.Trim
        Else
            getJobScriptLine = getJobScriptLine + " " + s1.Trim + Environment.NewLine
        End If
    End Function


    ''' <summary>
    ''' Compares the property's value exactly, unlike Load, which upper-cases it first.
    ''' </summary>
    Private Sub tlStrpBttnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClear.Click
        Select Case ReportSelection
            Case "PE0010"
                Me.PE0010.ClearField()
        End Select
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSave.Click
        Select Case ReportSelection
            Case "PE0010"
                SavePE0010()
        End Select
    End Sub

    ''' <summary>
    ''' Fields are added to the preset's bulk buffer and written in one call under the fixed key
    ''' that RetrievePE0010 reads.
    ''' </summary>
    Public Sub SavePE0010()
        Dim strBreak As String = ""
        With Me.PE0010
            Preset.AddBulkTagValue("ReptTitle", Me.PE0010.qtxtReportName.Text, False)
            Preset.AddBulkTagValue("FromDate", Me.PE0010.qdatFromDate.Text, False)
            Preset.AddBulkTagValue("ToDate", Me.PE0010.qdatToDate.Text, False)
            ' Combo positions are stored as index strings, and Retrieve assigns them back to
            ' SelectedIndex.
            Preset.AddBulkTagValue("ExtractBy", .qcboExtractBy.SelectedIndex.ToString, False)
            Preset.AddBulkTagValue("SortBy", .qcboSortBy.SelectedIndex.ToString, False)

            ''sort
            ' The break list is rebuilt from the sort boxes below, keeping the chosen break.
            strBreak = .qcbBreak.Text
            ' "* None" with a two-space value always sits at index 0 and stays selected unless the
            ' earlier break text matches a rebuilt entry. Example: mnemonic "D" with name "Dept"
            ' becomes "D  - Dept" with value "D ".
            .qcbBreak.Clear()
            .qcbBreak.AddItem("* None", "  ")
            .qcbBreak.SelectedIndex = 0
            For index As Integer = 1 To 16
                Try
                    ' Boxes are looked up by name, "qtxtSort01" through "qtxtSort16"; if a box is
                    ' missing, the exception is swallowed and that slot is skipped.
                    Dim _sort As String = .GroupBox1.Controls("qtxtSort" & String.Format("{0:00}", Val(index))).Text
                    Preset.AddBulkTagValue("Sort" & String.Format("{0:00}", index), _sort, False)
                    If _sort.Length > 0 Then
                        Dim _fld As M_FIELD_MASTER
                        For Each kvp In EntryPoint._SortDictionary
                            _fld = CType(kvp.Value, M_FIELD_MASTER)
                            If _fld.FieldMnemonic = _sort Then
                                Me.PE0010.qcbBreak.AddItem(_fld.FieldMnemonic.PadRight(2, " ") + " - " + _fld.FieldName, _fld.FieldMnemonic.PadRight(2, " "))
                                If strBreak = CType(kvp.Value, M_FIELD_MASTER).FieldMnemonic.PadRight(2, " ") + " - " + CType(kvp.Value, M_FIELD_MASTER).FieldName Then
                                    Me.PE0010.qcbBreak.SelectedIndex = Me.PE0010.qcbBreak.FindStringExact(strBreak)
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            Next
            ' Saved after the rebuild, so if the old break no longer matches any sort field, "*
            ' None" is stored.
            Preset.AddBulkTagValue("Break", .qcbBreak.Text, False)

            'Accounts ...
            For index As Integer = 1 To 10
                Try
                    Dim accAdd As String
                    ' Account boxes "qacct01" through "qacct10" are saved in their formatted form;
                    ' a missing box is skipped by the Catch.
                    accAdd = DirectCast(.UcAccountSelection1.grpAcctSelect.Controls("qacct" + String.Format("{0:00}", Val(index))), TELTANORSystem.GUI.Controls.TELTANORAccountClass).FormattedText
                    Preset.AddBulkTagValue("Acct" & String.Format("{0:00}", index), accAdd, False)
                Catch ex As Exception

                End Try
            Next

        End With
        Preset.SaveBulkTags(PresetSystem, "PE0010", "00", "0001")
    End Sub
    Private Sub tlStrpBttnRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnRetrieve.Click
        Select Case ReportSelection
            Case "PE0010"
                RetrievePE0010()
        End Select
    End Sub
    ''' <summary>
    ''' Fields change only when GetBulkTags reports success. ClearField runs first, and each
    ''' assignment has its own Try, so a stored value that fails to convert leaves that field
    ''' cleared.
    ''' </summary>
    Private Sub RetrievePE0010()
        Dim strBreak As String = ""
        With Me.PE0010
            If Preset.GetBulkTags(PresetSystem, "PE0010", "00", "0001") Then
                Try
                    .ClearField()
                    Me.PE0010.qtxtReportName.Text = modGlobal.Preset.BulkTagsValue("ReptTitle", "")
                    Try
                        Me.PE0010.qcboExtractBy.SelectedIndex = modGlobal.Preset.BulkTagsValue("ExtractBy", "")
                    Catch ex As Exception

                    End Try
                    Try
                        Me.PE0010.qcboSortBy.SelectedIndex = modGlobal.Preset.BulkTagsValue("SortBy", "")
                    Catch ex As Exception

                    End Try
                    Try
                        Me.PE0010.qdatFromDate.Value = modGlobal.Preset.BulkTagsValue("FromDate", "")

                    Catch ex As Exception

                    End Try
                    Try
                        Me.PE0010.qdatToDate.Value = modGlobal.Preset.BulkTagsValue("ToDate", "")
                    Catch ex As Exception

                    End Try

                    ' The saved break is read before the list is rebuilt and is selected again
                    ' when its sort field is restored in the loop below.
                    strBreak = modGlobal.Preset.BulkTagsValue("Break", "")

                    Me.PE0010.qcbBreak.Clear()
                    Me.PE0010.qcbBreak.AddItem("* None", "  ")
                    Me.PE0010.qcbBreak.SelectedIndex = 0

                Catch ex As Exception

                End Try

                Dim _sort As String
                ' Same rebuild as in SavePE0010, but each sort box is filled from its tag first.
                For index As Integer = 1 To 16
                    Try
                        _sort = modGlobal.Preset.BulkTagsValue("Sort" & String.Format("{0:00}", index), "")
                        .GroupBox1.Controls("qtxtSort" & String.Format("{0:00}", Val(index))).Text = _sort
                        If _sort.Length > 0 Then
                            Dim _fld As M_FIELD_MASTER
                            For Each kvp In EntryPoint._SortDictionary
                                _fld = CType(kvp.Value, M_FIELD_MASTER)
                                If _fld.FieldMnemonic = _sort Then
                                    Me.PE0010.qcbBreak.AddItem(_fld.FieldMnemonic.PadRight(2, " ") + " - " + _fld.FieldName, _fld.FieldMnemonic.PadRight(2, " "))
                                    If strBreak = CType(kvp.Value, M_FIELD_MASTER).FieldMnemonic.PadRight(2, " ") + " - " + CType(kvp.Value, M_FIELD_MASTER).FieldName Then
                                        Me.PE0010.qcbBreak.SelectedIndex = Me.PE0010.qcbBreak.FindStringExact(strBreak)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try

                Next

                'Accounts ...
                For index As Integer = 1 To 10
                    Try
                        Dim accAdd As String
                        accAdd = Preset.BulkTagsValue("Acct" + String.Format("{0:00}", index), "")
                        ' The stored formatted text is written back through the control's Text.
                        Me.PE0010.UcAccountSelection1.grpAcctSelect.Controls("qacct" + String.Format("{0:00}", Val(index))).Text = accAdd
                    Catch ex As Exception

                    End Try
                Next
            End If
        End With


    End Sub

    Private Sub CancelCloseF12ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        MyBase.Close()
    End Sub

    Private Sub SavePresetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePresetsToolStripMenuItem.Click
        Select Case ReportSelection
            Case "PE0010"
                SavePE0010()
        End Select
    End Sub

    Private Sub RetrievePresetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrievePresetsToolStripMenuItem.Click
        Select Case ReportSelection
            Case "PE0010"
                RetrievePE0010()
        End Select
    End Sub

    Private Sub ClearScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearScreenToolStripMenuItem.Click
        Select Case _ReportSelection
            Case "PE0010"
                Me.PE0010.ClearField()
        End Select
    End Sub

    Private Sub SubmitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitToolStripMenuItem.Click
        Submit()
    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScreenToolStripMenuItem.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClose.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' The stored lines are added to whatever text the viewer already holds, and then the viewer is
    ''' shown.
    ''' </summary>
    Private Sub ViewJobScriptToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ViewJobScriptToolStripMenuItem.Click
        Dim n, x As Integer
        x = UBound(holdJobScript)
        For n = 1 To x
            frmJobScript.RichTextBox1.Text += holdJobScript(n - 1)
        Next


        frmJobScript.Show()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs right after InitializeComponent so _SSManager exists before Load or DisplayMsg uses
        ' it.
        SetUpStatusStrips()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub SetUpStatusStrips()

        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, _
                TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.DataEntry, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.AddChangeDeleteMode)
    End Sub
    ''' <summary>
    ''' True for an empty string or one made only of spaces; RTrim trims spaces only, so a lone tab
    ''' counts as not blank.
    ''' </summary>
    Friend Function BlankStringValue(ByVal strValue As String) As Boolean
        BlankStringValue = False
        If Len(RTrim(strValue)) < 1 Then
            BlankStringValue = True
        End If
    End Function
    ''' <summary>
    ''' Centres the title in about 120 characters by putting the same padding before and after the
    ''' user info. Example: lengths of 50, 14 and 36 total 100, so each pad is (120-100)\2 = 10
    ''' spaces. Past 120 the count is negative, the loop does not run, and no padding is added.
    ''' </summary>
    Friend Sub SetFormTitle(ByVal strTitle As String)
        'This procedure set find form title at the run time.
        Dim lngLooper As Long
        Dim lngLen As Long
        Dim strTemp As String
        Dim strTELTANORTitle As String
        Dim strQSSUSERINFO As String
        Dim strMiddleTitle As String

        strMiddleTitle = strTitle
        strTELTANORTitle = "TELTANOR/OASIS"
        ' User info is built from the shared session values, with trailing spaces cut from the
        ' district name.
        strQSSUSERINFO = "Year: " & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear & " Dist: " & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo & " - " & RTrim(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiName)

        lngLen = (120 - (Len(strMiddleTitle) + Len(strTELTANORTitle) + Len(strQSSUSERINFO))) \ 2
        strTemp = ""
        For lngLooper = 1 To lngLen
            strTemp = strTemp & " "
        Next
        Me.Text = strMiddleTitle & strTemp & strQSSUSERINFO & strTemp & strTELTANORTitle
    End Sub

End Class
