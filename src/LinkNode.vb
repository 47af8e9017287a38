Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' A menu link of the tree: a group ("G") or a file ("F"), placed by its categories.
''' </summary>
Public Class LinkNode
    Inherits TreeNode

    Public MasterFileID As String
    Public RecordType As String
    Public SecurityFlag As String
    Public Category_1 As String
    Public Category_2 As String
    Public Category_3 As String

    Private Shared _Reply As String
    Private Shared _RecordSize As Integer
    Private Shared _RecordCount As Integer
    Private Shared _Received As Boolean

    ''' <summary>
    ''' Asks the server for the module's menu links (command 05) and waits for them. Each link is a
    ''' record of caption (60), record type (1), three categories (10 each), masterfile id (10) and
    ''' security flag (1).
    ''' </summary>
    Public Shared Function RetrieveAll(ByVal proxy As TELTANORSocketProxy) As LinkNode()
        Dim links As New List(Of LinkNode)

        _Received = False
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessLinks
        proxy.SendCommand(New ServerCommandInfo(proxy.TaskInfo, "05", "01", "00", "Y", proxy.TaskInfo.Task_App & proxy.TaskInfo.Task_Module))
        Do While Not _Received
            Application.DoEvents()
        Loop

        For i As Integer = 0 To _RecordCount - 1
            Dim rec As String = Mid(_Reply, i * _RecordSize + 1, _RecordSize)
            Dim link As New LinkNode
            link.Text = Trim(Mid(rec, 1, 60))
            link.ToolTipText = link.Text
            link.RecordType = Mid(rec, 61, 1)
            link.Category_1 = Trim(Mid(rec, 62, 10))
            link.Category_2 = Trim(Mid(rec, 72, 10))
            link.Category_3 = Trim(Mid(rec, 82, 10))
            link.MasterFileID = Trim(Mid(rec, 92, 10))
            link.SecurityFlag = Mid(rec, 102, 1)
            links.Add(link)
        Next
        Return links.ToArray()
    End Function

    Private Shared Sub ProcessLinks(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> "05" Then Exit Sub
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessLinks
        _Reply = strInfo
        _RecordSize = CInt(MH.strRec_Size)
        _RecordCount = CInt(MH.strNum_Recs)
        _Received = True
    End Sub

    ''' <summary>A link is shown when the user may at least read it.</summary>
    Public Shared Function ShouldLinkNodeBeDisplayed(ByVal node As LinkNode) As Boolean
        Return node.SecurityFlag = "W" OrElse node.SecurityFlag = "R"
    End Function
End Class
