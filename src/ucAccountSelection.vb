' Sets up ten account entry controls from the district's account field layout, and lets a lookup
' button fill the matching control with an account picked in the shared GL lookup. Each button
' handler stores its slot number in LookupNumber and then calls LaunchAccountLookup.
' LaunchAccountLookup configures and shows GLLookupWrapper and starts BackgroundWorker1. The
' worker polls AccountReturned until it holds text, then posts back to the UI thread, where
' UpdateClipText writes the result into the control that LookupNumber names. LookupNumber is read
' only when the result arrives, so the result goes to the slot of the last button pressed.
Imports TELTANORSystem.TELTANORNetBase

Public Class ucAccountSelection

    ' Delegates
    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)

    ' Module variables
    Dim LookupNumber As String

    ' Procedures
    Friend Sub ClearFields()
        ' Rebuilds all ten controls through SetupAcct, and only the first one receives the title
        ' and label. Any exception is swallowed, so a failure on one control leaves the controls
        ' after it unconfigured.
        Try
            SetupAcct(qacct01, True)
            SetupAcct(qacct02, False)
            SetupAcct(qacct03, False)
            SetupAcct(qacct04, False)
            SetupAcct(qacct05, False)
            SetupAcct(qacct06, False)
            SetupAcct(qacct07, False)
            SetupAcct(qacct08, False)
            SetupAcct(qacct09, False)
            SetupAcct(qacct10, False)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same sequence as ClearFields.
    ''' </summary>
    Friend Sub SetupAccounts()

        Try
            SetupAcct(qacct01, True)
            SetupAcct(qacct02, False)
            SetupAcct(qacct03, False)
            SetupAcct(qacct04, False)
            SetupAcct(qacct05, False)
            SetupAcct(qacct06, False)
            SetupAcct(qacct07, False)
            SetupAcct(qacct08, False)
            SetupAcct(qacct09, False)
            SetupAcct(qacct10, False)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Configures one control from objDistrict, clearing its account info before it applies the
    ''' layout.
    ''' </summary>
    Private Sub SetupAcct(ByVal theCombo As TELTANORSystem.GUI.Controls.TELTANORAccountClass, ByVal booTopCombo As Boolean)
        Dim intCount As Integer
        Dim strTempFullTemplate As String

        With theCombo
            .AllowQuestionMark = True
            .AllowLookUp = False
            .AllowDropList = False
            .ClearAcctInfo()
            If booTopCombo Then
                .AcctTitle = objDistrict.AcctTitle
                .AssociateLabelText = objDistrict.AcctTitle
            End If
            .FldCount = objDistrict.AcNoFields
            ' The bounds are inclusive, so AcNoFields = 3 fills indexes 0 through 3 while FldCount
            ' is set to 3.
            For intCount = 0 To objDistrict.AcNoFields
                '
                '   Build each Field here
                '
                .FldLen(intCount) = CShort(objDistrict.AcFieldLen(intCount))
                .FldDelimiter(intCount) = objDistrict.AcFieldDelim(intCount)
                .FldDefaultFillChar(intCount) = CChar("?")
                ' Only type "A", in either case because of UCase, makes a field non-numeric. Any
                ' other code, including an empty one, makes it numeric.
                If UCase(objDistrict.AcFieldType(intCount)) = "A" Then
                    .FldNumeric(intCount) = False
                Else
                    .FldNumeric(intCount) = True
                End If
            Next
            '
            '   If Acct Class Updating is available - Set Template Here
            '
            strTempFullTemplate = ""
            ' The preset is AcctclassLen question marks, so a length of 6 gives "??????". Setup
            ' must come last because it applies everything set above.
            strTempFullTemplate = strTempFullTemplate.PadRight(objDistrict.AcctclassLen, "?"c)
            .FldPresetAllFields = strTempFullTemplate
            .Setup()
        End With
    End Sub
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Blocks any character outside codes 48 to 57 ('0' to '9'). The next test then re-allows
        ' backspace (code 8), which this test had blocked.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then ' Back Key Checker to allow backspace use
            e.Handled = False
        End If
    End Sub
    Private Sub btnLookup01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup01.Click
        LookupNumber = "01"
        LaunchAccountLookup()

    End Sub
    Private Sub btnLookup02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup02.Click
        LookupNumber = "02"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup03.Click
        LookupNumber = "03"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup04.Click
        LookupNumber = "04"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup05.Click
        LookupNumber = "05"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup06.Click
        LookupNumber = "06"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup07.Click
        LookupNumber = "07"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup08.Click
        LookupNumber = "08"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup09.Click
        LookupNumber = "09"
        LaunchAccountLookup()
    End Sub
    Private Sub btnLookup10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup10.Click
        LookupNumber = "10"
        LaunchAccountLookup()
    End Sub
    ''' <summary>
    ''' DoEvents lets the wait cursor and status text appear before the lookup starts.
    ''' </summary>
    Private Sub LaunchAccountLookup()
        Cursor.Current = Cursors.WaitCursor
        _mainForm.DisplayStatus("Loading account lookup")
        Application.DoEvents()
        GLLookupWrapper.DontReturnAcct = False
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        GLLookupWrapper.UserDI = TELTANORClass.UserDiNo
        GLLookupWrapper.UserYR = TELTANORClass.UserYear
        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        ' Joins the strings directly, so UserDiNo "12" and UserYear "24" give
        ' "AccountEntryList1224".
        GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear
        ' A nonzero result is taken to mean the lookup is already open. Only a message is shown
        ' and no worker starts.
        If GLLookupWrapper.InitLookup() <> 0 Then
            ' This means it failed to set up and is already in use, entered twice in ValdeTro
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
        Else
            Try
                _mainForm.DisplayStatus("")
                GLLookupWrapper.ShowLookUp(Nothing)
                ' Keeps a single poller running. If one is already busy, no new worker starts, and
                ' the running one delivers its result to whatever slot LookupNumber names when
                ' that result arrives.
                If Not BackgroundWorker1.IsBusy Then
                    BackgroundWorker1.RunWorkerAsync()
                End If
            Catch ex As Exception
            End Try
        End If

        ' Runs on both branches, so the status text and cursor are always reset.
        _mainForm.DisplayStatus("")
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Backgroundworker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim strClipText As String
            strClipText = ""
            ' Has no timeout, so the loop exits only when AccountReturned holds non-blank text. If
            ' it returns Nothing, Trim throws, the catch ends the worker silently, and no update
            ' happens.
            While strClipText.Trim.Length <= 0
                strClipText = GLLookupWrapper.AccountReturned
                Threading.Thread.Sleep(100)
            End While
            UpdateAccountClass(strClipText)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub UpdateAccountClass(ByVal clipText As String)
        ' call delegate to update cliptext from background worker
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()
    End Sub
    Private Sub UpdateClipText(ByVal clipText As String)
        ' Reads AccountReturned again instead of using clipText, so each control gets whatever the
        ' wrapper holds when the UI thread runs this method.
        Select Case LookupNumber
            Case "01"
                qacct01.ClipText = GLLookupWrapper.AccountReturned
            Case "02"
                qacct02.ClipText = GLLookupWrapper.AccountReturned
            Case "03"
                qacct03.ClipText = GLLookupWrapper.AccountReturned
            Case "04"
                qacct04.ClipText = GLLookupWrapper.AccountReturned
            Case "05"
                qacct05.ClipText = GLLookupWrapper.AccountReturned
            Case "06"
                qacct06.ClipText = GLLookupWrapper.AccountReturned
            Case "07"
                qacct07.ClipText = GLLookupWrapper.AccountReturned
            Case "08"
                qacct08.ClipText = GLLookupWrapper.AccountReturned
            Case "09"
                qacct09.ClipText = GLLookupWrapper.AccountReturned
            Case "10"
                qacct10.ClipText = GLLookupWrapper.AccountReturned
        End Select
    End Sub

    Private Sub ucAccountSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
