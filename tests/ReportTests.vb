Imports ValdeTro

''' <summary>
''' Drives the payroll encumbering report form inside the running program that the "Program"
''' collection shares. Each test opens the form from the main tree and sets its controls on the UI
''' thread. It then checks what the program answers through message boxes, the status strip and the
''' job script window. Private helpers open the form, read the status text, find an account box by
''' number, and drive the sort dialog and the account lookup window. Because every test shares one
''' running program, each test closes the forms it opens, and job numbers are read from the
''' program's message instead of being assumed.
''' </summary>
<Collection("Program")>
Public Class ReportTests

    ''' <summary>Clicks the tree's report node and returns the report form it opens.</summary>
    Private Shared Function OpenReport() As frmReport
        ' ClickNode searches only the children of the tree's first node and throws if no child has
        ' this exact text.
        ClickNode("Manual Payroll Encumbering Report")
        Dim form As frmReport = WaitForForm(Of frmReport)()
        ' Only the start of the title is checked, so any text the form appends after the report
        ' code still passes.
        Assert.StartsWith("Payroll Encumbering Data Entry Report (PE0010)", Run(Function() form.Text))
        Return form
    End Function

    Private Shared Function Status(ByVal form As Form) As String
        ' The status message is the first item of the strip with this name; this reads controls,
        ' so every caller reaches it through Run or WaitFor.
        Return form.Controls.OfType(Of StatusStrip)().First(Function(s) s.Name = "TELTANORStatusStrip").Items(0).Text
    End Function

    Private Shared Function Account(ByVal form As frmReport, ByVal box As Integer) As TELTANORSystem.GUI.Controls.TELTANORAccountClass
        ' The box number is padded to two digits, so box 3 finds the control "qacct03" and box 10
        ' finds "qacct10".
        Return CType(form.PE0010.UcAccountSelection1.grpAcctSelect.Controls("qacct" & box.ToString("00")), TELTANORSystem.GUI.Controls.TELTANORAccountClass)
    End Function

    ''' <summary>Picks the list's entries (by index) in the sort dialog and returns.</summary>
    Private Shared Function ChooseSorts(ByVal form As frmReport, ByVal ParamArray picks() As Integer) As frmSortSelect
        Run(Sub()
                ' The WinForms Button's PerformClick acts only when the button can be selected,
                ' which needs it visible, so the tab holding it is shown first.
                form.PE0010.tabSelection.SelectedTab = form.PE0010.pageSorts
                form.PE0010.qbttnSorts.PerformClick()
            End Sub)
        Dim dialog As frmSortSelect = WaitForForm(Of frmSortSelect)()
        For Each pick As Integer In picks
            Run(Sub()
                    ' Clearing first leaves the picked index as the only selection, so Add moves
                    ' just that entry.
                    dialog.qlstBxFrom.ClearSelected()
                    dialog.qlstBxFrom.SelectedIndex = pick
                    dialog.qbttnAdd.PerformClick()
                End Sub)
        Next
        ' The dialog is left open; the caller returns from it, cancels it or inspects it.
        Return dialog
    End Function

    ''' <summary>Presses the box's lookup button and picks the account in the lookup window.</summary>
    Private Shared Sub LookUp(ByVal form As frmReport, ByVal box As Integer, ByVal pick As Integer)
        Run(Sub()
                form.PE0010.tabSelection.SelectedTab = form.PE0010.pageAccounts
                ' The lookup button is named like the account box, "btnLookup" plus the two-digit
                ' number, and its tab is shown first for the same reason as the sort button.
                CType(form.PE0010.UcAccountSelection1.grpAcctSelect.Controls("btnLookup" & box.ToString("00")), Button).PerformClick()
            End Sub)
        Dim lookup As Form = Nothing
        WaitFor(Function()
                    ' The lookup window is matched by its Name, not by its type.
                    lookup = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "frmGLLookup" AndAlso f.Visible)
                    Return lookup IsNot Nothing
                End Function, "the lookup window")
        Dim chosen As String = Run(Function()
                                       Dim list As ListView = CType(lookup.Controls("lvwAccounts"), ListView)
                                       list.Items(pick).Selected = True
                                       CType(lookup.Controls("btnSelect"), Button).PerformClick()
                                       ' The picked row's text is what the account box is expected
                                       ' to show once the selection arrives.
                                       Return list.Items(pick).Text
                                   End Function)
        ' Waiting also for the selection control's background worker to go idle keeps the next
        ' step from racing its completion.
        WaitFor(Function() Account(form, box).ClipText = chosen AndAlso Not form.PE0010.UcAccountSelection1.BackgroundWorker1.IsBusy, "account box " & box)
    End Sub

    ''' <summary>
    ''' Submits a filled-in request twice and checks that each job number reaches the message, the
    ''' status strip and the job script.
    ''' </summary>
    <Fact>
    Public Sub SubmitSendsTheRequestAndShowsItsJobScript()
        Dim form As frmReport = OpenReport()
        Run(Sub()
                form.PE0010.qtxtReportName.Text = "Fall encumbrances"
                form.PE0010.qdatFromDate.Value = #9/1/2026#
                form.PE0010.qdatToDate.Value = #10/31/2026#
            End Sub)
        ' Entries 2 then 0 come out in the script as sort 01 LC and sort 02 FD, so the order of
        ' adding is the sort order.
        Dim dialog As frmSortSelect = ChooseSorts(form, 2, 0)
        Run(Sub() dialog.tlStrpBttnReturn.PerformClick())
        LookUp(form, 3, 1)
        ' Post rather than Run, because Submit shows a modal box that holds the UI thread until
        ' AnswerMessage answers it.
        Post(Sub() form.SubmitToolStripMenuItem.PerformClick())
        Dim message As String = AnswerMessage()
        Assert.StartsWith("Job Submission Successful ", message)
        ' "Job Submission Successful " is 26 characters, so the rest is the number; for example
        ' "Job Submission Successful 00000042" gives 42.
        Dim job As Integer = CInt(message.Substring(26))
        ' The strip pads the number to eight digits, so 42 shows as "Last Job 00000042".
        WaitFor(Function() Status(form) = "Last Job " & job.ToString("00000000"), "the last job in the status strip")

        Run(Sub() EntryPoint._mainForm.ShowJobScript.PerformClick())
        Dim script As frmJobScript = WaitForForm(Of frmJobScript)()
        Dim lines() As String = Run(Function() script.RichTextBox1.Text).Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(" //PE0010  JOB " & job.ToString("00000000") & "  USER jsmith", lines(0))
        Assert.Contains(" REPORT NAME: Fall encumbrances", lines)
        Assert.Contains(" DATES: 09/01/2026 - 10/31/2026", lines)
        Assert.Contains(" EXTRACT BY: 1 - Date   SORT BY: 1 - Date", lines)
        Assert.Contains(" SORT 01: LC - Location", lines)
        Assert.Contains(" SORT 02: FD - Fund", lines)
        ' Box 3 took lookup row 1 earlier, and that row's account shows up as account 03.
        Assert.Contains(" ACCOUNT 03: 10100020000001", lines)
        Run(Sub() script.Close())

        ' The second submission must get the next number, job + 1, and the form's own View Job
        ' Script item must show that newer job.
        Post(Sub() form.SubmitToolStripMenuItem.PerformClick())
        Assert.Equal("Job Submission Successful " & (job + 1).ToString("00000000"), AnswerMessage())
        Run(Sub() form.ViewJobScriptToolStripMenuItem.PerformClick())
        script = WaitForForm(Of frmJobScript)()
        Assert.StartsWith(" //PE0010  JOB " & (job + 1).ToString("00000000"), Run(Function() script.RichTextBox1.Text))
        Run(Sub()
                script.Close()
                form.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Each change fixes one fault and exposes the next, so the order of these asserts follows the
    ''' order in which Submit checks its fields.
    ''' </summary>
    <Fact>
    Public Sub SubmitChecksTheDatesAndOptionsFirst()
        Dim form As frmReport = OpenReport()
        Dim pe As ucPE0010 = form.PE0010
        ' Submit runs through Run, not Post, because a failed check reports in the status strip
        ' and opens no modal box.
        Dim submitAfter As Func(Of Action, String) = Function(change)
                                                         Run(change)
                                                         Run(Sub() form.SubmitToolStripMenuItem.PerformClick())
                                                         Return Run(Function() Status(form))
                                                     End Function
        Assert.Equal("From Date is a required field.", submitAfter(Sub() pe.qtxtReportName.Text = "Checks"))
        ' As these cases show, 6/30/2026 and 7/1/2027 fall outside the fiscal year, while
        ' 6/30/2027 and 7/1/2026 fall inside it.
        Assert.Equal("From Date must be within the selected Fiscal Year.", submitAfter(Sub() pe.qdatFromDate.Value = #6/30/2026#))
        Assert.Equal("To Date is a required field.", submitAfter(Sub() pe.qdatFromDate.Value = #6/30/2027#))
        Assert.Equal("To Date must be within the selected Fiscal Year.", submitAfter(Sub() pe.qdatToDate.Value = #7/1/2027#))
        ' To 7/1/2026 is inside the year but earlier than the From date of 6/30/2027, so the order
        ' check is what fails.
        Assert.Equal("To Date in range must not be earlier than From Date.", submitAfter(Sub() pe.qdatToDate.Value = #7/1/2026#))
        Assert.Equal("You must select Extract Option.", submitAfter(Sub()
                                                                        pe.qdatFromDate.Value = #7/1/2026#
                                                                        ' Index -1 leaves the combo with no choice.
                                                                        pe.qcboExtractBy.SelectedIndex = -1
                                                                    End Sub))
        Assert.Equal("You must select Sort Option.", submitAfter(Sub()
                                                                     pe.qcboExtractBy.SelectedIndex = 0
                                                                     pe.qcboSortBy.SelectedIndex = -1
                                                                 End Sub))
        Run(Sub() form.Close())
    End Sub

    <Fact>
    Public Sub SortDialogFillsTheSortBoxesAndTheBreakList()
        Dim form As frmReport = OpenReport()
        ' The second 0 picks an entry that is already added, which leaves the "already added"
        ' status.
        Dim dialog As frmSortSelect = ChooseSorts(form, 2, 1, 0, 0)
        Assert.Equal("The item is already added", Run(Function() dialog.qTlStrpSttsLblLv.Text))
        Run(Sub()
                dialog.qlstbx1.SelectedIndex = 0
                dialog.qbttnRemove.PerformClick()
            End Sub)
        Assert.Equal({"LC - Location", "FD - Fund"}, Run(Function() dialog.qlstbx0.Items.Cast(Of Object)().Concat(dialog.qlstbx1.Items.Cast(Of Object)()).Concat(dialog.qlstbx2.Items.Cast(Of Object)()).Select(Function(i) i.ToString()).ToArray()))
        Run(Sub() dialog.tlStrpBttnReturn.PerformClick())
        WaitFor(Function() dialog.IsDisposed, "the sort dialog to close")
        ' Return writes the code before " - " into each sort box and leaves unused boxes empty;
        ' the break list becomes "* None" followed by the chosen sorts.
        Assert.Equal({"LC", "FD", ""}, Run(Function() {form.PE0010.qtxtSort01.Text, form.PE0010.qtxtSort02.Text, form.PE0010.qtxtSort03.Text}))
        Assert.Equal({"* None", "LC - Location", "FD - Fund"}, Run(Function() form.PE0010.qcbBreak.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()))

        dialog = ChooseSorts(form)
        Assert.Equal({"FD - Fund", "LC - Location"}, Run(Function() {dialog.qlstbx0.Items(0).ToString(), dialog.qlstbx1.Items(0).ToString()}))
        Run(Sub() dialog.tlStrpBttnSortByAlpha.PerformClick())
        Assert.Equal({"FD - Fund", "FN - Function", "LC - Location"}, Run(Function() dialog.qlstBxFrom.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()))
        Run(Sub()
                ' Cancel discards the Clear, so the sort boxes keep what the earlier Return wrote.
                dialog.tlStrpBttnClear.PerformClick()
                dialog.tlStrpBttnCancel.PerformClick()
            End Sub)
        Assert.True(Run(Function() dialog.IsDisposed))
        Assert.Equal("LC", Run(Function() form.PE0010.qtxtSort01.Text))
        Run(Sub() form.Close())
    End Sub

    ''' <summary>
    ''' Saves presets, clears the screen, and checks that retrieving brings back all twelve values.
    ''' </summary>
    <Fact>
    Public Sub PresetsBringBackWhatWasSaved()
        Dim form As frmReport = OpenReport()
        Dim pe As ucPE0010 = form.PE0010
        Run(Sub()
                pe.qtxtReportName.Text = "Preset run"
                pe.qcboExtractBy.SelectedIndex = 1
                pe.qcboSortBy.SelectedIndex = 1
                pe.qdatFromDate.Value = #8/3/2026#
                pe.qdatToDate.Value = #5/28/2027#
            End Sub)
        Dim dialog As frmSortSelect = ChooseSorts(form, 1, 2)
        Run(Sub()
                dialog.tlStrpBttnReturn.PerformClick()
                pe.qcbBreak.SelectedIndex = 2
            End Sub)
        LookUp(form, 2, 3)
        ' Box 10 is filled by setting ClipText directly instead of through a lookup.
        Run(Sub() Account(form, 10).ClipText = "10100010000001")
        ' The twelve values are read in one fixed order, so all three comparisons line up field by
        ' field.
        Dim saved As Func(Of String()) = Function() {pe.qtxtReportName.Text, pe.qcboExtractBy.Text, pe.qcboSortBy.Text, pe.qdatFromDate.Text, pe.qdatToDate.Text,
            pe.qtxtSort01.Text, pe.qtxtSort02.Text, pe.qtxtSort03.Text, pe.qcbBreak.Text, Account(form, 1).ClipText, Account(form, 2).ClipText, Account(form, 10).ClipText}
        Assert.Equal({"Preset run", "2 - Date Entered", "2 - Date Entered", "08/03/2026", "05/28/2027", "FN", "LC", "", "LC - Location", "", "10320030000001", "10100010000001"}, Run(saved))

        Run(Sub() form.SavePresetsToolStripMenuItem.PerformClick())
        ' After saving, the break list still holds the chosen sorts, so index 2 still names LC.
        Assert.Equal({"* None", "FN - Function", "LC - Location"}, Run(Function() pe.qcbBreak.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()))
        Run(Sub()
                form.ClearScreenToolStripMenuItem.PerformClick()
                pe.qcboExtractBy.SelectedIndex = 0
                pe.qdatFromDate.Value = #9/9/2026#
                pe.qdatToDate.Value = #9/9/2026#
            End Sub)
        Assert.Equal({"", "1 - Date", "1 - Date", "09/09/2026", "09/09/2026", "", "", "", "* None", "", "", ""}, Run(saved))
        ' Retrieve restores both kinds of account box: box 2 from the lookup and box 10 from text
        ' set directly.
        Run(Sub() form.RetrievePresetsToolStripMenuItem.PerformClick())
        Assert.Equal({"Preset run", "2 - Date Entered", "2 - Date Entered", "08/03/2026", "05/28/2027", "FN", "LC", "", "LC - Location", "", "10320030000001", "10100010000001"}, Run(saved))
        Run(Sub() form.Close())
    End Sub

    <Fact>
    Public Sub EachLookupButtonFillsItsOwnAccountBox()
        Dim form As frmReport = OpenReport()
        For box As Integer = 1 To 10
            ' box Mod 4 cycles the lookup rows 1, 2, 3, 0, so boxes 4 and 8 take row 0.
            LookUp(form, box, box Mod 4)
        Next
        Dim expected() As String = {"10100010000001", "10100020000001", "10211010000002", "10320030000001"}
        ' The same Mod 4 maps each box to its account; box 2, for example, expects expected(2),
        ' "10211010000002".
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(b) expected(b Mod 4)).ToArray(), Run(Function() Enumerable.Range(1, 10).Select(Function(b) Account(form, b).ClipText).ToArray()))
        Run(Sub() form.Close())
    End Sub
End Class
