Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' Searches and adds payroll encumbrance records (command 12: option 01 search, option 02 add).
''' </summary>
Public Class ProcessPE0010

    ''' <summary>
    ''' DoAdd joins these three with no padding, so each must already be its full width, or every
    ''' transaction after the header shifts.
    ''' </summary>
    Public Structure PE_Header_Structure
        Public DistrictNo As String
        Public YearNum As String
        Public PEDate As String
    End Structure

    ''' <summary>
    ''' GetAllRecords fits each field to a fixed width. Type and Source keep only their first
    ''' character.
    ''' </summary>
    Public Structure PayrollEncSearchParms
        Public District As String
        Public Year As String
        Public Acctclass As String
        Public Type As String
        Public Source As String
        Public DateFrom As String
        Public DateTo As String
        Public Desc As String
        Public Liability As String
        Public PostingCtl As String
        Public DateActualFrom As String
        Public DateActualTo As String
        Public AuditDateFrom As String
        Public AuditDateTo As String
        Public AuditID As String
    End Structure

    Public Event NotifyGetAllRecordsDone()
    Public Event NotifyRecordAdded()

    Public Property SearchParms As PayrollEncSearchParms
    Public Property Header As PE_Header_Structure
    Public Property Transactions As DataSet
    ''' <summary>
    ''' The DataSet object stays the same for the life of the instance. Each search clears and
    ''' refills its tables, so callers read Table1 again after NotifyGetAllRecordsDone.
    ''' </summary>
    Public ReadOnly Property AllRecords As New DataSet

    ''' <summary>
    ''' Sends the search criteria as one fixed-width record. The reply is raised through
    ''' NotifyGetAllRecordsDone once AllRecords holds Table1.
    ''' </summary>
    Public Sub GetAllRecords(ByVal proxy As TELTANORSocketProxy)
        Dim rec As New StringBuilder
        With SearchParms
            ' The record totals 152 characters: 3+4+50+1+1+8+8 = 75 through DateTo, 30+1+6 = 112
            ' through PostingCtl, then five 8-character fields. Only District uses "0" as fill and
            ' False as the last argument.
            rec.Append(CoreRoutines.GetFixedLengthString(.District, 3, "0"c, False)).Append(Fixed(.Year, 4)).Append(Fixed(.Acctclass, 50))
            rec.Append(Fixed(Left(.Type, 1), 1)).Append(Fixed(Left(.Source, 1), 1)).Append(Fixed(.DateFrom, 8)).Append(Fixed(.DateTo, 8))
            rec.Append(Fixed(.Desc, 30)).Append(Fixed(.Liability, 1)).Append(Fixed(.PostingCtl, 6)).Append(Fixed(.DateActualFrom, 8))
            rec.Append(Fixed(.DateActualTo, 8)).Append(Fixed(.AuditDateFrom, 8)).Append(Fixed(.AuditDateTo, 8)).Append(Fixed(.AuditID, 8))
        End With
        ' Attached before sending, so a reply raised during SendCommand is still caught.
        ' ProcessSearch detaches it on the first command-12 reply.
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessSearch
        ' Unlike DoAdd, no record size or count is passed, and the proxy comes from the parameter.
        proxy.SendCommand(New ServerCommandInfo(proxy.TaskInfo, "12", "01", "00", "Y", rec.ToString()))
    End Sub

    ''' <summary>
    ''' Each record of the reply is date (8), description (30), amount (13), type (1), account (50),
    ''' source (1), liability (1), date paid (8), posting control (6), audit date (8), time (6), id (8).
    ''' </summary>
    Private Sub ProcessSearch(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Every NotifyProcessCommand reply reaches here. Other commands are ignored and the
        ' handler stays attached.
        If MH.strCmd <> "12" Then Exit Sub
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessSearch

        ' Column order must match the Rows.Add arguments below: Date, then the eleven names in
        ' order.
        Dim table As New DataTable("Table1")
        table.Columns.Add("Date", GetType(Date))
        For Each col As String In {"Desc", "Amount", "Type", "AcctClass", "Source", "Liability", "ActualDatePaid", "PostingCtl", "AuditDate", "AuditTime", "AuditID"}
            ' Only Amount is numeric. The other dates stay display strings produced by ShowDate.
            table.Columns.Add(col, If(col = "Amount", GetType(Decimal), GetType(String)))
        Next
        ' Records are sliced by the header size. With size 140, which matches the layout, record 2
        ' starts at character 2*140+1 = 281.
        Dim size As Integer = CInt(MH.strRec_Size)
        For i As Integer = 0 To CInt(MH.strNum_Recs) - 1
            Dim rec As String = Mid(strInfo, i * size + 1, size)
            ' Amount uses the invariant culture, so "." is its decimal point. "L" maps to
            ' Liquidation and "P" to Payroll, and any other letter to Encumbrance or Manual. Audit
            ' time "93015" gives Val 93015 and formats as "09:30:15".
            table.Rows.Add(Date.ParseExact(Mid(rec, 1, 8), "yyyyMMdd", Nothing), Trim(Mid(rec, 9, 30)), Decimal.Parse(Mid(rec, 39, 13), Globalization.CultureInfo.InvariantCulture),
                If(Mid(rec, 52, 1) = "L", "Liquidation", "Encumbrance"), FormatAccount(Trim(Mid(rec, 53, 50))),
                If(Mid(rec, 103, 1) = "P", "Payroll", "Manual"), Mid(rec, 104, 1), ShowDate(Mid(rec, 105, 8)), Trim(Mid(rec, 113, 6)),
                ShowDate(Mid(rec, 119, 8)), Format(Val(Mid(rec, 127, 6)), "00:00:00"), Trim(Mid(rec, 133, 8)))
        Next
        ' Cleared first so the table name Table1 stays unique. Adding a second table with that
        ' name would throw.
        AllRecords.Tables.Clear()
        AllRecords.Tables.Add(table)
        RaiseEvent NotifyGetAllRecordsDone()
    End Sub

    ''' <summary>
    ''' Sends the header (district, year, date) followed by every transaction row, 94 characters each.
    ''' NotifyRecordAdded is raised when the server confirms.
    ''' </summary>
    Public Sub DoAdd()
        Dim rec As New StringBuilder(Header.DistrictNo & Header.YearNum & Header.PEDate)
        Dim rows As DataRowCollection = Transactions.Tables(0).Rows
        For Each row As DataRow In rows
            ' Row values are appended unpadded, while the header below declares 94 characters per
            ' record. Together they must fill exactly 94, or the records that follow shift.
            rec.Append(row("Account")).Append(row("Type")).Append(row("Amount")).Append(row("Description"))
        Next
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessAdd
        ' An empty table sends only the header fields with a count of 0.
        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "12", "02", "00", "Y", rec.ToString(), "", "", 94, rows.Count))
    End Sub

    Private Sub ProcessAdd(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> "12" Then Exit Sub
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessAdd
        ' Only status "03" is treated as success. Any other status detaches the handler silently,
        ' so the caller hears nothing.
        If MH.strStatus = "03" Then RaiseEvent NotifyRecordAdded()
    End Sub

    Private Shared Function Fixed(ByVal value As String, ByVal length As Integer) As String
        ' Every field except District goes through here, with space fill and True.
        Return CoreRoutines.GetFixedLengthString(value, length, " "c, True)
    End Function

    ''' <summary>A yyyyMMdd date as MM/dd/yyyy; blank stays blank.</summary>
    Private Shared Function ShowDate(ByVal value As String) As String
        If Trim(value) = "" Then Return ""
        ' Characters are moved by position only. Any eight characters are rearranged without
        ' checking that they form a real date.
        Return Mid(value, 5, 2) & "/" & Mid(value, 7, 2) & "/" & Mid(value, 1, 4)
    End Function

    ''' <summary>An account's characters laid out in the district's fields, with their delimiters.</summary>
    Private Shared Function FormatAccount(ByVal account As String) As String
        Dim theDist As TELTANORSystem.Databases.GLDSYS.DISTRICT = EntryPoint.objDistrict
        ' With no district loaded, the account is returned unformatted.
        If theDist Is Nothing Then Return account
        Dim result As New StringBuilder
        Dim pos As Integer = 1
        ' With field lengths 3 and 4 and delimiter "-", "1234567" becomes "123-4567". A blank
        ' delimiter trims to nothing, and characters past the total field length are dropped.
        For I As Integer = 0 To theDist.AcNoFields - 1
            If I > 0 Then result.Append(Trim(theDist.AcFieldDelim(I - 1)))
            result.Append(Mid(account, pos, theDist.AcFieldLen(I)))
            pos += theDist.AcFieldLen(I)
        Next
        Return result.ToString()
    End Function

End Class
