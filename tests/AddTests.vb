Imports System.Reflection
Imports ValdeTro

''' <summary>
''' Tests in the same xUnit collection run one after another rather than in parallel, so tests that
''' drive the one shared main window never act on it at the same time.
''' </summary>
<Collection("Program")>
Public Class AddTests

    ''' <summary>Shows the search panel and opens the data form with Options > Add.</summary>
    Private Shared Function OpenDataForm() As frmPE0010Data
        ' The main window is shared by every test. Opening the maintenance node brings up the
        ' search panel, and Options > Add then opens a new data form, which WaitForForm returns.
        Dim main As frmMain = EntryPoint._mainForm
        ClickNode("Manual Payroll Encumbering Maintenance")
        Run(Sub() main.tsmAdd.PerformClick())
        Return WaitForForm(Of frmPE0010Data)()
    End Function

    ''' <summary>Enters one new transaction as the user would and presses the row's Add button.</summary>
    Private Shared Sub AddEntry(ByVal f As frmPE0010Data, ByVal account As String, ByVal type As String, ByVal amount As String, Optional ByVal desc As String = "")
        ' The account is typed as 14 bare digits. The grid shows it in 2-4-3-2-3 groups, so
        ' 10100010000001 becomes 10-1000-100-00-001. All four fields are set before the row's Add
        ' button is pressed in the same call.
        Run(Sub()
                f.qacctAccount.Text = account
                f.qcboType.Text = type
                f.qtxtAmount.Text = amount
                f.qtxtDesc.Text = desc
                f.qbtnAdd.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Validates with File > Validate Entries and returns the verdict shown.</summary>
    Private Shared Function Validate(ByVal f As frmPE0010Data) As String
        ' The verdict label is emptied first, so the wait below matches only the verdict from this
        ' click and not one left over from an earlier validation.
        Run(Sub()
                f.tslPE0010.Text = ""
                f.ToolStripMenuItem1.PerformClick()
            End Sub)
        WaitFor(Function() f.tslPE0010.Text.StartsWith("Validation"), "the verdict")
        Return Run(Function() f.tslPE0010.Text)
    End Function

    ''' <summary>Closes the form; with unsaved rows the save prompt is answered No and its text returned.</summary>
    Private Shared Function CloseForm(ByVal f As frmPE0010Data, ByVal dirty As Boolean) As String
        Dim prompt As String = ""
        ' The click is posted rather than run because, with unsaved rows, it brings up a save
        ' prompt. AnswerMessage answers that prompt with No, so nothing is saved. With no unsaved
        ' rows no prompt is expected, and the returned text stays empty.
        Post(Sub() f.tsbClose.PerformClick())
        If dirty Then prompt = AnswerMessage(DialogResult.No)
        WaitFor(Function() f.IsDisposed, "the data form to close")
        Return prompt
    End Function

    <Fact>
    Public Sub AddSavesTheBatchAndSearchFindsIt()
        Dim f As frmPE0010Data = OpenDataForm()
        Assert.Equal("Payroll Encumbering Data Entry", Run(Function() f.Text))
        Assert.Equal("Fund-Func-Obj-Sub-Loc", Run(Function() f.qgrdTransactions.Columns(0).HeaderText))
        Run(Sub()
                ' The transaction date must fall inside the fiscal year, or the save fails (see
                ' the save test below).
                f.qdatTransDate.Value = New Date(2026, 9, 15)
                ' The default description fills rows entered without one of their own. The first
                ' row gets no description, and the search below finds it as "AddTests batch enc".
                f.qtxtDeftDesc.Text = "AddTests batch enc"
            End Sub)
        AddEntry(f, "10100010000001", "Encumberance", "1234.50")
        Assert.Equal("10-1000-100-00-001", Run(Function() CStr(f.qgrdTransactions.Rows(0).Cells(0).Value)))
        ' The encumbrance total is shown with a thousands separator. The search grid shows the
        ' same amount as 1234.50.
        Assert.Contains("1,234.50", Run(Function() f.qtxtAmountEnc.Text))
        AddEntry(f, "10100020000001", "Liquidation", "100", "AddTests batch liq")
        Assert.Contains("100.00", Run(Function() f.qtxtAmountLiq.Text))
        AddEntry(f, "10320030000001", "Encumberance", "5")
        ' GoToRow is zero-based, so 2 selects the third row. Removing it brings the count back to
        ' two and takes its 5 off the encumbrance total.
        Run(Sub() f.qgrdTransactions.GoToRow(2))
        Run(Sub() f.qbtnRemove.PerformClick())
        Assert.Equal(2, Run(Function() f.qgrdTransactions.RowCount))
        Assert.Contains("1,234.50", Run(Function() f.qtxtAmountEnc.Text))

        ' Posted, because the save answers with a message box whose text AnswerMessage returns.
        Post(Sub() f.tsbSave.PerformClick())
        Assert.Equal("Add was successful.", AnswerMessage())
        ' Validating after the save only validates; the batch is not posted a second time.
        Assert.Equal("Validation was successful.", Validate(f))
        CloseForm(f, False)

        Dim main As frmMain = EntryPoint._mainForm
        ' The prefix "AddTests batch" matches both saved descriptions. The removed third row was
        ' never saved, so exactly two results are expected.
        Run(Sub() main.UcPESearch1.qtbDesc.Text = "AddTests batch")
        Run(Sub() main.tsmSearch.PerformClick())
        WaitFor(Function() main.UcPESearch1.qgrdResults.Visible AndAlso main.UcPESearch1.qgrdResults.RowCount = 2, "the saved rows")
        ' Each result row is joined as Desc|AcctClass|Type|Amount|Source|AuditID. The audit column
        ' is the session's user name.
        Dim rows As List(Of String) = Run(Function() main.UcPESearch1.qgrdResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells("Desc").Value, r.Cells("AcctClass").Value, r.Cells("Type").Value, r.Cells("Amount").Value, r.Cells("Source").Value, r.Cells("AuditID").Value)).ToList())
        Assert.Contains("AddTests batch enc|10-1000-100-00-001|Encumbrance|1234.50|Manual|jsmith", rows)
        Assert.Contains("AddTests batch liq|10-1000-200-00-001|Liquidation|100.00|Manual|jsmith", rows)
        ' The description filter is cleared so that later searches are not narrowed by it.
        Run(Sub() main.UcPESearch1.qtbDesc.Clear())
    End Sub

    <Fact>
    Public Sub ValidateNamesTheFailingRowAndTakesUpTo160Rows()
        Dim f As frmPE0010Data = OpenDataForm()
        Run(Sub() f.qdatTransDate.Value = New Date(2026, 10, 1))
        ' The form is closed without saving at the end, so the description marks rows that never
        ' reach the server.
        AddEntry(f, "10100010000001", "Encumberance", "10", "AddTests not saved")
        ' Each case holds an account, an amount and the expected reason. The bad row is always
        ' added as row 2, because the one before it is removed again, so every verdict names Row
        ' 2.
        For Each bad As String() In {New String() {"20100010000001", "20", "account 20100010000001 is closed."},
                                     New String() {"99999999999999", "20", "account 99999999999999 is not in the chart of accounts."},
                                     New String() {"10100010000001", "1.2.3", "amount '1.2.3' is not a number."}}
            AddEntry(f, bad(0), "Liquidation", bad(1))
            Assert.Equal("Validation failed: Row 2: " & bad(2), Validate(f))
            Run(Sub() f.qbtnRemove.PerformClick())
        Next
        ' Iterations 2 to 159 add 158 rows, making 159 with the first. The add below is the 160th.
        For i As Integer = 2 To 159
            AddEntry(f, "10100020000001", "Encumberance", "1")
        Next
        Run(Sub()
                f.qacctAccount.Text = "10100020000001"
                f.qcboType.Text = "Encumberance"
                f.qtxtAmount.Text = "1"
            End Sub)
        ' Posted, because reaching the limit brings up a message box.
        Post(Sub() f.qbtnAdd.PerformClick())
        Assert.StartsWith("The maximium number of transactions (160) has been reached", AnswerMessage())
        Assert.False(Run(Function() f.grpNewTrans.Enabled))
        Assert.Equal("Validation was successful.", Validate(f))
        ' The total is 10 + 159 × 1 = 169. The 160th row is therefore in the grid, and the limit
        ' message only closes the entry group to further rows.
        Assert.Contains("169.00", Run(Function() f.qtxtAmountEnc.Text))

        Run(Sub() f.tsmClear.PerformClick())
        Assert.Equal(0, Run(Function() f.qgrdTransactions.RowCount))
        ' After Clear, the grid is empty and every entry field is blank, including the account
        ' box's unformatted text. The entry group is enabled again.
        Assert.Equal("", Run(Function() f.qdatTransDate.Text & f.qtxtDeftDesc.Text & f.qacctAccount.ClipText & f.qcboType.Text & f.qtxtAmountEnc.Text))
        Assert.True(Run(Function() f.grpNewTrans.Enabled))
        CloseForm(f, False)
    End Sub

    ''' <summary>Picks the account in the open lookup window.</summary>
    Private Shared Sub PickAccount(ByVal account As String)
        ' The lookup window is found by the name GLLookupWrapper.ShowLookUp gives it. Its Select
        ' button stores the chosen account in AccountReturned and closes the window. First throws
        ' if the account is not listed.
        Dim lookup As Form = Nothing
        WaitFor(Function()
                    lookup = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "frmGLLookup" AndAlso x.Visible)
                    Return lookup IsNot Nothing
                End Function, "the lookup window")
        Run(Sub()
                CType(lookup.Controls("lvwAccounts"), ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = account).Selected = True
                CType(lookup.Controls("btnSelect"), Button).PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub LookupPutsThePickedAccountInTheAccountBox()
        Dim f As frmPE0010Data = OpenDataForm()
        Run(Sub() f.qbtnLookup.PerformClick())
        PickAccount("10211010000002")
        ' On the data form the picked account appears formatted. On the search panel below,
        ' ClipText shows the same kind of value as bare digits.
        WaitFor(Function() f.qacctAccount.Text = "10-2110-100-00-002", "the data form's account")
        CloseForm(f, False)
        Dim search As ucPE0010Search = EntryPoint._mainForm.UcPESearch1
        Run(Sub() search.qbtnLookup.PerformClick())
        PickAccount("10320030000001")
        WaitFor(Function() search.qacctAccount.ClipText = "10320030000001", "the search panel's account")
        Run(Sub() search.qacctAccount.Clear())
    End Sub

    <Fact>
    Public Sub SaveChecksTheFieldsAndTheFormKeepsItsPlace()
        Dim f As frmPE0010Data = OpenDataForm()
        ' The required-field message starts with a common first line. Stripping it leaves only the
        ' reason this save failed.
        Dim saveMessage As Func(Of String) = Function()
                                                 Post(Sub() f.tsbSave.PerformClick())
                                                 Return AnswerMessage().Replace("Validation failed on one or more required fields." & vbCrLf, "")
                                             End Function
        Assert.Equal("You must provide a Transaction Date", saveMessage())
        Run(Sub() f.qdatTransDate.Value = New Date(2026, 6, 30))
        ' A date outside the fiscal year is refused. The next date lies inside it, so the only
        ' complaint left is the empty grid.
        Assert.Equal("Transaction Date must be within Fiscal Year.", saveMessage())
        Run(Sub() f.qdatTransDate.Value = New Date(2027, 6, 30))
        Assert.Equal("There are no Entered Transactions", saveMessage())

        ' A user without write access cannot add the row.
        Dim session As DataRow = CType(GetType(TELTANORSystem.TELTANORNetBase.TELTANORClass).GetField("Session", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), DataRow)
        ' The session row is the private shared Session field, read by reflection. The Finally
        ' puts write access back so that later tests can still add rows, even if the assertion
        ' fails.
        session("WriteAccess") = "N"
        Try
            AddEntry(f, "10100010000001", "Encumberance", "10")
            Assert.Equal(0, Run(Function() f.qgrdTransactions.RowCount))
        Finally
            session("WriteAccess") = "Y"
        End Try
        ' An added row leaves the form with unsaved changes, so the close below gets the save
        ' prompt.
        AddEntry(f, "10100010000001", "Encumberance", "11")

        ' Bounds are set before a close answered No. The reopened form must come back with the
        ' same bounds.
        Run(Sub() f.Bounds = New Drawing.Rectangle(30, 40, 950, 600))
        Assert.StartsWith("You have unsaved changes in this form.", CloseForm(f, True))
        f = OpenDataForm()
        Assert.Equal(New Drawing.Rectangle(30, 40, 950, 600), Run(Function() f.Bounds))
        ' The form is left at these bounds so the next opening of the data form starts from them.
        Run(Sub() f.Bounds = New Drawing.Rectangle(0, 0, 889, 600))
        CloseForm(f, False)
    End Sub
End Class
