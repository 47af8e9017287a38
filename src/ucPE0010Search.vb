' Search panel control that holds the search criteria fields, numbers the result grid's rows and
' sets up an account entry box from the district's account layout. Account lookup runs in stages:
' LaunchAccountLookup fills in and opens the lookup wrapper, then starts BackgroundWorker1. The
' worker polls the wrapper for a returned account and hands it back to the UI thread through
' BeginInvoke, which sets the account box's ClipText. HasEntry reports whether any date or audit
' ID criterion has been typed.
Option Strict Off
Option Explicit On

Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Public Class ucPE0010Search

    Private internalAcctControl As New TELTANORAccountClass
    Private _AcctCol As New TELTANORAccountClassColumn

    ''' <summary>
    ''' Returns CheckForEntry's result unchanged.
    ''' </summary>
    Public ReadOnly Property HasEntry() As Boolean
        Get
            Dim FoundEntry As Boolean

            If CheckForEntry() = True Then
                FoundEntry = True
            Else
                FoundEntry = False
            End If
            Return FoundEntry
        End Get
    End Property

    Friend Sub ClearFields()
        ClearDates()
        qtbAuditID.Clear()
        qtbDesc.Clear()
        qcbLiability.CheckState = CheckState.Unchecked
        qtbPostingCtl.Clear()
    End Sub

    Friend Sub ClearDates()
        qdatAuditFrom.ClearDate()
        qdatAuditTo.ClearDate()
        qdatFrom.ClearDate()
        qdatTo.ClearDate()
        qdatActualFrom.ClearDate()
        qdatActualTo.ClearDate()
    End Sub

    ''' <summary>
    ''' Returns True as soon as one of the six date boxes or the audit ID box holds non-blank text
    ''' after trimming. Description, liability, posting control and the account box are not checked,
    ''' so criteria made only of those give False.
    ''' </summary>
    Private Function CheckForEntry() As Boolean
        Dim isstr As Boolean = False

        If Trim(qdatFrom.Text) <> "" Then
            isstr = True
        ElseIf Trim(qdatTo.Text) <> "" Then
            isstr = True
        ElseIf Trim(qdatActualFrom.Text) <> "" Then
            isstr = True
        ElseIf Trim(qdatActualTo.Text) <> "" Then
            isstr = True
        ElseIf Trim(qdatAuditFrom.Text) <> "" Then
            isstr = True
        ElseIf Trim(qdatAuditTo.Text) <> "" Then
            isstr = True
        ElseIf Trim(qtbAuditID.Text) <> "" Then
            isstr = True
        Else
            Return isstr
        End If

        Return isstr
    End Function

    Private Sub GetVolDed()
        _mainForm.cmdInspect()
    End Sub

    ''' <summary>
    ''' Clearing KeyChar to Chr(0) drops the keystroke. Backspace (8), tab (9) and the digits "0" to
    ''' "9" pass through, and any other character is discarded.
    ''' </summary>
    Private Sub CheckNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        'If the key pressed was a backspace, tab, numeric then it goes in text box        

        If CStr(e.KeyChar) <> Chr(8) AndAlso CStr(e.KeyChar) <> Chr(9) Then
            If CStr(e.KeyChar) < "0" Or CStr(e.KeyChar) > "9" Then
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    Private Sub qgrdResults_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles qgrdResults.RowPostPaint

        ' The row number is zero-padded to the number of digits in the total row count; with 120
        ' rows, RowIndex 4 is drawn as "005".
        Dim strRowNumber As String = (e.RowIndex + 1).ToString()

        While strRowNumber.Length < qgrdResults.RowCount.ToString().Length
            strRowNumber = "0" + strRowNumber
        End While

        Dim size = e.Graphics.MeasureString(strRowNumber, Me.Font)

        ' The header only ever grows, to the text width plus 20 pixels, which leaves room for the
        ' 15-pixel left offset used when drawing.
        If qgrdResults.RowHeadersWidth < CType(size.Width + 20, Integer) Then
            qgrdResults.RowHeadersWidth = CType(size.Width + 20, Integer)
        End If

        Dim b As Brush = SystemBrushes.ControlText

        ' The Y offset centres the text vertically within the row.
        e.Graphics.DrawString(strRowNumber, Me.Font, b, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - size.Height) / 2))

    End Sub

    Private Sub ucPE0010Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        qacctAccount.AllowQuestionMark = True
        qacctAccount.AllowDropList = False
        qacctAccount.ClearAcctInfo()
        qacctAccount.AcctTitle = objDistrict.AcctTitle
        qacctAccount.AssociateLabelText = objDistrict.AcctTitle
        qacctAccount.FldCount = objDistrict.AcNoFields

        'setup gl acct lengths and delimiters
        Dim i As Integer
        ' The loop runs from 0 to AcNoFields inclusive, so AcNoFields + 1 entries are written into
        ' each field array. Fields whose type is "A" in either case are alpha, and all other types
        ' are numeric.
        For i = 0 To objDistrict.AcNoFields
            qacctAccount.FldLen(i) = objDistrict.AcFieldLen(i)
            qacctAccount.FldDelimiter(i) = CType(objDistrict.AcFieldDelim(i), Char)
            qacctAccount.FldDefaultFillChar(i) = CType("?", Char)
            If UCase(objDistrict.AcFieldType(i)) = "A" Then 'Alpha
                qacctAccount.FldNumeric(i) = False
            Else
                qacctAccount.FldNumeric(i) = True
            End If

        Next i

        Dim AcctClass As String = ""
        ' Builds a string of "?" AcctclassLen characters long; a length of 5 gives "?????",
        ' matching the fill character that AllowQuestionMark permits.
        AcctClass = AcctClass.PadRight(objDistrict.AcctclassLen, "?")
        qacctAccount.FldPresetAllFields = AcctClass


        ' Setup comes after every field property has been assigned, so it sees the full layout.
        qacctAccount.Setup()

        ClearDates()

    End Sub

    Private Sub qbtnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbtnLookup.Click
        LaunchAccountLookup()
    End Sub

    ''' <summary>
    ''' DoEvents lets the wait cursor and status text paint before InitLookup runs.
    ''' </summary>
    Private Sub LaunchAccountLookup()
        'Show an hourglass and display status before lookup is launched
        Cursor.Current = Cursors.WaitCursor
        _mainForm.DisplayStatus("Loading account lookup")
        Application.DoEvents()

        GLLookupWrapper.DontReturnAcct = False
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        GLLookupWrapper.UserDI = TELTANORClass.UserDiNo
        GLLookupWrapper.UserYR = TELTANORClass.UserYear
        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        ' The data name combines the user's district number and year.
        GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear

        ' A nonzero result is treated as the lookup already being open, and control jumps to Out,
        ' which resets the status and cursor.
        If GLLookupWrapper.InitLookup() <> 0 Then
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            GoTo Out
        End If


        Try
            _mainForm.DisplayStatus("")
            GLLookupWrapper.ShowLookUp()
            ' The worker is started only when idle, so at most one polling loop runs. Exceptions
            ' raised here are caught and ignored.
            If Not BackgroundWorker1.IsBusy = True Then
                BackgroundWorker1.RunWorkerAsync()
            Else
                GoTo Out
            End If


        Catch ex As System.Exception

        End Try
Out:

        _mainForm.DisplayStatus("")
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Backgroundworker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim strAcct As String
            strAcct = ""

            ' Polls AccountReturned every 100 ms until it yields text that is non-blank after
            ' trimming.
            While strAcct.Trim.Length <= 0
                strAcct = GLLookupWrapper.AccountReturned

                System.Threading.Thread.Sleep(100)
            End While

            ' This runs on the worker thread, so the value is passed through UpdateAccountClass
            ' rather than set directly.
            UpdateAccountClass(strAcct)

        Catch ex As System.Exception
        End Try
    End Sub

    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)

    Private Sub UpdateAccountClass(ByVal clipText As String)
        ' BeginInvoke queues UpdateClipText on the control's owning thread without waiting for it,
        ' because the worker thread must not touch controls directly.
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), New Object() {clipText})
        Application.DoEvents()
    End Sub

    Private Sub UpdateClipText(ByVal clipText As String)
        qacctAccount.ClipText = clipText
    End Sub

    ''' <summary>
    ''' Applies the same account layout as the Load handler to any account control and district
    ''' passed in, and also turns AllowLookUp off.
    ''' </summary>
    Private Shared Sub SetupAcct(ByVal theCombo As TELTANORAccountClass, ByVal holdDist As GLDSYS.DISTRICT)
        theCombo.AllowQuestionMark = True
        theCombo.AllowLookUp = False
        theCombo.AllowDropList = False
        theCombo.ClearAcctInfo()
        theCombo.FldCount = holdDist.AcNoFields

        'setup gl acct lengths and delimiters
        Dim i As Integer
        For i = 0 To holdDist.AcNoFields
            theCombo.FldLen(i) = holdDist.AcFieldLen(i)
            theCombo.FldDelimiter(i) = CType(holdDist.AcFieldDelim(i), Char)
            theCombo.FldDefaultFillChar(i) = CType("?", Char)
            If UCase(holdDist.AcFieldType(i)) = "A" Then 'Alpha
                theCombo.FldNumeric(i) = False
            Else
                theCombo.FldNumeric(i) = True
            End If
        Next i

        Dim AcctClass As String = ""
        AcctClass = AcctClass.PadRight(holdDist.AcctclassLen, "?")
        theCombo.FldPresetAllFields = AcctClass

        theCombo.Setup()
    End Sub


End Class
