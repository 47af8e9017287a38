' Runs the payroll encumbrance search for the main form. cmdSearch checks the date ranges in
' ValidateSearchFields, locks the form, copies the search control's fields into the shared search
' parameters and starts GetAllRecords. Its completion event reaches GridUpdateDone, which binds,
' labels, orders and sorts the results grid and then unlocks the form. FormHolding is the shared
' lock: it is set before a search or before the data form opens, and GridUpdateDone or
' TransCtrlFormClosed clear it, which also refreshes the buttons. The file also turns hatch color
' arrays into '#'-joined strings and back, numbers the tree's link nodes, and sends Enter in the
' tree to the same handling as a left click.
Imports TELTANORSystem.TELTANORNetBase
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text
Imports TELTANORSystem
Imports ValdeTro.modGlobal
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

#Region "Node Tagging"


    ''' <summary>
    ''' TagNodes- Tags the Nodes so we can run some more optimized sub's in the future
    ''' </summary>
    Private Sub TagNodes()
        ' Numbers every LinkNode in the order GetAllNodes returns them, starting at 0, and adds
        ' "T" for RecordType "G" or "S" for any other type. For example, the third link node, of
        ' type "G", gets the tag "2T". Other nodes keep their tag and do not advance the counter.
        Dim NodeList As ArrayList
        NodeList = GetAllNodes(treeMain)
        Dim Newname As StringBuilder
        Newname = New StringBuilder
        Dim tagSuffix As String
        Dim newTag As String
        Dim i As Integer = 0
        For Each node As TreeNode In NodeList
            ' The exact type comparison matches only LinkNode itself, so nodes of a class derived
            ' from LinkNode are not tagged.
            If node.GetType() Is GetType(LinkNode) Then
                ' IIf evaluates both branches and returns Object, which is why the result is cast
                ' back to String.
                tagSuffix = CType(IIf(DirectCast(node, LinkNode).RecordType = "G", "T", "S"), String)
                newTag = CStr(i) + tagSuffix
                node.Tag = newTag
                i = i + 1
            End If
        Next

        ' The second pass takes a new node list and resets the counter to 0, then applies the same
        ' numbering rule; on the same tree it writes the same tags as the first pass.
        NodeList = GetAllNodes(treeMain)
        i = 0
        For Each node As TreeNode In NodeList
            If node.GetType() Is GetType(LinkNode) Then
                Dim recType As String
                Dim tagText As String
                recType = CType(IIf(DirectCast(node, LinkNode).RecordType = "G", "T", "S"), String)
                tagText = CStr(i) + recType
                node.Tag = tagText
                i = i + 1
            End If
        Next
    End Sub
#End Region
    Private Function GetEmpColorModeString() As String
        ' Returns the enum's underlying integer as text, for example "2", not the member name.
        Return CInt(_EmpColorMode).ToString()
    End Function
    ''' <summary>
    ''' Get the custom user hatch color string represented as
    ''' a big string to be used with string list cast as a delimited
    ''' field.
    ''' </summary>
    Private Function GetHatchColorsString(ByVal colors() As Color) As String
        ' Converts each color with ColorConverter and joins the texts with "#". Named colors give
        ' their name and other colors give their components, so Red and (0,128,255) become "Red#0,
        ' 128, 255" with a comma list separator.
        Dim vsHColors() As String
        Dim vsHColor As String
        Dim vclrHColor As Color
        Dim iIndex As Integer

        Dim MyColorConverter As ColorConverter
        MyColorConverter = New ColorConverter
        ' Makes one slot per color. An empty input array gives a zero-length array here, so Join
        ' returns an empty string.
        ReDim vsHColors(colors.Length - 1)

        iIndex = 0
        For Each vclrHColor In colors
            vsHColor = MyColorConverter.ConvertToString(vclrHColor)
            vsHColors(iIndex) = vsHColor
            iIndex = iIndex + 1
        Next

        Return Join(vsHColors, "#")
    End Function 'GetHatchColorsString 

    ''' <summary>
    ''' Same conversion as GetHatchColorsString, applied to the 16-color set, so LoadHatch16Colors
    ''' can read the result back.
    ''' </summary>
    Private Function GetHatch16ColorsString(ByVal colors() As Color) As String
        Dim vsHColors() As String
        Dim vsHColor As String
        Dim vclrHColor As Color
        Dim iIndex As Integer

        Dim MyColorConverter As ColorConverter
        MyColorConverter = New ColorConverter
        ReDim vsHColors(colors.Length - 1)

        iIndex = 0
        For Each vclrHColor In colors
            vsHColor = MyColorConverter.ConvertToString(vclrHColor)
            vsHColors(iIndex) = vsHColor
            iIndex = iIndex + 1
        Next

        Return Join(vsHColors, "#")
    End Function 'GetHatch16ColorsString 

    ''' <summary>
    ''' Get the custom user hatch foreground color string represented as
    ''' a big string to be used with string list cast as a delimited
    ''' field.
    ''' </summary>
    Private Function GetHatchForeColorsString(ByVal colors() As Color) As String
        ' Same "#"-joined format as the other hatch strings, applied to the foreground colors.
        Dim vsHColors() As String
        Dim vsHColor As String
        Dim vclrHColor As Color
        Dim iIndex As Integer

        Dim MyColorConverter As ColorConverter
        MyColorConverter = New ColorConverter
        ReDim vsHColors(colors.Length - 1)

        iIndex = 0
        For Each vclrHColor In colors
            vsHColor = MyColorConverter.ConvertToString(vclrHColor)
            vsHColors(iIndex) = vsHColor
            iIndex = iIndex + 1
        Next

        Return Join(vsHColors, "#")

    End Function 'GetHatchForeColorsString 


    ''' <summary>
    ''' Load Hatch Colors
    ''' </summary>
    Private Sub LoadHatchColors(ByVal HColors As String)
        ' Only Nothing selects the defaults. An empty string is not Nothing, so it goes through
        ' the parse branch.
        If HColors Is Nothing Then
            _HatchColors = _DefaultHatchColors
        Else
            Dim vArrayHColor() As String
            vArrayHColor = Split(HColors, "#")
            Dim iIndex As Integer = 0
            Dim MyColorConverter As ColorConverter
            MyColorConverter = New ColorConverter
            ' Each piece is written to the next slot, starting at 0. The string must have no more
            ' pieces than _HatchColors has slots, and any slots after the last piece keep their
            ' earlier colors.
            For Each vSHColor As String In vArrayHColor
                _HatchColors(iIndex) = CType(MyColorConverter.ConvertFromString(vSHColor), Color)
                iIndex = iIndex + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the format written by GetHatch16ColorsString, with the same rules as LoadHatchColors.
    ''' </summary>
    Private Sub LoadHatch16Colors(ByVal HColors As String)
        If HColors Is Nothing Then
            _Hatch16Colors = _DefaultHatch16Colors
        Else
            Dim vArrayHColor() As String
            vArrayHColor = Split(HColors, "#")
            Dim iIndex As Integer = 0
            Dim MyColorConverter As ColorConverter
            MyColorConverter = New ColorConverter
            For Each vSHColor As String In vArrayHColor
                _Hatch16Colors(iIndex) = CType(MyColorConverter.ConvertFromString(vSHColor), Color)
                iIndex = iIndex + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Updates the ability to setup all the district and global
    ''' application settings based on the user privileges
    ''' set in the GPP2PTG and GPP2PTD tables.
    ''' </summary>
    Private Sub UpdateGlobalAndDistrictSettingsChangeAccess()
        ' The right to change global settings comes from CanChange on the GPP2PTG record. The
        ' right to change district settings comes from the record looked up by the user's
        ' district.
        Dim userDiNo As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        _GPP2PTG = UserSecurityManager.USERSEC_GPP2TG.GetIt()
        _CanChangeGlobalSettings = _GPP2PTG.CanChange
        _GPP2PDTREC = UserSecurityManager.USERSEC_GPP2PTD_N.GetUSERSEC_GPP2PTD_N_RECFromDist(userDiNo)
        ' District access is granted only when the lookup returned a FROMDistrict value.
        _CanChangeDistrictSettings = (_GPP2PDTREC.FROMDistrict IsNot Nothing)
        LoadGlobalAndDistrictSettingsChangeAccess()
    End Sub

    Private Sub LoadGlobalAndDistrictSettingsChangeAccess()
        ' Both the manager and its current settings are checked for Nothing before the category is
        ' read.
        If _myAppSettingsMgr IsNot Nothing AndAlso _myAppSettingsMgr.CurrSettings IsNot Nothing Then
            Dim selectedCategoryName As String = _myAppSettingsMgr.CurrSettings.Category
        End If
    End Sub


    ''' <summary>
    ''' Parses a "#"-joined foreground string the same way LoadHatchColors parses the background
    ''' colors.
    ''' </summary>
    Private Sub LoadHatchForeColors(ByVal HColors As String)
        If HColors Is Nothing Then
            _HatchForeColors = _DefaultHatchForeColors
        Else
            Dim vArrayHColor() As String
            vArrayHColor = Split(HColors, "#")
            Dim iIndex As Integer = 0
            Dim MyColorConverter As ColorConverter
            MyColorConverter = New ColorConverter
            For Each vSHColor As String In vArrayHColor
                _HatchForeColors(iIndex) = CType(MyColorConverter.ConvertFromString(vSHColor), Color)
                iIndex = iIndex + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Foreground parse for the 16-color set; the rules are the same as in LoadHatchForeColors.
    ''' </summary>
    Private Sub LoadHatch16ForeColors(ByVal HColors As String)
        If HColors Is Nothing Then
            _Hatch16ForeColors = _DefaultHatchForeColors
        Else
            Dim vArrayHColor() As String
            vArrayHColor = Split(HColors, "#")
            Dim iIndex As Integer = 0
            Dim MyColorConverter As ColorConverter
            MyColorConverter = New ColorConverter
            For Each vSHColor As String In vArrayHColor
                _Hatch16ForeColors(iIndex) = CType(MyColorConverter.ConvertFromString(vSHColor), Color)
                iIndex = iIndex + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Grows the result by one slot for each node that ShouldLinkNodeBeDisplayed accepts. If no
    ''' node passes, it returns Nothing rather than an empty array, so callers must check for
    ''' Nothing.
    ''' </summary>
    Private Function getAllSupportedLinkNodes() As LinkNode()
        Dim returnNodes() As LinkNode = Nothing
        Dim index As Integer = 0

        For Each node As LinkNode In Me._LinkNodes

            If LinkNode.ShouldLinkNodeBeDisplayed(node) Then
                ReDim Preserve returnNodes(index)
                returnNodes(index) = node
                index = index + 1
            End If

        Next

        Return returnNodes
    End Function 'getAllSupportedLinkNodes

    ''' <summary>
    ''' Sends the message to the status manager when one exists. Any exception is swallowed so that
    ''' a status update never stops the caller.
    ''' </summary>
    Protected Friend Sub DisplayStatus(ByVal message As String)
        Try
            If _SSManager IsNot Nothing Then
                _SSManager.setStatusMessage(message)
            End If
        Catch exc As Exception
        End Try
    End Sub

