' Maintains the main form's report tree. It builds the tree from category-coded link records,
' flattens it for searches, restores and reads checked and expanded nodes, and opens the report
' form for a chosen leaf. GetAllNodes is the shared walk: every lookup, checked or expanded query
' and retagging pass takes its depth-first list and scans it from the start. Node tags are strings
' whose last character marks the node kind and whose leading part is a position number; retagNodes
' renumbers them and the tag helpers split them. The form also sets menu, toolbar and tree images,
' and drives a status-bar progress bar through a start, progress and close cycle by swapping event
' handlers.
Imports System.Text
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetControls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Methods"
    ''' <summary>
    ''' Returns the first node, in depth-first order, whose FullPath equals fullpath, or Nothing
    ''' when none matches. FullPath joins node texts with the tree's PathSeparator. Every call
    ''' rebuilds the flat list, so the cost grows with the size of the whole tree.
    ''' </summary>
    Private Function getNodeFromFullPath(ByVal TV As TreeView, ByVal fullpath As String) As TreeNode

        Dim childrenNodes As ArrayList = GetAllNodes(TV)
        Dim f As TreeNode = Nothing

        For Each t As TreeNode In childrenNodes

            If t.FullPath = fullpath Then

                f = t

                Exit For

            End If

        Next

        Return f

    End Function

    ''' <summary>
    ''' Uses the same linear search as getNodeFromFullPath but compares each tag converted with
    ''' CStr. When tags repeat, the first match in depth-first order wins.
    ''' </summary>
    Private Function getNodeFromTag(ByVal TV As TreeView, ByVal tag As String) As TreeNode

        Dim childrenNodes As ArrayList = GetAllNodes(TV)
        Dim f As TreeNode = Nothing

        For Each t As TreeNode In childrenNodes

            If CStr(t.Tag) = tag Then

                f = t

                Exit For

            End If

        Next

        Return f

    End Function

    ''' <summary>
    ''' Restores a selection saved as master file IDs joined by "#". For example, "A1#B2" checks the
    ''' nodes found for A1 and B2. Nothing or an empty string leaves the tree untouched, and an ID
    ''' with no matching node is skipped.
    ''' </summary>
    Private Sub SelectSelectedNodes(ByVal selectedNodes As String)

        If Not selectedNodes Is Nothing AndAlso selectedNodes.Length <> 0 Then

            Dim nodeList As String() = Split(selectedNodes, "#")

            GetAllNodes(treeMain)

            Dim node As LinkNode = Nothing

            If treeMain.CheckBoxes Then

                For Each id As String In nodeList
                    node = Nothing
                    node = getLinkNodeFromMasterFileID(id)

                    If Not node Is Nothing Then
                        node.Checked = True
                        ' Expanding the parent makes each restored check visible. A matched node
                        ' is expected to have a parent, since Parent is used without a null test.
                        If Not node.Parent.IsExpanded Then node.Parent.Expand()
                    End If
                Next

            Else

                For Each id As String In nodeList
                    node = Nothing
                    node = getLinkNodeFromMasterFileID(id)

                    If Not node Is Nothing Then
                        node.Checked = True
                        If Not node.Parent.IsExpanded Then node.Parent.Expand()
                    End If
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Collects checked nodes in GetAllNodes order, growing the array by one slot per hit. It
    ''' returns Nothing, not an empty array, when nothing is checked, so callers must test for
    ''' Nothing.
    ''' </summary>
    Private Function GetCheckedNodes(ByVal TV As TreeView) As TreeNode()
        Dim nodes As TreeNode() = Nothing
        Dim ctr As Integer = 0

        Dim childrenNodes As ArrayList = GetAllNodes(TV)
        For Each t As TreeNode In childrenNodes
            If t.Checked Then
                ReDim Preserve nodes(ctr)
                nodes(ctr) = t
                ctr += 1
            End If
        Next
        Return nodes
    End Function

    Private Function GetCheckedLinks(ByVal TV As TreeView) As LinkNode()
        Dim links As LinkNode() = Nothing
        Dim ctr As Integer = 0

        Dim nodes As TreeNode() = GetCheckedNodes(TV)
        ' Nothing from GetCheckedNodes passes straight through. Likewise, links stays Nothing when
        ' no checked node qualifies.
        If nodes Is Nothing Then Return Nothing
        For Each t As TreeNode In nodes
            Dim l As LinkNode = TryCast(t, LinkNode)
            ' Only LinkNode instances whose MasterFileID is not blank after trimming are kept.
            ' Checked plain TreeNodes are dropped.
            If Not l Is Nothing AndAlso Not String.IsNullOrEmpty(Trim(l.MasterFileID)) Then
                ReDim Preserve links(ctr)
                links(ctr) = CType(t, LinkNode)
                ctr += 1
            End If
        Next

        Return links

    End Function

    ''' <summary>
    ''' Follows the same pattern as GetCheckedNodes for expanded nodes: depth-first order, and
    ''' Nothing when no node is expanded.
    ''' </summary>
    Private Function GetExpandedNodes(ByVal TV As TreeView) As TreeNode()
        Dim nodes As TreeNode() = Nothing
        Dim ctr As Integer = 0

        Dim childrenNodes As ArrayList = GetAllNodes(TV)
        For Each t As TreeNode In childrenNodes
            If t.IsExpanded Then
                ReDim Preserve nodes(ctr)
                nodes(ctr) = t
                ctr += 1
            End If
        Next
        Return nodes
    End Function

    ''' <summary>
    ''' Flattens the tree in pre-order: each root, then its descendants depth-first. For roots A and
    ''' E, where A holds B (which holds D) and C, the list is A, B, D, C, E.
    ''' </summary>
    Private Function GetAllNodes(ByVal TV As TreeView) As ArrayList

        Dim list As New ArrayList

        For Each n As TreeNode In TV.Nodes

            list.Add(n)
            ' Passing True gives each root a fresh collection. AddRange copies its items before
            ' the next root's reset swaps in a new one.
            list.AddRange(getAllSubNodes(n, True))

        Next n
        Return list
    End Function

    ''' <summary>
    ''' Recursive walk that appends every descendant of n to one Static collection, shared across
    ''' calls on this form instance. Only the outermost call should pass reset=True. The recursive
    ''' calls omit it so they keep appending to the same list, and the value returned is that shared
    ''' collection itself.
    ''' </summary>
    Private Function getAllSubNodes(ByVal n As TreeNode, Optional ByVal reset As Boolean = False) As ICollection
        Static list As Collection = New Collection
        ' Reassigning instead of clearing leaves a collection returned by an earlier call
        ' unchanged.
        If reset Then list = New Collection
        For Each subNode As TreeNode In n.Nodes
            list.Add(subNode)
            Call getAllSubNodes(subNode)
        Next subNode
        Return list
    End Function

    ''' <summary>
    ''' Loads the appropriate data form for a report selected from tree.
    ''' </summary>
    Private Sub LoadDataFormForNodes(ByVal node As TreeNode)

        Dim dlgText As String = Nothing
        Dim rptLaunched As Form = Nothing

        If node Is Nothing Then Exit Sub

        ' Root nodes, which SetupTree fills only with group records, open nothing. Clearing
        ' _CurrNodeText makes getHeader return Nothing afterwards.
        If node.Parent Is Nothing Then

            _CurrNodeText = Nothing
            Exit Sub

        Else

            _CurrNodeText = node.Text

        End If

        ' Dispatch is by the node's display text, so renaming a tree entry changes which case it
        ' hits. Unmatched text only records _CurrNodeText.
        Select Case _CurrNodeText

            Case "Manual Payroll Encumbering Report"  '.report selection

                dlgText = "Loading " & Trim(_CurrNodeText) & "..."

                ' One report form is reused across selections and recreated only once it is
                ' Nothing or disposed, e.g. after the user closes it.
                If _ReportForm Is Nothing OrElse _ReportForm.IsDisposed Then

                    _ReportForm = New frmReport

                End If

                _ReportForm.ReportSelection = "PE0010"  '.selected report name must match names used to determine data forms in frmReport.DataForm  

                rptLaunched = _ReportForm

                ' The report form is prepared for any node with this text but is shown only when
                ' the node is a LinkNode.
                If TypeOf node Is LinkNode Then

                    'show report input selection dialog

                    frmWait.WaitMessage = dlgText
                    ' DoEvents processes pending window messages before the wait form is shown.
                    Application.DoEvents()

                    Try
                        ' Failures while showing or closing the wait form are swallowed, so they
                        ' do not stop the report form from opening.
                        If Not frmWait.Visible Then frmWait.Show()
                    Catch ex As Exception
                    End Try

                    ' TopMost plus Activate bring the report form to the front. The wait form is
                    ' closed only after the report form is shown.
                    rptLaunched.TopMost = True
                    rptLaunched.Show()
                    rptLaunched.Activate()

                    Try
                        frmWait.Close()
                    Catch ex As Exception
                    End Try

                End If

            Case Else

                'nothing doing

        End Select

    End Sub

    ''' <summary>
    ''' Loads the appropriate data form for a report selected from tree.
    ''' </summary>
    Private Sub LoadDataFormForNodes(ByVal nodes As TreeNode())

        ' Nothing or an empty array does nothing.
        If Not nodes Is Nothing AndAlso nodes.Length > 0 Then

            For Each node As TreeNode In nodes

                ' Only nodes whose tag ends in "S" are opened: tag "12S" passes, and any other
                ' last character skips the node. Each node needs a non-empty tag, because
                ' GetTopOrSub reads its last character.
                If GetTopOrSub(CStr(node.Tag)) = "S" Then

                    LoadDataFormForNodes(node)

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Call once when the form starts. It arms only StartProgress, and a second call would attach
    ''' that handler twice.
    ''' </summary>
    Private Sub RegisterEventDelegates()

        AddHandler _SSCB.StartProgress, AddressOf Me.StartProgressInStatusBar

    End Sub

    ''' <summary>
    ''' Only the value reaches the bar; msg is not displayed.
    ''' </summary>
    Private Sub UpdateProgressinStatusBar(ByVal sender As Object, ByVal progress As Integer, ByVal msg As String)

        Me.tspStatus.Value = progress

    End Sub

    ''' <summary>
    ''' Each handler swaps its own subscriptions, so events run in a cycle. StartProgress attaches
    ''' Progress and CloseProgress and detaches itself, and CloseProgress reverses that. A Progress
    ''' event outside a start/close pair does not move the bar.
    ''' </summary>
    Private Sub StartProgressInStatusBar(ByVal sender As Object)

        RemoveHandler _SSCB.StartProgress, AddressOf Me.StartProgressInStatusBar

        AddHandler _SSCB.CloseProgress, AddressOf Me.CloseProgressInStatusBar

        AddHandler _SSCB.Progress, AddressOf Me.UpdateProgressinStatusBar

        Me.tspStatus.Visible = True

    End Sub

    Private Sub CloseProgressInStatusBar(ByVal sender As Object)

        RemoveHandler _SSCB.CloseProgress, AddressOf Me.CloseProgressInStatusBar

        RemoveHandler _SSCB.Progress, AddressOf Me.UpdateProgressinStatusBar

        ' Re-arming StartProgress lets the next operation show the bar again.
        AddHandler _SSCB.StartProgress, AddressOf Me.StartProgressInStatusBar

        Me.tspStatus.Visible = False

    End Sub

    ''' <summary>
    ''' Loads the employee image into _EmployeeIcon and sets the favourites and macro menu images.
    ''' These match the images SetupMenuIcons assigns, so running either method leaves them set.
    ''' </summary>
    Private Sub SetUpOtherIcons()

        _EmployeeIcon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24").ToBitmap()
        tsmAddToFavorites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap, System.Drawing.Image)
        tsmMoveFavouriteToTop.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoORDERDS24").ToBitmap, System.Drawing.Image)
        tsmMoveUp.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWUP24").ToBitmap, System.Drawing.Image)
        tsmMoveDown.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWDOWN24").ToBitmap, System.Drawing.Image)
        tsmMoveBottom.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoNETWORKDOWNLOAD224").ToBitmap, System.Drawing.Image)
        tsmRemoveFromFavourites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap, System.Drawing.Image)
        tsmClearFavorites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap, System.Drawing.Image)

        tsmAddToMacro.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveToTop.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoORDERDS24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveUp.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWUP24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveDown.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWDOWN24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveToBottom.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoNETWORKDOWNLOAD224").ToBitmap, System.Drawing.Image)
        tsmMacrosRemoveFromMacros.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap, System.Drawing.Image)
        tsmMacrosClearMacros.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap, System.Drawing.Image)

    End Sub

    Private Sub SetupMenuIcons()

        mnuClearSettings.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoTRASH24").ToBitmap, System.Drawing.Image)
        mnuShowStatus.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoQSSSTUDENTINFO24").ToBitmap, System.Drawing.Image)
        mnuExit.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap, System.Drawing.Image)

        tsmGridOutput.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap, System.Drawing.Image)
        tsmPrint.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap, System.Drawing.Image)
        tsbSearch.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap, System.Drawing.Image)

        tsmAddToFavorites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap, System.Drawing.Image)
        tsmMoveFavouriteToTop.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoORDERDS24").ToBitmap, System.Drawing.Image)
        tsmMoveUp.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWUP24").ToBitmap, System.Drawing.Image)
        tsmMoveDown.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWDOWN24").ToBitmap, System.Drawing.Image)
        tsmMoveBottom.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoNETWORKDOWNLOAD224").ToBitmap, System.Drawing.Image)
        tsmRemoveFromFavourites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap, System.Drawing.Image)
        tsmClearFavorites.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap, System.Drawing.Image)

        tsmAddToMacro.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveToTop.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoORDERDS24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveUp.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWUP24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveDown.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoMOVEROWDOWN24").ToBitmap, System.Drawing.Image)
        tsmMacrosMoveToBottom.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoNETWORKDOWNLOAD224").ToBitmap, System.Drawing.Image)
        tsmMacrosRemoveFromMacros.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap, System.Drawing.Image)
        tsmMacrosClearMacros.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap, System.Drawing.Image)

        tsbAdd.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap, System.Drawing.Image)
        tsbInspect.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap, System.Drawing.Image)
        tsbChange.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap, System.Drawing.Image)
        tsbDelete.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap, System.Drawing.Image)
        tsbGridOutput.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap, System.Drawing.Image)
        tsbPrint.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap, System.Drawing.Image)

        ' Only grid output and print stay on the toolbar; the inspect, change and delete buttons
        ' are hidden.
        tsbInspect.Visible = False
        tsbChange.Visible = False
        tsbDelete.Visible = False
        tsbGridOutput.Visible = True
        tsbPrint.Visible = True
        tsbPrint.Enabled = True

        ' Keyed images let tree nodes pick an icon by name.
        imgTree.Images.Add("NOACCESS", CType(TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS24").ToBitmap, System.Drawing.Image))
        imgTree.Images.Add("ACCESSOK", CType(TELTANORGlobal.GetTELTANORIcon("icoDOCOPTIONS24").ToBitmap, System.Drawing.Image))
        imgTree.Images.Add("CLOSED", CType(TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSED24").ToBitmap, System.Drawing.Image))
        imgTree.Images.Add("OPEN", CType(TELTANORGlobal.GetTELTANORIcon("icoFOLDERMOVETO24").ToBitmap, System.Drawing.Image))

    End Sub

    ''' <summary>
    ''' Assigns only the print button image, which SetupMenuIcons also sets.
    ''' </summary>
    Private Sub SetupToolbar()

        tsbPrint.Image = CType(TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap, System.Drawing.Image)

    End Sub

    Private Sub HandleMenu(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Tag As String)

    End Sub

    ''' <summary>
    ''' Finds the group (RecordType "G") whose own ID is its deepest non-blank category: Category_3,
    ''' else Category_2, else Category_1. A group with Category_1 "PAY" and blank lower levels has
    ''' ID "PAY"; if Category_2 is "ENC", its ID is "ENC". Only nodes already in TV are searched,
    ''' and the first match in depth-first order wins.
    ''' </summary>
    Private Function getGroupLinkNodeFromID(ByVal TV As TreeView, ByVal id As String) As LinkNode

        Dim children As ArrayList = GetAllNodes(TV)
        Dim l As LinkNode = Nothing
        Dim gl As LinkNode = Nothing
        Dim lid As String = Nothing

        For Each t As TreeNode In children

            ' This is an exact type test, so subclasses of LinkNode are not treated as groups.
            If t.GetType Is GetType(LinkNode) Then

                l = CType(t, LinkNode)

                If l.RecordType = "G" Then

                    If Trim(l.Category_3).Length = 0 Then

                        If Trim(l.Category_2).Length = 0 Then

                            lid = l.Category_1

                        Else

                            lid = l.Category_2

                        End If

                    Else

                        lid = l.Category_3

                    End If

                    ' The ID is compared untrimmed, while the blank tests above trim.
                    If lid = id Then

                        gl = l

                        Exit For

                    End If
                End If
            End If
        Next

        Return gl

    End Function

    ''' <summary>
    ''' Rebuilds treeMain from flat link records. A record's level comes from which categories are
    ''' blank. Six passes then attach groups and files level by level. Their order matters, because
    ''' each parent is found by getGroupLinkNodeFromID among nodes already placed.
    ''' </summary>
    Private Sub SetupTree(ByVal linkNodes As LinkNode(), ByVal showIcons As Boolean)

        Dim groupLink As TreeNode = Nothing

        ' Existing nodes are removed even when linkNodes is Nothing, which leaves an empty tree.
        treeMain.Nodes.Clear()

        If Not linkNodes Is Nothing Then

            Dim C1Only As New ArrayList
            Dim C1C2Only As New ArrayList
            Dim C1C2C3 As New ArrayList

            With treeMain

                For Each link As LinkNode In linkNodes  '.separate nodes based on category levels

                    ' Bucket rules: when both lower categories are blank, the record goes to
                    ' C1Only; when only Category_3 is blank, it goes to C1C2Only; otherwise it
                    ' goes to C1C2C3. So a blank Category_2 with a non-blank Category_3 lands in
                    ' the third bucket.
                    If Trim(link.Category_2).Length = 0 AndAlso Trim(link.Category_3).Length = 0 Then

                        C1Only.Add(link)

                    ElseIf Trim(link.Category_3).Length = 0 Then

                        C1C2Only.Add(link)

                    Else

                        C1C2C3.Add(link)

                    End If

                Next link

                ' Level-one groups become roots. Records whose RecordType is neither "G" nor "F"
                ' are never added by any pass.
                For Each link As LinkNode In C1Only  '.load nocategory nodes into root level

                    If link.RecordType = "G" Then

                        .Nodes.Add(link)

                    End If

                Next link

                For Each link As LinkNode In C1Only  '.load file nodes on C1 groups

                    If link.RecordType = "F" Then

                        ' Files go under the group whose ID equals their Category_1. A file whose
                        ' group is not found is left out of the tree without notice.
                        groupLink = getGroupLinkNodeFromID(treeMain, link.Category_1)

                        If Not groupLink Is Nothing Then

                            groupLink.Nodes.Add(link)

                        End If
                    End If

                Next link

                For Each link As LinkNode In C1C2Only   '.load C1 groups that have C2 bames

                    If link.RecordType = "G" Then

                        ' A level-two group hangs under the group whose ID is its Category_1. Its
                        ' own ID is then its Category_2, which the next pass looks up.
                        groupLink = getGroupLinkNodeFromID(treeMain, link.Category_1)

                        If Not groupLink Is Nothing Then

                            groupLink.Nodes.Add(link)

                        End If
                    End If

                Next link

                For Each link As LinkNode In C1C2Only   '.load fie nodes on C2 groups

                    If link.RecordType = "F" Then

                        groupLink = getGroupLinkNodeFromID(treeMain, link.Category_2)

                        If Not groupLink Is Nothing Then

                            groupLink.Nodes.Add(link)

                        End If
                    End If

                Next link

                For Each link As LinkNode In C1C2C3   '.load c3 groups on c2 groups

                    If link.RecordType = "G" Then

                        ' Level-three groups attach by Category_2, so the level-two groups added
                        ' above must already be in the tree.
                        groupLink = getGroupLinkNodeFromID(treeMain, link.Category_2)

                        If Not groupLink Is Nothing Then

                            groupLink.Nodes.Add(link)

                        End If
                    End If

                Next link

                For Each link As LinkNode In C1C2C3   '.c3 file nodes on c3 groups

                    If link.RecordType = "F" Then

                        ' Level-three files attach to the group whose ID equals their Category_3.
                        groupLink = getGroupLinkNodeFromID(treeMain, link.Category_3)

                        If Not groupLink Is Nothing Then

                            groupLink.Nodes.Add(link)

                        End If

                    End If

                Next link

            End With

            groupLink = Nothing

            ' Every group is opened once loading finishes.
            treeMain.ExpandAll()

        End If

    End Sub

    ''' <summary>
    ''' Formats a phone number for display.
    ''' </summary>
    ''' <remarks>Returns trimmed phone number or null if phone number was null, empty, or all spaces.</remarks>
    Private Function GetTrimmedPhoneNumber(ByVal thePhoneNumber As String) As String

        Dim sb As StringBuilder

        If String.IsNullOrEmpty(Trim(thePhoneNumber)) Then Return Nothing

        sb = New StringBuilder

        ' Removes every space, not only outer ones, and then separates an extension. "555 123 4567
        ' x12" becomes "5551234567x12" and then "5551234567 x12".
        For Each ch As Char In thePhoneNumber.ToCharArray

            If ch <> CChar(Space(1)) Then sb.Append(ch, 1)

        Next

        ' Only the first lowercase "x" gets a space before it; an uppercase "X" stays joined.
        If sb.ToString.Contains("x") Then

            Dim t As Integer = sb.ToString.IndexOf("x")

            Try

                sb.Insert(t, Space(1), 1)

            Catch ex As Exception

            End Try

        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Replaces non numeric characters of specified ssn with question marks and pads it with question marks to nine characters.
    ''' </summary>
    Private Function PadSSN(ByVal ssn As String) As String

        ' ssn must not be Nothing, since its Length is read directly. "123-45-67" gives
        ' "123?45?67", and "12345" gives "12345????". Input longer than nine characters keeps its
        ' full length.
        Dim m As StringBuilder = New StringBuilder

        For i As Integer = 0 To ssn.Length - 1

            ' Each character IsNumeric rejects becomes a space first, including spaces already in
            ' the input. The Replace below then turns all of those into "?".
            If IsNumeric(ssn.Chars(i).ToString) Then

                m.Append(ssn.Chars(i), 1)

            Else

                m.Append(Space(1))

            End If

        Next

        m.Replace(CChar(Space(1)), "?"c)

        If m.Length < 9 Then m.Append("?"c, 9 - m.Length)

        Return m.ToString

    End Function

    ''' <summary>
    ''' Pads specified external reference id to six digits with leading zeroes.
    ''' </summary>
    Private Function padExtRef(ByVal extRef As String) As String

        ' Blank input, including Nothing, is returned unchanged. Otherwise the trimmed value is
        ' fixed to EMP_EXT_REF_LEN characters with "0" as the fill character.
        If Not String.IsNullOrEmpty(Trim(extRef)) Then extRef = CoreRoutines.GetFixedLengthString(Trim(extRef), EMP_EXT_REF_LEN, "0"c, False)

        Return extRef

    End Function

    ''' <summary>
    ''' Returns current header text based on current report in frmMain.
    ''' </summary>
    Private Function getHeader() As String

        ' LoadDataFormForNodes sets _CurrNodeText: it holds the last non-root node's text, or
        ' Nothing after a root node.
        Return _CurrNodeText

    End Function

    ''' <summary>
    ''' A tag holds a position number followed by a one-character kind, so "12S" yields "12". The
    ''' tag must have at least one character for Substring to succeed.
    ''' </summary>
    Private Function GetAbsoluteIndexofNode(ByVal node As TreeNode) As String

        Dim s As String = CStr(node.Tag)

        Return s.Substring(0, s.Length - 1)

    End Function

    ''' <summary>
    ''' Performs the same split on a raw tag value.
    ''' </summary>
    Private Function GetAbsoluteIndexofNode(ByVal nodeTag As Object) As String

        Dim s As String = CStr(nodeTag)

        Return s.Substring(0, s.Length - 1)

    End Function

    ''' <summary>
    ''' Returns the kind character, e.g. "S" from "12S". The tag must not be empty.
    ''' </summary>
    Private Function GetTopOrSub(ByVal node As TreeNode) As String

        Dim s As String = CStr(node.Tag)

        Return s.Substring(s.Length - 1)

    End Function

    ''' <summary>
    ''' This overload takes a raw tag, e.g. when the caller already holds CStr(node.Tag).
    ''' </summary>
    Private Function GetTopOrSub(ByVal nodeTag As Object) As String

        Dim s As String = CStr(nodeTag)

        Return s.Substring(s.Length - 1)

    End Function

    ''' <summary>
    ''' Renumbers every tag by depth-first position while keeping its kind character. Tags "7T",
    ''' "3S", "9S" in tree order become "0T", "1S", "2S". Every node needs a non-empty tag first,
    ''' since GetTopOrSub reads its last character.
    ''' </summary>
    Private Sub retagNodes()

        Dim children As ArrayList = GetAllNodes(treeMain)
        Dim ctr As Integer = 0

        For Each child As TreeNode In children

            Dim n As String = CStr(ctr) & GetTopOrSub(child)
            child.Tag = n
            Dim t As TreeNode = getNodeFromFullPath(treeMain, child.FullPath)
            If Not t Is Nothing Then t.Tag = n
            t = getNodeFromFullPath(treeMain, child.FullPath)
            If Not t Is Nothing Then t.Tag = n

            ctr = ctr + 1

        Next

    End Sub

#End Region

End Class 'frmMain
