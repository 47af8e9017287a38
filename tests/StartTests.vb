Imports ValdeTro

''' <summary>
''' Tests in the same xUnit collection run one after another, never in parallel with each other, so
''' they can share the one main form.
''' </summary>
<Collection("Program")>
Public Class StartTests

    ''' <summary>
    ''' Collects the text of every node in treeMain, at any depth, breadth-first: the queue starts
    ''' with the top-level nodes, and each node it takes out adds its text and queues its children.
    ''' </summary>
    Private Shared Function NodeTexts() As List(Of String)
        Return Run(Function()
                       Dim texts As New List(Of String)
                       Dim pending As New Queue(Of TreeNode)(EntryPoint._mainForm.treeMain.Nodes.Cast(Of TreeNode)())
                       Do While pending.Count > 0
                           Dim n As TreeNode = pending.Dequeue()
                           texts.Add(n.Text)
                           For Each child As TreeNode In n.Nodes
                               pending.Enqueue(child)
                           Next
                       Loop
                       Return texts
                   End Function)
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowWithTheDistrictAndTheTree()
        ' Waits for the district in the caption before any assertion reads the form.
        WaitFor(Function() EntryPoint._mainForm.Text.Contains("07 - Valley Unified School District"), "the caption")
        Assert.StartsWith("GL Manual Payroll Encumbering", Run(Function() EntryPoint._mainForm.Text))
        Dim texts As List(Of String) = NodeTexts()
        Assert.Contains("Manual Payroll Encumbering Maintenance", texts)
        Assert.Contains("Manual Payroll Encumbering Report", texts)

        ' The fiscal year's dates are read alike under a locale that writes the day first.
        Dim fiscalYear As Date() = Run(Function()
                                           Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                                           ' Under en-GB, any text date that GetAppDates parses is
                                           ' read day first.
                                           Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                                           Try
                                               modAppDates.GetAppDates()
                                           Finally
                                               ' Restoring the culture in Finally keeps it from
                                               ' leaking into later code on this thread, even if
                                               ' GetAppDates throws.
                                               Threading.Thread.CurrentThread.CurrentCulture = culture
                                           End Try
                                           ' The array's order (app date, year start, year end)
                                           ' must match the expected array below.
                                           Return {modAppDates.APPDateCurFY.App_date, modAppDates.APPDateCurFY.fy_date_beg, modAppDates.APPDateCurFY.fy_date_end}
                                       End Function)
        ' VB date literals are month first, so #12/1/2026# is 1 December 2026.
        Assert.Equal({#12/1/2026#, #7/1/2026#, #6/30/2027#}, fiscalYear)
    End Sub

    <Fact>
    Public Sub MaintenanceNodeShowsTheSearchPanelWithSearchAndAdd()
        Dim form As frmMain = EntryPoint._mainForm
        ClickNode("Manual Payroll Encumbering Maintenance")
        Assert.True(Run(Function() form.UcPESearch1.Visible))
        Assert.True(Run(Function() form.tsbSearch.Enabled))
        Assert.True(Run(Function() form.tsbAdd.Enabled))
    End Sub
End Class