#Region "Properties"
    Friend ReadOnly Property CurrentDataFormMode() As modGlobal.Program_Modes
        Get
            Return _CurrDataFormMode
        End Get
    End Property

    Friend ReadOnly Property ApplicationSettingsMgr() As ApplicationSettingsManager
        Get
            Return _myAppSettingsMgr
        End Get
    End Property

    ''' <summary>
    ''' Stored here only; other code sets and reads this flag.
    ''' </summary>
    Friend Property HasAdvancedSearchChanged() As Boolean
        Get
            Return _HasAdvancedSearchChanged
        End Get
        Set(ByVal value As Boolean)
            _HasAdvancedSearchChanged = value

        End Set
    End Property


    Public Property HasAppSettingsManagerChanged() As Boolean
        Get
            Return _HasAppSettingsManagerChanged
        End Get
        Set(ByVal Value As Boolean)
            _HasAppSettingsManagerChanged = Value
        End Set
    End Property


    ''' <summary>
    ''' Exposes the same array that getAllSupportedLinkNodes filters.
    ''' </summary>
    Public Property LinkNodes() As LinkNode()
        Get
            Return Me._LinkNodes
        End Get
        Set(ByVal Value As LinkNode())
            Me._LinkNodes = Value
        End Set
    End Property

    Public Sub TerminateApplication(sender As Object, reason As String) Implements ITerminator.TerminateApplication
        ' The flag is set first because Environment.Exit ends the process with EXIT_ABORTIVE and
        ' does not return.
        _IsForcedTermination = True
        System.Environment.Exit(EXIT_ABORTIVE)
    End Sub

