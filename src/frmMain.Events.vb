' Event handlers for the main form: startup, shutdown, the navigation tree, and the toolbar and
' menu commands. Loading delegates to LoadMe. Closing saves settings unless the shutdown is
' forced, then ends the process. A left click on a tree node swaps between the search control and
' the node's own handling. Toolbar and menu clicks go by item text into CommandCentral, which a
' shared busy flag keeps from re-entering. CheckSelection records whether a grid row is selected
' in _SelectionID and _ValidSelection, and CheckButts uses that to show and enable the toolbar and
' menu items.
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

#Region " Windows Form Designer generated code "

#End Region

    Private _PE0010Form As New frmPE0010Data

#Region "fields"

    Private _GETEMXByte11 As Byte() = Nothing

    Private _GridIndex As Integer = 0
    Private _IsSearching As Boolean = False
    ''' <summary>
    ''' When True, FormClosing skips SaveSettings, so a forced shutdown writes no settings.
    ''' </summary>
    Private _IsForcedTermination As Boolean = False
    ''' <summary>
    ''' Set by treeMain_BeforeCheck only after a check has passed every guard there.
    ''' </summary>
    Private _UserClickedOnCheckBox As Boolean = False
    Private _UserRightClicked As Boolean = False
    ''' <summary>
    ''' Set when a mouse press lands on a node's plus/minus glyph.
    ''' </summary>
    Private _UserExpandingSpeedLinks As Boolean = False
    Private _EmpColorMode As ColorMode = ColorMode.WindowsColors
    Friend _CurrDataFormMode As Program_Modes = Program_Modes.Lookup
    Private _HasAdvancedSearchChanged As Boolean = False
    Private _HasAppSettingsManagerChanged As Boolean = False

    Private _CanChangeGlobalSettings As Boolean = False
    Private _GlobalSecFlagResolved As Boolean = False

    ''' <summary>
    ''' Written by CheckSelection and read by CheckButts to enable or disable Grid Output.
    ''' </summary>
    Private _ValidSelection As Boolean = False

    Private ssncalled As Boolean = False

#End Region


#Region "constructor/destructors"
    ''' <summary>
    ''' InitializeComponent must run first because the later lines and every handler touch
    ''' designer-created controls. EnableAllowFocusChange lets focus leave a control even when that
    ''' control's validation fails.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        System.Windows.Forms.Application.EnableVisualStyles()
        AutoValidate = Windows.Forms.AutoValidate.EnableAllowFocusChange

    End Sub
#End Region


#Region "form events"

    ''' <summary>
    ''' Any error from TELTANORCloseQCC is swallowed, and End in the Finally block terminates the
    ''' process whether or not the close succeeded.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            TELTANORClass.TELTANORCloseQCC()

        Catch ex As Exception

        Finally
            End
        End Try

    End Sub

    ''' <summary>
    ''' Error icons are cleared before saving. Settings are written only on a normal close.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ErrorProvider1.Clear()

        If _IsForcedTermination = False Then SaveSettings()

        'we have no further use for the application, so we close it
        'Note: For VB.Net applications, still leaves the Windows Explorer open,
        'and we need to explicitly stop it.
        End

    End Sub
    ''' <summary>
    ''' Help text appears only while _FocusOnTxtName is set. Every F1 is still marked handled, so F1
    ''' goes no further even when no message is shown.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            If _FocusOnTxtName Then
                Dim strMsg As New System.Text.StringBuilder
                strMsg.Append("Enter last name/first name of the employee in the following format(s):")
                strMsg.AppendLine()
                strMsg.AppendLine("1) <LastName>, <FirstName> (soundex for last name)")
                strMsg.AppendLine("2) <LastName>/, <FirstName> (exact match for last name)")
                MsgBox(strMsg.ToString, MsgBoxStyle.Information, "GL Manual Payroll Encumbering  Assistant")
            End If
            e.Handled = True
        End If

    End Sub
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LoadMe()
    End Sub
    ''' <summary>
    ''' Colors load first, then position and size, then the splitter width that sits inside the
    ''' sized form.
    ''' </summary>
    Private Sub LoadSettings()

        LoadHatchColors(SettingsHatchColors)
        LoadHatch16Colors(SettingsHatch16Colors)

        LoadFormDimensions()
        LoadTreeWidth()


    End Sub
    ''' <summary>
    ''' The caption is rebuilt on every paint. If the district lookup fails, the session's district
    ''' name is used, and as a last resort the caption shows the district number with "NO NAME".
    ''' </summary>
    Private Sub frmMain_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Try
            ' Item throws when the district number is not a key in _DistrictsDictionary, which
            ' drops into the fallback caption.
            Me.SetupFormCaption(TELTANORGlobal.ApplicationFriendlyName,
                                TELTANORClass.UserDiNo & " - " & CType(_DistrictsDictionary.Item(TELTANORClass.UserDiNo), TELTANORSystem.Databases.GLDSYS.DISTRICT).Name,
                                "TELTANOR/OASIS")

        Catch ex As Exception
            Try
                Me.SetupFormCaption(TELTANORGlobal.ApplicationFriendlyName,
                                    TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName,
                                    "TELTANOR/OASIS")

            Catch oex As Exception
                Me.SetupFormCaption(TELTANORGlobal.ApplicationFriendlyName,
                                    TELTANORClass.UserDiNo & " - NO NAME",
                                    "TELTANOR/OASIS")
            End Try

        End Try

    End Sub
