Imports System.IO
Imports ValdeTro

''' <summary>
''' Drives the main form's payroll encumbering search panel inside the shared running program. Each
''' test shows the panel from the tree, sets criteria on the UI thread and runs Options &gt; Search,
''' then reads the grid's description column. Refusals are checked by answering the command's
''' message box, waiting for the command to end, and confirming that the records table object was
''' not replaced. Criteria are reset at the end because later tests reuse the same panel.
''' </summary>
<Collection("Program")>
Public Class SearchTests

    Private Shared ReadOnly Property Main As frmMain
        Get
            Return EntryPoint._mainForm
        End Get
    End Property

    Private Shared Sub ShowPanel()
        ClickNode("Manual Payroll Encumbering Maintenance")
    End Sub

    ''' <summary>Options > Search, then the descriptions of the rows shown, in order.</summary>
    Private Shared Function Search() As List(Of String)
        Run(Sub() Main.tsmSearch.PerformClick())
        ' The search counts as finished once every top-level control of the main form is enabled
        ' again.
        WaitFor(Function() Main.Controls.Cast(Of Control)().All(Function(c) c.Enabled), "the search")
        Return Run(Function() Main.UcPESearch1.qgrdResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Desc").Value)).ToList())
    End Function

    ''' <summary>Answers the message box a command shows, then waits for the command to end: a
    ''' command started before then is dropped (frmMain's CommandCentral is still busy).</summary>
    Private Shared Function AnswerCommandMessage() As String
        Dim text As String = AnswerMessage()
        ' The field is found by name; if no such field exists, GetField returns Nothing and the
        ' wait throws.
        Dim busy As Reflection.FieldInfo = GetType(frmMain).GetField("_CommandBusy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        WaitFor(Function() Not CBool(busy.GetValue(Nothing)), "the command to end")
        Return text
    End Function

    ''' <summary>Sets the dates, searches, and returns the message shown; no search may run.</summary>
    Private Shared Function Refused(ByVal setDates As Action) As String
        ' Assert.Same compares references, so it fails whenever a new table object is installed,
        ' even one with equal rows.
        Dim before As DataTable = Run(Function() EntryPoint._PayrollEnc.AllRecords.Tables("Table1"))
        Run(Sub() Main.UcPESearch1.ClearDates())
        Run(setDates)
        ' Post, because the refusal comes as a modal message box.
        Post(Sub() Main.tsmSearch.PerformClick())
        Dim message As String = AnswerCommandMessage()
        Assert.Same(before, Run(Function() EntryPoint._PayrollEnc.AllRecords.Tables("Table1")))
        Assert.True(Run(Function() Main.Controls.Cast(Of Control)().All(Function(c) c.Enabled)))
        Return message
    End Function

    <Fact>
    Public Sub SearchListsTheDistrictsRecordsByDateAndCriteriaNarrowThem()
        ShowPanel()
        Dim panel As ucPE0010Search = Main.UcPESearch1
        Dim shown As List(Of String) = Search()
        Dim data As New DataSet()
        data.ReadXml(Path.Combine(Environment.GetEnvironmentVariable("TELTANOR_DATA"), "server.xml"))
        ' The expected rows come from the seed file in the data folder: district 7 and a year
        ' whose last two digits are 27, so 2027 gives 27.
        Dim onFile As IEnumerable(Of String) = data.Tables("PayrollEnc").Rows.Cast(Of DataRow)() _
            .Where(Function(r) Val(r("DiNo")) = 7 AndAlso Val(r("Year")) Mod 100 = 27).Select(Function(r) CStr(r("Desc")))
        ' Both lists are sorted before comparing, since the grid orders its rows by date rather
        ' than by description.
        Assert.Equal(onFile.OrderBy(Function(s) s), shown.OrderBy(Function(s) s))
        Dim dates As List(Of Date) = Run(Function() panel.qgrdResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CDate(r.Cells("Date").Value)).ToList())
        Assert.Equal(dates.OrderBy(Function(d) d), dates)
        Assert.Equal("Fund-Func-Obj-Sub-Loc", Run(Function() panel.qgrdResults.Columns("AcctClass").HeaderText))
        Assert.Equal("Description", Run(Function() panel.qgrdResults.Columns("Desc").HeaderText))

        ' Criteria stay set between searches, so each added criterion narrows the previous result.
        Run(Sub() panel.qcbSource.SelectedIndex = 2)
        Assert.Equal({"July benefits", "July teacher payroll", "Liquidate July payroll"}, Search())
        Run(Sub() panel.qcbType.SelectedIndex = 2)
        Assert.Equal({"Liquidate July payroll"}, Search())
        Run(Sub()
                panel.qcbType.SelectedIndex = 0
                panel.qdatFrom.Value = #7/1/2026#
                panel.qdatTo.Value = #7/12/2026#
            End Sub)
        Assert.Equal({"July benefits"}, Search())
        ' The same dates find the same rows under a locale that writes the day first.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.Equal({"July benefits"}, Search())
        Finally
            ' Finally restores the culture even when the assert fails, so later tests in the
            ' shared collection are unaffected.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Run(Sub()
                panel.ClearDates()
                panel.qacctAccount.Text = "??????100"
            End Sub)
        Assert.Equal({"July teacher payroll", "Liquidate July payroll"}, Search())
        ' The account and source filters are cleared so that later tests start from an unfiltered
        ' panel.
        Run(Sub()
                panel.qacctAccount.Clear()
                panel.qcbSource.SelectedIndex = 0
            End Sub)
    End Sub

    <Fact>
    Public Sub GridOutputWritesTheRowsShown()
        ShowPanel()
        Dim panel As ucPE0010Search = Main.UcPESearch1
        ' An audit ID that matches nothing gives an empty grid, and with no rows, grid output is
        ' disabled.
        Run(Sub() panel.qtbAuditID.Text = "NOBODY")
        Assert.Empty(Search())
        Assert.False(Run(Function() Main.tsmGridOutput.Enabled))

        Run(Sub()
                panel.qtbAuditID.Clear()
                panel.qcbSource.SelectedIndex = 2
            End Sub)
        Dim shown As List(Of String) = Search()
        Assert.True(Run(Function() Main.tsmGridOutput.Enabled))
        Post(Sub() Main.tsmGridOutput.PerformClick())
        Dim message As String = AnswerCommandMessage()
        ' The file path is the text after the message's fixed prefix.
        Dim lines() As String = File.ReadAllLines(message.Substring("Grid output written to ".Length))
        Dim headers As String = Run(Function() String.Join(",", panel.qgrdResults.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText)))
        Assert.Equal(headers, lines(0))
        Assert.Contains("Fund-Func-Obj-Sub-Loc", headers)
        ' The second field of each data line must list the descriptions in the grid's row order.
        Assert.Equal(shown, lines.Skip(1).Select(Function(l) l.Split(","c)(1)))
        Run(Sub() panel.qcbSource.SelectedIndex = 0)
    End Sub

    <Fact>
    Public Sub DateRangesNeedBothEndsInOrder()
        ShowPanel()
        Dim panel As ucPE0010Search = Main.UcPESearch1
        ' A From date without its To date names its range in quotes: empty for the audit range,
        ' 'Actual' for the actual range.
        Assert.Equal("A From date '' was specified without specifying a To date.", Refused(Sub() panel.qdatFrom.Value = #7/1/2026#))
        Assert.Equal("A From date 'Actual' was specified without specifying a To date.", Refused(Sub() panel.qdatActualFrom.Value = #7/1/2026#))
        Assert.Equal("A To date was specified for the Audit Date Range without specifying a From date.", Refused(Sub() panel.qdatTo.Value = #7/1/2026#))
        Assert.Equal("From date cannot be greater than the To date.", Refused(Sub()
                                                                                    panel.qdatFrom.Value = #8/1/2026#
                                                                                    panel.qdatTo.Value = #7/1/2026#
                                                                                End Sub))
        ' The dates are cleared so that later searches run without a date range.
        Run(Sub() panel.ClearDates())
    End Sub
End Class