#End Region

    Private Sub treeMain_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles treeMain.KeyPress
        ' Enter on a selected node is marked handled. The node whose text is exactly "Manual
        ' Payroll Encumbering Maintenance" shows the search panel. Any other LinkNode hides the
        ' panel and, unless its RecordType is "G", goes through HandleNodeLeftClick like a mouse
        ' click.
        If e.KeyChar = ChrW(Keys.Return) Then
            If treeMain.SelectedNode Is Nothing Then
                ' Do Nothing
            Else
                e.Handled = True
                Dim leftClickedLink As LinkNode = TryCast(treeMain.SelectedNode, LinkNode)

                If leftClickedLink IsNot Nothing Then
                    If treeMain.SelectedNode.Text = "Manual Payroll Encumbering Maintenance" Then
                        UcPESearch1.Visible = True
                        Call CheckButts()
                    Else
                        UcPESearch1.Visible = False
                        Call CheckButts()
                        ' Nodes of type "G", which TagNodes tags with "T", stop here once the
                        ' panel is hidden.
                        If leftClickedLink.RecordType = "G" Then
                        Else
                            Call HandleNodeLeftClick(treeMain.SelectedNode)
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the Job Script form
    ''' </summary>
    Private Sub ShowJobScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowJobScript.Click

        frmJobScript.Show()

    End Sub

    Friend Sub cmdInspect()
        ' Unlike cmdAdd, this leaves _CurrDataFormMode unchanged, so the data form opens in
        ' whatever mode was last set.
        Call CheckButts()
        LaunchPE0010Form()

    End Sub

    ''' <summary>
    ''' Searches for and loads a grid with the results of a Search
    ''' </summary>
    Private Sub cmdSearch()
        ' Invalid input ends the search here. ValidateSearchFields has already shown the message.
        If ValidateSearchFields() = True Then

            'Disable All Fields And Buttons
            Call FormHolding(True)

            ' psp is edited and written back before GetAllRecords. If PayrollEncSearchParms is a
            ' structure, psp is a copy, and without the write-back the search would use the old
            ' values.
            Dim psp As ProcessPE0010.PayrollEncSearchParms = EntryPoint._PayrollEnc.SearchParms
            psp.District = TELTANORClass.UserDiNo
            psp.Year = getFullYear(TELTANORClass.UserYear)
            ' TrimEnd followed by Trim removes both leading and trailing spaces.
            psp.Acctclass = Trim(UcPESearch1.qacctAccount.ClipText.TrimEnd)
            psp.Type = Trim(UcPESearch1.qcbType.Text.TrimEnd)
            psp.Source = Trim(UcPESearch1.qcbSource.Text.TrimEnd)
            ' Each date is sent as eight characters, year then month then day, taken from the
            ' picker's date, so every locale sends the same. An empty field becomes eight spaces, so
            ' the field has the same width either way.
            ' The same rule applies to the actual and audit ranges below.
            If Trim(UcPESearch1.qdatFrom.ValueOnScreen) <> "" Then psp.DateFrom = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatFrom.DateOnScreen) Else psp.DateFrom = "        "
            If Trim(UcPESearch1.qdatTo.ValueOnScreen) <> "" Then psp.DateTo = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatTo.DateOnScreen) Else psp.DateTo = "        "
            psp.Desc = Trim(UcPESearch1.qtbDesc.Text.TrimEnd)
            ' Liability is "N" unless the box is fully Checked, so an indeterminate box also sends
            ' "N".
            psp.Liability = "N"
            If UcPESearch1.qcbLiability.CheckState = System.Windows.Forms.CheckState.Checked Then psp.Liability = "Y"
            psp.PostingCtl = Trim(UcPESearch1.qtbPostingCtl.Text.TrimEnd)
            If Trim(UcPESearch1.qdatActualFrom.ValueOnScreen) <> "" Then psp.DateActualFrom = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatActualFrom.DateOnScreen) Else psp.DateActualFrom = "        "
            If Trim(UcPESearch1.qdatActualTo.ValueOnScreen) <> "" Then psp.DateActualTo = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatActualTo.DateOnScreen) Else psp.DateActualTo = "        "
            If Trim(UcPESearch1.qdatAuditFrom.ValueOnScreen) <> "" Then psp.AuditDateFrom = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatAuditFrom.DateOnScreen) Else psp.AuditDateFrom = "        "
            If Trim(UcPESearch1.qdatAuditTo.ValueOnScreen) <> "" Then psp.AuditDateTo = String.Format("{0:yyyyMMdd}", UcPESearch1.qdatAuditTo.DateOnScreen) Else psp.AuditDateTo = "        "
            psp.AuditID = Trim(UcPESearch1.qtbAuditID.Text.TrimEnd)
            EntryPoint._PayrollEnc.SearchParms = psp

            ' The handler is attached before the call, so a completion raised during GetAllRecords
            ' is not missed. GridUpdateDone removes it, which keeps each search to one handler.
            AddHandler EntryPoint._PayrollEnc.NotifyGetAllRecordsDone, AddressOf GridUpdateDone
            EntryPoint._PayrollEnc.GetAllRecords(EntryPoint._MySocketProxy)

        End If
    End Sub

    ''' <summary>
    ''' Validates the Search Fields
    ''' </summary>
    Private Function ValidateSearchFields() As Boolean

        ' Checks the plain, actual and audit ranges in that order, and the first failure shows its
        ' message and leaves the Try. A From without a To, a To without a From, or a From later
        ' than its To fails; for example, From 03/10 with To 03/01 is rejected. Both ends empty
        ' passes. The first two ranges test blank Text, and the audit range tests IsDate on Value.
        Dim bInvalidField As Boolean = False

        Try
            If Trim(UcPESearch1.qdatFrom.Text) <> "" Then
                If Trim(UcPESearch1.qdatTo.Text) = "" Then
                    MsgBox("A From date '' was specified without specifying a To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                    Exit Try
                Else
                    If UcPESearch1.qdatFrom.DateOnScreen > UcPESearch1.qdatTo.DateOnScreen Then
                        MsgBox("From date cannot be greater than the To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                        bInvalidField = True
                        Exit Try
                    End If
                End If
            Else
                If Trim(UcPESearch1.qdatTo.Text) <> "" Then
                    MsgBox("A To date was specified for the Audit Date Range without specifying a From date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                    Exit Try
                End If
            End If

            If Trim(UcPESearch1.qdatActualFrom.Text) <> "" Then
                If Trim(UcPESearch1.qdatActualTo.Text) = "" Then
                    MsgBox("A From date 'Actual' was specified without specifying a To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                    Exit Try
                Else
                    If UcPESearch1.qdatActualFrom.DateOnScreen > UcPESearch1.qdatActualTo.DateOnScreen Then
                        MsgBox("From date cannot be greater than the To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                        bInvalidField = True
                        Exit Try
                    End If
                End If
            Else
                If Trim(UcPESearch1.qdatActualTo.Text) <> "" Then
                    MsgBox("A To date was specified for the Audit Date Range without specifying a From date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                    Exit Try
                End If
            End If

            ' The audit range compares the controls' Value fields rather than DateOnScreen.
            If IsDate(UcPESearch1.qdatAuditFrom.Value) Then
                If Not IsDate(UcPESearch1.qdatAuditTo.Value) Then
                    MsgBox("A From date was specified for the Audit Date Range without specifying a To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                    Exit Try
                Else
                    If UcPESearch1.qdatAuditFrom.Value > UcPESearch1.qdatAuditTo.Value Then
                        MsgBox("The Audit Date Range From date cannot be greater than the To date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                        bInvalidField = True
                        Exit Try
                    End If
                End If
            Else
                If IsDate(UcPESearch1.qdatAuditTo.Value) Then
                    MsgBox("A To date was specified for the Audit Date Range without specifying a From date.", MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
                    bInvalidField = True
                End If
            End If

        Catch exc As Exception

            ' Do Nothing

        End Try

        ' Returns True when no check set the flag. An exception in the Try before any failure
        ' therefore also returns True.
        If bInvalidField Then
            ValidateSearchFields = (Not bInvalidField)
        Else
            ValidateSearchFields = (Not bInvalidField)
        End If

    End Function

    ''' <summary>
    ''' grids are all loaded, so copy the details to this form's grid and enable form
    ''' </summary>
    Private Sub GridUpdateDone()
        ' The grid is hidden while it is rebound. The handler is removed first so that the next
        ' search's AddHandler does not add a second one.
        UcPESearch1.qgrdResults.Visible = False
        UcPESearch1.qgrdResults.WordWrap = False
        RemoveHandler EntryPoint._PayrollEnc.NotifyGetAllRecordsDone, AddressOf GridUpdateDone
        Try
            ' Binds the table named "Table1". If that fails, the error is ignored and the grid
            ' keeps its previous source.
            UcPESearch1.qgrdResults.DataSource = EntryPoint._PayrollEnc.AllRecords.Tables("Table1")
        Catch ex As Exception
        End Try
        ' Lets pending window messages run before the columns are configured.
        Application.DoEvents()

        Try
            ' One Try covers every column, so a missing column name skips all the settings after
            ' it.
            With UcPESearch1.qgrdResults
                .WordWrap = False
                .Columns("Date").HeaderText = "Date"
                .Columns("Desc").HeaderText = "Description"
                .Columns("Amount").HeaderText = "Amount"
                .Columns("Type").HeaderText = "Type"
                ' The account column's header is the district's account title rather than fixed
                ' text.
                .Columns("AcctClass").HeaderText = EntryPoint.objDistrict.AcctTitle.Trim
                .Columns("AcctClass").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("AcctClass").MinimumWidth = 250
                .Columns("AcctClass").Width = 250
                .Columns("Source").HeaderText = "Source"
                .Columns("Liability").HeaderText = "Liability"
                .Columns("ActualDatePaid").HeaderText = "Actual Date Paid"
                .Columns("PostingCtl").HeaderText = "Posting Ctl"
                .Columns("AuditDate").HeaderText = "Audit Date"
                .Columns("AuditTime").HeaderText = "Audit Time"
                .Columns("AuditID").HeaderText = "Audit ID"

                ' The display order is Date, Desc, AcctClass, Type, Amount, Source, Liability,
                ' PostingCtl, ActualDatePaid, AuditDate, AuditTime, AuditID, which differs from
                ' the order the headers are set in.
                .Columns("Date").DisplayIndex = 0
                .Columns("Desc").DisplayIndex = 1
                .Columns("AcctClass").DisplayIndex = 2
                .Columns("Type").DisplayIndex = 3
                .Columns("Amount").DisplayIndex = 4
                .Columns("Source").DisplayIndex = 5
                .Columns("Liability").DisplayIndex = 6
                .Columns("PostingCtl").DisplayIndex = 7
                .Columns("ActualDatePaid").DisplayIndex = 8
                .Columns("AuditDate").DisplayIndex = 9
                .Columns("AuditTime").DisplayIndex = 10
                .Columns("AuditID").DisplayIndex = 11

            End With
        Catch ex As Exception
        End Try

        Try
            UcPESearch1.qgrdResults.Sort(UcPESearch1.qgrdResults.Columns("Date"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
        End Try
        Try
            ' Moving to row 0 fails on an empty result; that error is ignored.
            UcPESearch1.qgrdResults.GoToRow(0)
        Catch exc As Exception
        End Try
        ' The grid is shown and the form released even if binding or formatting failed, so a
        ' failed search does not leave the form locked.
        UcPESearch1.qgrdResults.Visible = True
        FormHolding(False)
        Call CheckButts()
    End Sub

    ''' <summary>
    ''' Outputs the grid to formatted Excel file
    ''' </summary>
    Private Sub cmdGridOutput()
        Try
            ' Any error from the export is ignored.
            UcPESearch1.qgrdResults.OutputGrid()

        Catch exc As Exception
            'Do Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Add button handler
    ''' </summary>
    Private Sub cmdAdd()
        ' The mode is set before CheckButts so the buttons reflect Add mode.
        _CurrDataFormMode = Program_Modes.Add
        Call CheckButts()
        LaunchPE0010Form()
    End Sub

    Private Sub LaunchPE0010Form()
        ' The form stays locked until TransCtrlFormClosed runs. If ShowForm throws and no close
        ' follows, it stays locked.
        Call FormHolding(True)
        ' A new data form is created only after the previous one was disposed. If creation throws,
        ' the disposed instance is kept.
        If _PE0010Form.IsDisposed Then
            Try
                _PE0010Form = New frmPE0010Data
            Catch exc As Exception
            End Try
        End If

        ' The handler is added on every launch and removed when the form closes, so each open has
        ' one.
        AddHandler _PE0010Form.FormClosed, AddressOf TransCtrlFormClosed

        Try
            _PE0010Form.ShowForm(Nothing)
        Catch exc As Exception

            ' Do Nothing

        End Try

    End Sub

    Private Sub TransCtrlFormClosed(sender As Object, e As FormClosedEventArgs)

        ' Removing the handler keeps the next launch from adding a duplicate.
        RemoveHandler _PE0010Form.FormClosed, AddressOf TransCtrlFormClosed

        FormHolding(False)

    End Sub

    ''' <summary>
    ''' Disables or enables all controls/form in
    ''' order to restrict modifications to form
    ''' </summary>
    ''' <param name="onhold"></param>
    Protected Friend Sub FormHolding(ByVal onhold As Boolean)
        ' Flips only top-level controls whose Enabled value equals onhold. Holding disables the
        ' enabled ones; releasing enables every disabled control, including any that were disabled
        ' before the hold. Nested controls follow their parent's Enabled state.
        For Each Ctl As Control In Me.Controls
            If Ctl.Enabled = onhold Then
                Try

                    Ctl.Enabled = Not onhold

                Catch
                    'continue if the control was not found
                End Try
            End If
        Next

        If onhold = False Then
            ' Releasing calls CheckButts so the buttons are set to their proper states again after
            ' the blanket enable.
            Call CheckButts()
        End If
    End Sub


End Class