#End Region

#Region "treeMain"

    ''' <summary>
    ''' Vetoes the check when the parent's tag contains "M". The node's own tag is tested for "M"
    ''' only when the parent has a tag. The check is also vetoed when the node is not a LinkNode or
    ''' its MasterFileID is missing or blank; for example, "   " trims to empty and is cancelled.
    ''' </summary>
    Private Sub treeMain_BeforeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles treeMain.BeforeCheck
        If (e.Node.Parent IsNot Nothing AndAlso e.Node.Parent.Tag IsNot Nothing) Then
            If CStr(e.Node.Parent.Tag).Contains("M") = True Then
                e.Cancel = True
                Return
            ElseIf e.Node.Tag IsNot Nothing AndAlso CStr(e.Node.Tag).Contains("M") = True Then
                e.Cancel = True
                Return
            End If
        End If

        If e.Node Is Nothing Then
            e.Cancel = True
            Return
        End If

        Dim ln As LinkNode = TryCast(e.Node, LinkNode)
        If ln Is Nothing Then
            e.Cancel = True
            Return
        End If

        If ln.MasterFileID Is Nothing Then
            e.Cancel = True
            Return
        End If

        If String.IsNullOrEmpty(ln.MasterFileID.Trim) Then
            e.Cancel = True
            Return
        End If

        _UserClickedOnCheckBox = True
    End Sub

    ''' <summary>
    ''' Clearing SelectedNode before the click is processed means the node clicked next is the one
    ''' that becomes selected.
    ''' </summary>
    Private Sub treeMain_MouseDown(sender As Object, e As MouseEventArgs) Handles treeMain.MouseDown
        treeMain.SelectedNode = Nothing

        If treeMain.HitTest(e.Location).Location = TreeViewHitTestLocations.PlusMinus Then
            _UserExpandingSpeedLinks = True
        End If
    End Sub
    ''' <summary>
    ''' _MouseUpPending lets only one click through until treeMain_MouseUp clears it, and a right
    ''' click still sets it. The maintenance node shows the search control and returns before
    ''' HandleNodeLeftClick. Any other node hides search, then runs the left-click handling unless
    ''' its RecordType is "G".
    ''' </summary>
    Private Sub treeMain_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeMain.NodeMouseClick
        If _MouseUpPending = True Then Return
        _MouseUpPending = True

        If e.Button = Windows.Forms.MouseButtons.Right Then Return

        Dim ln As LinkNode = TryCast(e.Node, LinkNode)
        If Not ln Is Nothing Then
            If ln.Text = "Manual Payroll Encumbering Maintenance" Then
                UcPESearch1.Visible = True
                tsmSearch.Enabled = True
                tsbSearch.Enabled = True
                CheckButts()
                Return
            Else
                UcPESearch1.Visible = False
                tsmSearch.Enabled = False
                tsbSearch.Enabled = False
                CheckButts()
            End If

            'skip this procedure if the selected node is a global node
            If ln.RecordType = "G" Then Return
            LastNode = e.Node
            HandleNodeLeftClick(e.Node)
        End If
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only sets a flag; nothing is cleared until the application exits.
    ''' </summary>
    Private Sub mnuClearSettings_Click(sender As Object, e As EventArgs) Handles mnuClearSettings.Click
        ClearSettingsOnExit = True
    End Sub

    Private Sub mnuShowStatus_Click(sender As Object, e As EventArgs) Handles mnuShowStatus.Click
        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowStatus()
    End Sub

    Private Sub tsmAbout_Click(sender As Object, e As EventArgs) Handles tsmAbout.Click
        EntryPoint.ShowAbout()
    End Sub

    ''' <summary>
    ''' Releases the single-click gate set in treeMain_NodeMouseClick.
    ''' </summary>
    Private Sub treeMain_MouseUp(sender As Object, e As MouseEventArgs) Handles treeMain.MouseUp
        _MouseUpPending = False
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs)
        PrintForm()
    End Sub
    Private Sub tsmPrintScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click
        PrintForm()
    End Sub

#End Region

#Region "tsMain methods"
    ''' <summary>
    ''' Toolbar buttons are dispatched by their display text.
    ''' </summary>
    Private Sub tsMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsMain.ItemClicked
        CommandCentral(e.ClickedItem.Text)

    End Sub

    ''' <summary>
    ''' A ToolStripItem's ToString returns its Text, so menu captions such as "Add [Ctrl+F6]" reach
    ''' CommandCentral and are matched alongside the plain toolbar names.
    ''' </summary>
    Private Sub MenuItemClicked_Click(sender As Object, e As EventArgs) Handles tsmAdd.Click, tsmChange.Click, tsmInspect.Click, _
    tsmDelete.Click, tsmGridOutput.Click, tsmPrint.Click, tsmSearch.Click
        CommandCentral(sender.ToString)
    End Sub
    Private Sub cmdClear() 'clear fields 


    End Sub
    ''' <summary>
    ''' Shared, so the guard covers every instance of the form, not just this one.
    ''' </summary>
    Private Shared _CommandBusy As Boolean = False
    ''' <summary>
    ''' CheckSelection runs first so each command sees the current grid row in _SelectionID. Text
    ''' that matches no case is ignored. A second command that arrives while one is running is
    ''' dropped, not queued.
    ''' </summary>
    Private Sub CommandCentral(strCommand As String)
        'this handles the processing for both toolbar and menu strip items
        If _CommandBusy = True Then Exit Sub
        _CommandBusy = True
        Try
        CheckSelection() ' checks if some row has been selected in the search results
        Select Case strCommand
            Case "Add", "Add [Ctrl+F6]"
                cmdAdd()

            Case "Search", "Search (F3)"
                cmdSearch()

            Case "Add New (No Preload)", "Add New (No Preload) [Shift+F6]"

            Case "Change", "Change [Ctrl+F9]"

            Case "Inspect", "Inspect [Ctrl+F5]"
                cmdInspect()

            Case "Delete", "Delete [Ctrl+F8]"


            Case "Grid Output [Shift+F11]", "Grid Output"
                cmdGridOutput()

            Case "Print Screen", "Print Screen [F11]"
                cmdPrintScreen()

            Case "About"
                EntryPoint.ShowAbout()

            Case "Clear Selection", "Clear Selection [Ctrl+F1]"
                cmdClear()

        End Select

        ' Pending messages are pumped while _CommandBusy is still True, so clicks queued during
        ' the command are discarded.
        System.Windows.Forms.Application.DoEvents()
        Finally
            ' Reset even when a command throws, or every later command would be dropped.
            _CommandBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Refresh repaints the form after the status message changes.
    ''' </summary>
    Private Sub cmdPrintScreen()
        Me.PrintForm()

        DisplayStatus("Screen print has been routed to local printer")
        Me.Refresh()
    End Sub

#End Region

#Region "treeMain Methods"

    ' Variable of TreeNode type to save current node.
    Private _HoverNode As TreeNode ' most recent node

    ''' <summary>
    ''' The tooltip is reset only when the hovered node changes, not on every mouse move. An empty
    ''' string clears it over blank space.
    ''' </summary>
    Private Sub treeMain_MouseMove(sender As Object, e As MouseEventArgs) Handles treeMain.MouseMove
        Dim tNode As TreeNode = treeMain.GetNodeAt(e.X, e.Y)

        If tNode IsNot _HoverNode Then
            _HoverNode = tNode
            If _HoverNode Is Nothing Then
                ttNode.SetToolTip(treeMain, "")
            Else
                ttNode.SetToolTip(treeMain, _HoverNode.ToolTipText)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing _LinkNodes before LoadMe makes the reload start with no link nodes held.
    ''' </summary>
    Private Sub ResetMe()
        _LinkNodes = Nothing
        LoadMe()
    End Sub
    ''' <summary>
    ''' Negative saved coordinates are clamped separately, so (-8, 120) becomes (0, 120). A failure
    ''' to read the size keeps the current size. ValidateFormSizing(1041, 676) runs last in every
    ''' case.
    ''' </summary>
    Private Sub LoadFormDimensions()
        Try
            Dim intX As Integer = SettingsMainFormLocationX
            Dim intY As Integer = SettingsMainFormLocationY

            If intX < 0 Then intX = 0
            If intY < 0 Then intY = 0
            Me.Location = New Point(intX, intY)
        Catch ex As Exception
            Me.Location = New Point(0, 0)

        End Try
        Try
            Dim intW As Integer = SettingsMainFormWidth
            Dim intH As Integer = SettingsMainFormHeight

            Me.Width = intW
            Me.Height = intH
        Catch ex As Exception

        End Try
        Me.ValidateFormSizing(1041, 676)
    End Sub
    ''' <summary>
    ''' Search and Add show when UcPESearch1 is visible. Add is enabled only with GlobalWriteAccess,
    ''' and Grid Output only when CheckSelection found a row. When the search control is hidden,
    ''' items are hidden but their Enabled state is left as it was.
    ''' </summary>
    Friend Sub CheckButts()
        CheckSelection()
        If UcPESearch1.Visible Then
            tsbSearch.Visible = True
            tsbSearch.Enabled = True
            tsmSearch.Enabled = True
            tsbAdd.Visible = True
            If TELTANORGlobal.GlobalWriteAccess Then
                tsbAdd.Enabled = True
                tsmAdd.Enabled = True
            Else
                tsbAdd.Enabled = False
                tsmAdd.Enabled = False
            End If
            ToolStripSeparator3.Visible = True
            ToolStripSeparator4.Visible = True
            tsbGridOutput.Visible = True
            tsmAdd.Visible = True
            tsmGridOutput.Visible = True
            ToolStripSeparator2.Visible = True
            ToolStripSeparator5.Visible = True
            If _ValidSelection Then
                tsbGridOutput.Enabled = True
                tsmGridOutput.Enabled = True
            Else
                tsbGridOutput.Enabled = False
                tsmGridOutput.Enabled = False
            End If
        Else
            tsbSearch.Visible = False
            ToolStripSeparator3.Visible = False
            tsbAdd.Visible = False
            ToolStripSeparator4.Visible = False
            tsbGridOutput.Visible = False
            tsmAdd.Visible = False
            tsmGridOutput.Visible = False
            ToolStripSeparator2.Visible = False
            ToolStripSeparator5.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' DoEvents and Refresh let the grid finish pending selection changes before CurrentRow is
    ''' read.
    ''' </summary>
    Private Sub CheckSelection()
        System.Windows.Forms.Application.DoEvents()
        UcPESearch1.qgrdResults.Refresh()
        Try
            ' Column index 1 of the current row holds the ID. No current row or a null cell
            ' throws, which leaves "" and marks the selection invalid.
            _SelectionID = UcPESearch1.qgrdResults.CurrentRow.Cells(1).Value.ToString
        Catch
            _SelectionID = ""
        End Try
        If _SelectionID <> "" Then
            _ValidSelection = True
        Else
            _ValidSelection = False
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' A stored width the splitter rejects is ignored, and the designer's splitter position stays.
    ''' </summary>
    Private Sub LoadTreeWidth()
        Try
            Dim intW As Integer = SettingsMainFormTreeWidth
            SplitContainer1.SplitterDistance = intW
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
