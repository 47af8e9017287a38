' Stand-in for the application server, in process: the framework stand-in hands it each command and
' delivers its replies. Its data is a plain DataSet XML file, seeded from data/seed.xml beside this
' assembly and worked on as a copy in a working folder; the setting TELTANOR_DATA (an environment
' variable) points that folder elsewhere.
Imports System.IO
Imports System.Globalization
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.GLDSYS

Namespace TELTANORSystem.TELTANORNetBase

    Friend Class ServerStandIn
        ''' <summary>One reply message: status, payload, and the record size and count it holds.</summary>
        Friend Class Reply
            Public Status As String
            Public Info As String
            Public RecordSize As Integer
            Public RecordCount As Integer
            Public Sub New(ByVal status As String, ByVal info As String, Optional ByVal recordSize As Integer = 0, Optional ByVal recordCount As Integer = 0)
                Me.Status = status : Me.Info = info : Me.RecordSize = recordSize : Me.RecordCount = recordCount
            End Sub
        End Class

        Private Shared ReadOnly Tables As New Dictionary(Of String, String) From {
            {"Resource", "Key,Value"},
            {"Session", "SID,UserName,DiNo,DiName,Year,Site,WriteAccess,ModuleFlag,CHGDIS0,CHGDIS1"},
            {"Setting", "UserName,Section,Key,Value"},
            {"FiscalYear", "Year,FyNo,AppDate,BegDate,EndDate"},
            {"District", "No,YrNo,Name,AcctTitle,AcctclassLen,AcNoFields,ObjectLoc,SubobjectLoc,AcFieldLen,AcFieldDelim,AcFieldType,AcFieldId"},
            {"FieldMaster", "FieldId,FieldMnemonic,FieldName,FieldSize"},
            {"Account", "DiNo,Year,Account,Description,Status"},
            {"Link", "Text,RecordType,Category_1,Category_2,Category_3,MasterFileID,SecurityFlag"},
            {"PayrollEnc", "DiNo,Year,Date,Desc,Amount,Type,AcctClass,Source,Liability,ActualDatePaid,PostingCtl,AuditDate,AuditTime,AuditID"},
            {"Preset", "UserName,System,Report,Key1,Key2,Tag,Value"},
            {"Counter", "Name,Value"}}

        Private Shared _instance As ServerStandIn
        Private ReadOnly _data As New DataSet("TELTANORServer")
        Private ReadOnly _file As String
        Private _batchHeader As String = ""
        Private ReadOnly _batchRows As New List(Of String)

        Friend Shared ReadOnly Property Instance As ServerStandIn
            Get
                If _instance Is Nothing Then _instance = New ServerStandIn()
                Return _instance
            End Get
        End Property

        Private Sub New()
            For Each t As KeyValuePair(Of String, String) In Tables
                Dim table As DataTable = _data.Tables.Add(t.Key)
                For Each c As String In t.Value.Split(","c)
                    table.Columns.Add(c, GetType(String))
                Next
            Next
            Dim folder As String = Environment.GetEnvironmentVariable("TELTANOR_DATA")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ValdeTro")
            Directory.CreateDirectory(folder)
            _file = Path.Combine(folder, "server.xml")
            If Not File.Exists(_file) Then
                File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ServerStandIn).Assembly.Location), "data", "seed.xml"), _file)
            End If
            _data.ReadXml(_file, XmlReadMode.IgnoreSchema)
        End Sub

        Private Sub Save()
            _data.WriteXml(_file)
        End Sub

        Private Function Rows(ByVal table As String, ByVal filter As Func(Of DataRow, Boolean)) As List(Of DataRow)
            Return _data.Tables(table).Rows.Cast(Of DataRow)().Where(filter).ToList()
        End Function

        Private Shared Function SameNumber(ByVal a As Object, ByVal b As String) As Boolean
            Return Val(a.ToString()) = Val(b)
        End Function

        ''' <summary>Years are held as two digits; "2027" and "27" are the same year.</summary>
        Private Shared Function SameYear(ByVal a As Object, ByVal b As String) As Boolean
            Return Val(a.ToString()) Mod 100 = Val(b) Mod 100
        End Function

        Friend Function Resource(ByVal key As String) As String
            Dim found As List(Of DataRow) = Rows("Resource", Function(r) r("Key").ToString() = key)
            Return If(found.Count = 0, "", found(0)("Value").ToString())
        End Function

        Friend Function Session(ByVal sid As String) As DataRow
            Return Rows("Session", Function(r) r("SID").ToString() = sid).FirstOrDefault()
        End Function

        Friend Function Settings(ByVal user As String) As Dictionary(Of String, String)
            Return Rows("Setting", Function(r) r("UserName").ToString() = user).ToDictionary(Function(r) r("Section").ToString() & "|" & r("Key").ToString(), Function(r) r("Value").ToString())
        End Function

        Friend Sub SaveSettings(ByVal user As String, ByVal updates As List(Of QSSXDSProxy.SettingsEntryNET))
            Dim table As DataTable = _data.Tables("Setting")
            For Each u As QSSXDSProxy.SettingsEntryNET In updates
                Dim section As String = u.Section, key As String = u.Key
                For Each r As DataRow In Rows("Setting", Function(x) x("UserName").ToString() = user AndAlso ((section = "" AndAlso key = "") OrElse (x("Section").ToString() = section AndAlso x("Key").ToString() = key)))
                    table.Rows.Remove(r)
                Next
                If section <> "" OrElse key <> "" Then table.Rows.Add(user, section, key, u.Value)
            Next
            Save()
        End Sub

        Friend Function Accounts(ByVal district As String, ByVal year As String) As List(Of DataRow)
            Return Rows("Account", Function(r) SameNumber(r("DiNo"), district) AndAlso SameYear(r("Year"), year))
        End Function

        Friend Function Preset(ByVal user As String, ByVal system As String, ByVal report As String, ByVal key1 As String, ByVal key2 As String) As Dictionary(Of String, String)
            Return Rows("Preset", Function(r) r("UserName").ToString() = user AndAlso r("System").ToString() = system AndAlso r("Report").ToString() = report AndAlso r("Key1").ToString() = key1 AndAlso r("Key2").ToString() = key2).ToDictionary(Function(r) r("Tag").ToString(), Function(r) r("Value").ToString())
        End Function

        Friend Sub SavePreset(ByVal user As String, ByVal system As String, ByVal report As String, ByVal key1 As String, ByVal key2 As String, ByVal tags As Dictionary(Of String, String))
            Dim table As DataTable = _data.Tables("Preset")
            For Each r As DataRow In Rows("Preset", Function(x) x("UserName").ToString() = user AndAlso x("System").ToString() = system AndAlso x("Report").ToString() = report AndAlso x("Key1").ToString() = key1 AndAlso x("Key2").ToString() = key2)
                table.Rows.Remove(r)
            Next
            For Each t As KeyValuePair(Of String, String) In tags
                table.Rows.Add(user, system, report, key1, key2, t.Key, t.Value)
            Next
            Save()
        End Sub

        ''' <summary>The records of a masterfile, as record objects.</summary>
        Friend Function Masterfile(ByVal name As String) As List(Of Object)
            Dim result As New List(Of Object)
            Select Case name
                Case "GLDSYS.DISTRICT"
                    For Each r As DataRow In _data.Tables("District").Rows
                        Dim d As New DISTRICT() With {.No = r("No").ToString(), .YrNo = r("YrNo").ToString(), .Name = r("Name").ToString(), .AcctTitle = r("AcctTitle").ToString(),
                            .AcctclassLen = CInt(r("AcctclassLen")), .AcNoFields = CInt(r("AcNoFields")), .ObjectLoc = CInt(r("ObjectLoc")), .SubobjectLoc = CInt(r("SubobjectLoc"))}
                        Dim lens() As String = r("AcFieldLen").ToString().Split("|"c), delims() As String = r("AcFieldDelim").ToString().Split("|"c)
                        Dim types() As String = r("AcFieldType").ToString().Split("|"c), ids() As String = r("AcFieldId").ToString().Split("|"c)
                        Dim start As Integer = 1
                        For i As Integer = 0 To lens.Length - 1
                            d.AcFieldLen(i) = CInt(lens(i)) : d.AcFieldDelim(i) = delims(i) : d.AcFieldType(i) = types(i) : d.AcFieldId(i) = ids(i)
                            d.AcFieldStart(i) = start : start += d.AcFieldLen(i)
                        Next
                        result.Add(d)
                    Next
                Case "GLDSYS.M_FIELD_MASTER"
                    For Each r As DataRow In _data.Tables("FieldMaster").Rows
                        result.Add(New M_FIELD_MASTER(Nothing) With {.FieldId = r("FieldId").ToString(), .FieldMnemonic = r("FieldMnemonic").ToString(), .FieldName = r("FieldName").ToString(), .FieldSize = CInt(r("FieldSize"))})
                    Next
            End Select
            Return result
        End Function

        ''' <summary>Handles one command of the user's session and returns the replies to deliver.</summary>
        Friend Function Handle(ByVal session As DataRow, ByVal cmd As ServerCommandInfo) As List(Of Reply)
            Dim replies As New List(Of Reply)
            Select Case cmd.Command
                Case "36"
                    Dim fy As DataRow = Rows("FiscalYear", Function(r) SameYear(r("Year"), cmd.Record)).FirstOrDefault()
                    If fy Is Nothing Then
                        replies.Add(New Reply("04", "No fiscal year " & cmd.Record))
                    Else
                        replies.Add(New Reply("00", fy("FyNo").ToString() & fy("AppDate").ToString() & fy("BegDate").ToString() & fy("EndDate").ToString()))
                    End If
                Case "05"
                    Dim sb As New Text.StringBuilder()
                    Dim links As DataRowCollection = _data.Tables("Link").Rows
                    For Each r As DataRow In links
                        sb.Append(Fixed(r("Text"), 60)).Append(Fixed(r("RecordType"), 1)).Append(Fixed(r("Category_1"), 10)).Append(Fixed(r("Category_2"), 10))
                        sb.Append(Fixed(r("Category_3"), 10)).Append(Fixed(r("MasterFileID"), 10)).Append(Fixed(r("SecurityFlag"), 1))
                    Next
                    replies.Add(New Reply("03", sb.ToString(), 102, links.Count))
                Case "10"
                    Select Case cmd.Status
                        Case "01"
                            _batchHeader = cmd.Record : _batchRows.Clear()
                        Case "02"
                            For i As Integer = 0 To cmd.NumberOfRecords - 1
                                _batchRows.Add(Mid(cmd.Record, i * 94 + 1, 94))
                            Next
                        Case "03"
                            replies.Add(ValidateBatch(_batchHeader, _batchRows))
                    End Select
                Case "11"
                    replies.AddRange(SubmitReport(session, cmd.Record))
                Case "12"
                    If cmd.CmdOption = "01" Then replies.Add(SearchPayrollEnc(cmd.Record)) Else replies.Add(AddPayrollEnc(session, cmd))
                Case Else
                    replies.Add(New Reply("04", "Command " & cmd.Command & " is not served here."))
            End Select
            Return replies
        End Function

        Private Shared Function Fixed(ByVal value As Object, ByVal width As Integer) As String
            Return CoreRoutines.GetFixedLengthString(value.ToString(), width, " "c, True)
        End Function

        Private Shared Function ParseDate(ByVal s As String, ByVal format As String) As Date?
            Dim d As Date
            If Date.TryParseExact(s.Trim(), format, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ''' <summary>Command 10: every row's account must be on file and open, its amount a number, and the batch date in the fiscal year.</summary>
        Private Function ValidateBatch(ByVal header As String, ByVal batch As List(Of String)) As Reply
            Dim district As String = Mid(header, 1, 3), year As String = Mid(header, 4, 4)
            Dim fy As DataRow = Rows("FiscalYear", Function(r) SameYear(r("Year"), year)).FirstOrDefault()
            Dim peDate As Date? = ParseDate(Mid(header, 8, 8), "yyyyMMdd")
            If fy Is Nothing OrElse Not peDate.HasValue OrElse peDate.Value < ParseDate(fy("BegDate").ToString(), "yyyyMMdd").Value OrElse peDate.Value > ParseDate(fy("EndDate").ToString(), "yyyyMMdd").Value Then
                Return New Reply("06", "Transaction date " & Mid(header, 8, 8) & " is outside fiscal year " & year & ".")
            End If
            Dim chart As List(Of DataRow) = Accounts(district, year)
            For i As Integer = 0 To batch.Count - 1
                Dim acct As String = Mid(batch(i), 1, 50).Trim(), amount As String = Mid(batch(i), 52, 13).Trim()
                Dim found As DataRow = chart.FirstOrDefault(Function(r) r("Account").ToString() = acct)
                If found Is Nothing Then Return New Reply("04", "Row " & (i + 1) & ": account " & acct & " is not in the chart of accounts.")
                If found("Status").ToString() <> "O" Then Return New Reply("05", "Row " & (i + 1) & ": account " & acct & " is closed.")
                Dim value As Decimal
                If Not Decimal.TryParse(amount, NumberStyles.Number, CultureInfo.InvariantCulture, value) Then Return New Reply("06", "Row " & (i + 1) & ": amount '" & amount & "' is not a number.")
            Next
            Return New Reply("03", batch.Count & " rows validated.")
        End Function

        ''' <summary>The payroll encumbrances of the district and year that meet every criterion given.</summary>
        Private Function SearchPayrollEnc(ByVal rec As String) As Reply
            Dim f As Func(Of Integer, Integer, String) = Function(start, len) Mid(rec, start, len).Trim()
            Dim district As String = f(1, 3), year As String = f(4, 4), acct As String = f(8, 50), type As String = f(58, 1), source As String = f(59, 1)
            Dim dateFrom As String = f(60, 8), dateTo As String = f(68, 8), desc As String = f(76, 30), liability As String = f(106, 1), posting As String = f(107, 6)
            Dim actualFrom As String = f(113, 8), actualTo As String = f(121, 8), auditFrom As String = f(129, 8), auditTo As String = f(137, 8), auditId As String = f(145, 8)
            Dim inRange As Func(Of String, String, String, Boolean) = Function(v, lo, hi) (lo = "" OrElse String.CompareOrdinal(v, lo) >= 0) AndAlso (hi = "" OrElse (v <> "" AndAlso String.CompareOrdinal(v, hi) <= 0))
            Dim found As List(Of DataRow) = Rows("PayrollEnc", Function(r) SameNumber(r("DiNo"), district) AndAlso SameYear(r("Year"), year) _
                AndAlso AccountMatches(r("AcctClass").ToString(), acct) AndAlso (type = "" OrElse r("Type").ToString() = type) AndAlso (source = "" OrElse r("Source").ToString() = source) _
                AndAlso inRange(r("Date").ToString(), dateFrom, dateTo) AndAlso (desc = "" OrElse r("Desc").ToString().IndexOf(desc, StringComparison.OrdinalIgnoreCase) >= 0) _
                AndAlso (liability <> "Y" OrElse r("Liability").ToString() = "Y") AndAlso (posting = "" OrElse r("PostingCtl").ToString().Trim() = posting) _
                AndAlso inRange(r("ActualDatePaid").ToString(), actualFrom, actualTo) AndAlso inRange(r("AuditDate").ToString(), auditFrom, auditTo) _
                AndAlso (auditId = "" OrElse String.Equals(r("AuditID").ToString().Trim(), auditId, StringComparison.OrdinalIgnoreCase)))
            Dim sb As New Text.StringBuilder()
            For Each r As DataRow In found
                sb.Append(Fixed(r("Date"), 8)).Append(Fixed(r("Desc"), 30)).Append(Fixed(r("Amount"), 13)).Append(Fixed(r("Type"), 1)).Append(Fixed(r("AcctClass"), 50))
                sb.Append(Fixed(r("Source"), 1)).Append(Fixed(r("Liability"), 1)).Append(Fixed(r("ActualDatePaid"), 8)).Append(Fixed(r("PostingCtl"), 6))
                sb.Append(Fixed(r("AuditDate"), 8)).Append(Fixed(r("AuditTime"), 6)).Append(Fixed(r("AuditID"), 8))
            Next
            Return New Reply("03", sb.ToString(), 140, found.Count)
        End Function

        ''' <summary>An account matches a pattern when every character of the pattern is "?" or the same.</summary>
        Private Shared Function AccountMatches(ByVal account As String, ByVal pattern As String) As Boolean
            For i As Integer = 0 To pattern.Length - 1
                If pattern(i) <> "?"c AndAlso (i >= account.Length OrElse account(i) <> pattern(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Stores each row of the batch as a manual payroll encumbrance of the header's district, year and date.</summary>
        Private Function AddPayrollEnc(ByVal session As DataRow, ByVal cmd As ServerCommandInfo) As Reply
            Dim rec As String = cmd.Record
            Dim table As DataTable = _data.Tables("PayrollEnc")
            For i As Integer = 0 To cmd.NumberOfRecords - 1
                Dim row As String = Mid(rec, 16 + i * 94, 94)
                Dim amount As Decimal = Decimal.Parse(Mid(row, 52, 13).Trim(), NumberStyles.Number, CultureInfo.InvariantCulture)
                table.Rows.Add(Mid(rec, 2, 2), Mid(rec, 6, 2), Mid(rec, 8, 8), Mid(row, 65, 30).Trim(), amount.ToString("0.00", CultureInfo.InvariantCulture), Mid(row, 51, 1),
                    Mid(row, 1, 50).Trim(), "M", "N", "", "", Now.ToString("yyyyMMdd"), Now.ToString("HHmmss"), session("UserName").ToString())
            Next
            Save()
            Return New Reply("03", cmd.NumberOfRecords.ToString())
        End Function

        ''' <summary>Command 11: numbers the job and returns its job-script lines (72 characters each), then the job number.</summary>
        Private Function SubmitReport(ByVal session As DataRow, ByVal rec As String) As List(Of Reply)
            Dim result As New List(Of Reply)
            Dim fromText As String = Mid(rec, 74, 10), toText As String = Mid(rec, 84, 10)
            Dim fromDate As Date? = ParseDate(fromText, "MM/dd/yyyy"), toDate As Date? = ParseDate(toText, "MM/dd/yyyy")
            Dim extract As String = Mid(rec, 72, 1), sort As String = Mid(rec, 73, 1)
            Dim reason As String = ""
            If rec.Length < 125 Then
                reason = "The request is incomplete."
            ElseIf Not fromDate.HasValue OrElse Not toDate.HasValue Then
                reason = "The report dates '" & fromText & "' and '" & toText & "' are not valid dates."
            ElseIf fromDate.Value > toDate.Value Then
                reason = "The From date is after the To date."
            ElseIf Not "12".Contains(extract) OrElse Not "12".Contains(sort) OrElse extract = "" OrElse sort = "" Then
                reason = "The extract and sort options must be 1 or 2."
            End If
            If reason <> "" Then
                result.Add(New Reply("04", reason))
                Return result
            End If
            Dim counter As DataRow = Rows("Counter", Function(r) r("Name").ToString() = "JOB").FirstOrDefault()
            If counter Is Nothing Then counter = _data.Tables("Counter").Rows.Add("JOB", "0")
            counter("Value") = (CInt(counter("Value")) + 1).ToString()
            Save()
            Dim jobNo As String = CInt(counter("Value")).ToString("00000000")
            Dim names() As String = {"", "1 - Date", "2 - Date Entered"}
            Dim lines As New List(Of String) From {
                "//PE0010  JOB " & jobNo & "  USER " & session("UserName").ToString(),
                "* PAYROLL ENCUMBERING DATA ENTRY REPORT (PE0010)",
                "DISTRICT " & Mid(rec, 1, 3) & "  YEAR " & Mid(rec, 4, 4) & "  SITE " & Mid(rec, 8, 4),
                "REPORT NAME: " & Mid(rec, 42, 30).Trim(),
                "DATES: " & fromText & " - " & toText,
                "EXTRACT BY: " & names(CInt(extract)) & "   SORT BY: " & names(CInt(sort))}
            Dim district As DISTRICT = Masterfile("GLDSYS.DISTRICT").Cast(Of DISTRICT)().FirstOrDefault(Function(d) SameNumber(d.No, Mid(rec, 1, 3)))
            Dim fields As List(Of Object) = Masterfile("GLDSYS.M_FIELD_MASTER")
            Dim sorts As New SortedDictionary(Of String, String)
            For slot As Integer = 0 To 15
                Dim box As String = Mid(rec, 94 + slot * 2, 2)
                If box.Trim() = "" OrElse box = "00" OrElse district Is Nothing Then Continue For
                Dim field As M_FIELD_MASTER = fields.Cast(Of M_FIELD_MASTER)().FirstOrDefault(Function(m) m.FieldId.Trim() = district.AcFieldId(slot).Trim())
                sorts(box) = "SORT " & box & ": " & If(field Is Nothing, "POSITION " & (slot + 1), field.FieldMnemonic & " - " & field.FieldName)
            Next
            lines.AddRange(sorts.Values)
            For i As Integer = 0 To 9
                Dim acct As String = Mid(rec, 126 + i * 40, 40).Trim()
                If acct <> "" Then lines.Add("ACCOUNT " & (i + 1).ToString("00") & ": " & acct)
            Next
            lines.Add("EXEC PE0100ST")
            result.Add(New Reply("02", String.Concat(lines.Select(Function(l) Fixed(l, 72)))))
            result.Add(New Reply("03", jobNo))
            Return result
        End Function
    End Class

End Namespace
