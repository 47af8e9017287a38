' Builds a list of up to 160 transactions (account, Enc or Liq type, amount, description) for one
' transaction date, validates them through AddValidation and saves them through ProcessPE0010.
' ShowForm shows the form, then LoadMe applies saved bounds and sets up the account masks, grid
' and toolbar. AddEntryToGrid moves the entry fields into the grid, and LoadTransDataSet turns the
' grid into one fixed-width table for both back ends. Saving is event-driven: DoSave validates
' when needed, HandleValidation continues to SaveData, and FinishedAdd resets state and may close.
' FormHolding locks controls while a request runs.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Imports System.Globalization
Imports TELTANORSystem

Friend Class frmPE0010Data

    ''' <summary>
    ''' Grid column indexes; SetupGrid adds Account, Type, Amount and Description in this order, so
    ''' these constants and the named columns address the same cells.
    ''' </summary>
    Private Const ACCT_COL As Integer = 0
    Private Const TYPE_COL As Integer = 1
    Private Const AMOUNT_COL As Integer = 2
    Private Const DESC_COL As Integer = 3

    Private _CurrentPE0010 As Databases.GLDSYS.PAYROLL_ENC
    Private _XferRecord As New Databases.GLDSYS.PAYROLL_ENC(Nothing)
    ''' <summary>
    ''' Set only at the end of ShowForm, after LoadMe has finished configuring the form.
    ''' </summary>
    Private _CompletedLoad As Boolean = False
    ''' <summary>
    ''' Set by the Save-and-Close actions and by the Yes answer in DoClose. FinishedAdd reads it to
    ''' close after a successful add, and every failed validation clears it so a later plain save
    ''' does not close the form.
    ''' </summary>
    Private _SaveClose As Boolean = False
    ''' <summary>
    ''' The date-change handler sets _DirtyFields and the grid's Dirty event sets _DirtyGrid.
    ''' IsAnythingDirty reads both, and ClearForm and FinishedAdd reset both.
    ''' </summary>
    Private _DirtyFields As Boolean = False
    Private _DirtyGrid As Boolean = False
    Private _AcctFormatDone As Boolean = False
    ''' <summary>
    ''' Rebuilt by LoadTransDataSet before each validation and each save; the same instance is
    ''' handed to both AddValidation and ProcessPE0010.
    ''' </summary>
    Private _TransDataSet As DataSet = New DataSet()

    'Account Classes
    Private internalAcctControl As GUI.Controls.TELTANORAccountClass = New GUI.Controls.TELTANORAccountClass()
    ''' <summary>
    ''' Added to the grid first in SetupGrid, which is what places it at ACCT_COL.
    ''' </summary>
    Private _AcctCol As GUI.Controls.TELTANORAccountClassColumn = New GUI.Controls.TELTANORAccountClassColumn()

    ''' <summary>
    ''' The completion handlers for these two objects are attached with AddHandler just before each
    ''' request and detached inside the handler, so each request produces one callback.
    ''' </summary>
    Friend WithEvents _AddValidation As AddValidation = New AddValidation()
    Friend WithEvents _ProcessPE0010 As ProcessPE0010 = New ProcessPE0010()

    ''' <summary>
    ''' True only after HandleValidation receives a successful result; the grid's Dirty event resets
    ''' it, so any grid change forces a fresh validation before saving.
    ''' </summary>
    Private _PassedValidation As Boolean = False
    ''' <summary>
    ''' Marks a validation that was started by a save, so HandleValidation goes on to SaveData
    ''' instead of stopping after the status message.
    ''' </summary>
    Private _IsDoingAdd As Boolean = False

    ''' <summary>
    ''' The timers stop first so no tick updates the status strip during closing; the size and
    ''' location are persisted on every close.
    ''' </summary>
    Private Sub frmPE0010Data_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Stop the Timers
        tmrStatus.Enabled = False
        tmrRotate.Enabled = False

        'Save Settings
        SaveSettings()
    End Sub

    Private Sub frmPE0010Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Runs from ShowForm after the form is visible. SetupAccountMasks and SetupGrid both read
    ''' EntryPoint._AcctDist, and the grid's account column must exist before its header is restyled
    ''' at the end.
    ''' </summary>
    Private Sub LoadMe()
        'Apply Settings
        ApplySettings()

        UpdateDateTimeInfo()
        tmrStatus.Enabled = True
        tmrRotate.Enabled = True

        'Activate
        qdatTransDate.ClearDate()
        SetupMenuIcons()
        SetupAccountMasks()
        SetupGrid()
        SetupToolbar()
        ' Overwrites the header text SetupGrid chose, so the district title from
        ' EntryPoint.objDistrict is what the user finally sees.
        qgrdTransactions.Columns(ACCT_COL).HeaderText = EntryPoint.objDistrict.AcctTitle.Trim
        qgrdTransactions.Columns(ACCT_COL).HeaderCell.Style.Font = New System.Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular)
        qgrdTransactions.Columns(ACCT_COL).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    ''' <summary>
    ''' The form has only an Add mode; this runs when the form is shown and every time FormHolding
    ''' releases the hold, restoring the Clear items.
    ''' </summary>
    Private Sub SetFormMode()
        tslMode.Text = "Add"
        ToolStripSeparatorClearBar.Visible = True
        ToolStripSeparatorClearMenu.Visible = True
        tsmClear.Visible = True
        tsmClear.Enabled = True
        tsbClear.Visible = True
        tsbClear.Enabled = True
    End Sub

    Private Sub frmPE0010Data_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Activate()
        SetFormMode()
    End Sub

    ''' <summary>
    ''' Does nothing without a current row. Totals are recomputed after removal, and dropping below
    ''' 160 rows re-enables the entry group that AddEntryToGrid disables at the limit.
    ''' </summary>
    Private Sub qbtnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbtnRemove.Click
        If qgrdTransactions.CurrentRow Is Nothing Then Exit Sub
        qgrdTransactions.RemoveRow(qgrdTransactions.CurrentRow.Index)
        CalcTotals()
        If qgrdTransactions.RowCount < 160 Then
            grpNewTrans.Enabled = True
        End If
    End Sub

    Private Sub qbtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbtnAdd.Click
        'Add the entry to the grid
        AddEntryToGrid()
    End Sub

    Private Sub tsbClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClear.Click
        ClearForm()
    End Sub

    Private Sub tsmClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClear.Click
        ClearForm()
    End Sub

    Private Sub tmrStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStatus.Tick
        UpdateDateTimeInfo()
    End Sub

    Private Sub tmrRotate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRotate.Tick
        tslPE0010.Invalidate()
    End Sub

    Private Sub qtxtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtxtAmount.KeyPress
        ' Only minus, digits and the period pass; any other key except backspace (code 8) becomes
        ' the null character, so no text is inserted. UCase leaves the allowed characters
        ' unchanged.
        If InStr(1, "-0123456789.", e.KeyChar) <= 0 Then
            If Asc(e.KeyChar) <> 8 Then
                e.KeyChar = Chr(0)
            End If
        Else
            e.KeyChar = UCase(e.KeyChar)
        End If
    End Sub

    Private Sub qtxtAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtAmount.Leave
        Try
            ' Reformats to two decimals, for example "1234.5" becomes "1,234.50" under a culture
            ' with comma grouping. Text that cannot be converted, including empty text, throws,
            ' and the catch leaves it as typed.
            qtxtAmount.Text = FormatNumber(qtxtAmount.Text, 2)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        DoClose(sender)
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        DoClose(sender)
    End Sub

    Private Sub tsbSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveClose.Click
        ' The flag has to be set before DoSave so FinishedAdd knows to close once the add
        ' completes.
        _SaveClose = True
        DoSave()
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        DoSave()
    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintForm.Click
        PrintForm()
    End Sub

    Private Sub tsmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click
        PrintForm()
    End Sub

    Private Sub tsbValidate_Click(sender As Object, e As EventArgs) Handles tsbValidate.Click
        ValidateEntries()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ValidateEntries()
    End Sub

    Private Sub tsmSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSave.Click
        DoSave()
    End Sub

    Private Sub tsbPrintForm_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintForm.MouseEnter, tsbSaveClose.MouseEnter, _
        tsbSave.MouseEnter, tsbClose.MouseEnter, tsmFile.MouseEnter
        ' Any of these toolbar or menu items brings the form forward when the pointer enters it.
        Me.Activate()
    End Sub

    Private Sub tsmSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click
        _SaveClose = True
        DoSave()
    End Sub

    Private Sub qbtnLookup_Click(sender As Object, e As EventArgs) Handles qbtnLookup.Click
        LaunchAccountLookup()
    End Sub

#Region "Private Methods"
    ''' <summary>
    ''' Empties the header fields, the entry fields, the grid and both totals, and re-enables the
    ''' entry group in case the 160-row limit had disabled it.
    ''' </summary>
    Private Sub ClearForm()
        qdatTransDate.ClearDate()
        qtxtDeftDesc.Clear()
        qacctAccount.Clear()
        qcboType.Text = ""
        qtxtAmount.Clear()
        qtxtDesc.Clear()

        qgrdTransactions.ClearGrid()

        qtxtAmountEnc.Clear()
        qtxtAmountLiq.Clear()

        grpNewTrans.Enabled = True

        'Reset the dirty flag
        _DirtyFields = False
        _DirtyGrid = False


    End Sub

    ''' <summary>
    ''' The form stays locked from here until a completion handler releases it. The table is rebuilt
    ''' from the grid so the saved rows match the grid at this moment, and the header uses the same
    ''' fields as ValidateEntries, with the date as eight digits in year, month, day order.
    ''' </summary>
    Private Sub SaveData()
        FormHolding(True)
        Dim PEHeader As ProcessPE0010.PE_Header_Structure
        LoadTransDataSet()
        PEHeader = New ProcessPE0010.PE_Header_Structure()
        PEHeader.DistrictNo = ZeroPad(TELTANORNetBase.TELTANORClass.UserDiNo, 3)
        PEHeader.YearNum = getFullYear(TELTANORNetBase.TELTANORClass.UserYear)
        PEHeader.PEDate = Format(qdatTransDate.DateOnScreen.Date, "yyyyMMdd")
        _ProcessPE0010.Header = PEHeader
        _ProcessPE0010.Transactions = _TransDataSet

        ' Attached before DoAdd so the completion notification reaches FinishedAdd even if
        ' ProcessPE0010 raises it during the call.
        AddHandler _ProcessPE0010.NotifyRecordAdded, AddressOf FinishedAdd

        _ProcessPE0010.DoAdd()

    End Sub

    ''' <summary>
    ''' Releases the main form's hold before closing this form.
    ''' </summary>
    Private Sub CloseForm(ByVal caller As Object)
        'Report this form closing

        EntryPoint._mainForm.FormHolding(False)
        Me.Close()

    End Sub

    ''' <summary>
    ''' The checks are an ElseIf chain, so only the first failure is reported: date present, date
    ''' within the current fiscal year (bounds inclusive), then at least one grid row. A failure
    ''' sets the status text, releases any hold, moves focus to the field, and repeats the status
    ''' text in a message box.
    ''' </summary>
    Private Function ValidateFields() As Boolean

        'Check the Master Fields

        Dim GoodToGo As Boolean
        GoodToGo = True

        'Check Transaction Date
        If isZeroDate(qdatTransDate.DateOnScreen) Then
            tslPE0010.Text = "You must provide a Transaction Date"
            GoodToGo = False

            FormHolding(False)
            ' The focus call is wrapped so a focus failure cannot stop the validation result from
            ' being reported.
            Try
                qdatTransDate.Focus()
            Catch ex As Exception

            End Try
        ElseIf qdatTransDate.Value.Date < APPDateCurFY.fy_date_beg Or qdatTransDate.Value.Date > APPDateCurFY.fy_date_end Then
            tslPE0010.Text = "Transaction Date must be within Fiscal Year."
            GoodToGo = False
            FormHolding(False)
            Try
                qdatTransDate.Focus()
            Catch ex As Exception

            End Try
        ElseIf qgrdTransactions.RowCount < 1 Then
            tslPE0010.Text = "There are no Entered Transactions"
            GoodToGo = False
            FormHolding(False)
            Try
                qgrdTransactions.Focus()
            Catch ex As Exception

            End Try

        End If

        If Not GoodToGo Then
            MsgBox("Validation failed on one or more required fields." & vbCrLf & tslPE0010.Text, MsgBoxStyle.Exclamation, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName())
        End If

        ValidateFields = GoodToGo

    End Function

    Private Sub PrintForm()

        'Print the Form
        TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    ''' <summary>
    ''' Sets tooltips and icons for the menu items; the toolbar buttons get the same icons in
    ''' SetupToolbar.
    ''' </summary>
    Private Sub SetupMenuIcons()
        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsmClear.ToolTipText = "Clear Fields [F4]"
        tsmClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
    End Sub

    ''' <summary>
    ''' The key names in the tooltips are display text only; no key handling appears here.
    ''' </summary>
    Private Sub SetupToolbar()
        'Tool Bar - Set Icons
        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbClear.ToolTipText = "Clear Fields [F4]"
        tsbClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        tsbValidate.ToolTipText = "Validate Entries [F7]"
        tsbValidate.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCHECK24").ToBitmap()
    End Sub

#End Region


#Region "External Access"

    ''' <summary>
    ''' Show comes first, and DoEvents lets the form paint and process pending messages before
    ''' LoadMe runs. _CompletedLoad is set only after LoadMe returns.
    ''' </summary>
    Public Sub ShowForm(ByVal caller As Object)

        'Load the Form
        MyBase.Show()

        'Allow the Form to Initialize
        Application.DoEvents()
        Me.LoadMe()

        _CompletedLoad = True

    End Sub
#End Region

#Region "Delegates"
    ''' <summary>
    ''' Used by UpdateAccountClass to pass the looked-up account from the background worker to the
    ''' UI thread.
    ''' </summary>
    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)
#End Region
    Private Sub HandleValidation()

        ' The handler detaches itself first, so repeated ValidateEntries calls never stack several
        ' handlers on ValidationDone.
        RemoveHandler _AddValidation.ValidationDone, AddressOf HandleValidation

        If _AddValidation.Result Then
            tslPE0010.Text = "Validation was successful."
            _PassedValidation = True
            ' Only a validation started by DoSave continues into the save; one started by the
            ' Validate button stops at the status message.
            If _IsDoingAdd Then
                SaveData()
            End If

        Else
            tslPE0010.Text = "Validation failed: " & _AddValidation.Response

            ' A failed validation cancels any pending save or save-and-close, so the user must
            ' start again after correcting the data.
            _PassedValidation = False
            _SaveClose = False
            _IsDoingAdd = False
        End If
        FormHolding(False) 'turn screen off
    End Sub

    ''' <summary>
    ''' Clears the dirty flags so a following close does not prompt, and unhooks itself for the same
    ''' reason HandleValidation does. When _SaveClose was set, the form closes only after the
    ''' success message is dismissed.
    ''' </summary>
    Private Sub FinishedAdd()
        'Reset Dirty Flag
        _DirtyFields = False
        _DirtyGrid = False
        _IsDoingAdd = False

        RemoveHandler _ProcessPE0010.NotifyRecordAdded, AddressOf FinishedAdd
        FormHolding(False)
        tsmClear.Enabled = True
        tsbClear.Enabled = True
        grpNewTrans.Enabled = True
        tslPE0010.Text = "Record was successfully added."
        MsgBox("Add was successful.", MsgBoxStyle.OkOnly, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName())

        If _SaveClose Then
            _SaveClose = False
            CloseForm(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Runs once at load and on every tmrStatus tick, refreshing the date, the time, and the year,
    ''' district and site text.
    ''' </summary>
    Private Sub UpdateDateTimeInfo()

        'Setup Regional Settings Info
        Dim dateTimeInfo As DateTimeFormatInfo
        dateTimeInfo = New CultureInfo("en-US", False).DateTimeFormat

        'Date and Time
        tslDate.Text = Now.ToShortDateString
        tslTime.Text = Date.Now.ToLongTimeString.ToString(dateTimeInfo)

        'Status Strip

        tslInfo.Text = "Yr: " & (getFullYear(TELTANORNetBase.TELTANORClass.UserYear) & " Dist: " & TELTANORNetBase.TELTANORClass.UserDiNo & " Site: " & ProcessSiteNumber(TELTANORNetBase.TELTANORClass.UserSite))



    End Sub

    ''' <summary>
    ''' Only direct children of the form are toggled. Holding disables every enabled child, and
    ''' releasing enables every disabled child, whatever had disabled it. Both timers follow the
    ''' hold, and releasing restores the Add-mode items.
    ''' </summary>
    Private Sub FormHolding(ByVal onhold As Boolean)

        'This should prevent duplicating requests
        Dim ctl As Control

        'Disable Controls
        For Each ctl In Me.Controls
            If ctl.Enabled = onhold Then
                Try
                    ctl.Enabled = Not onhold
                Catch
                End Try
            End If
        Next

        tmrStatus.Enabled = Not onhold
        tmrRotate.Enabled = Not onhold

        'Return Form To Add Mode
        If Not onhold Then SetFormMode()

    End Sub

    ''' <summary>
    ''' Appends one row and fills it through index RowCount - 1. Any type text starting with "E"
    ''' becomes "Enc", and anything else, including empty text, becomes "Liq". A blank or
    ''' whitespace-only description falls back to the default description.
    ''' </summary>
    Private Sub AddEntryToGrid()

        'Let's add the new entry to grid
        Dim myGridNET As GUI.Controls.TELTANORGridNET
        myGridNET = qgrdTransactions
        Try
            'Add a Row
            myGridNET.AddRow(1)

            'Add the Data
            'Account
            myGridNET.SetCellValue(ACCT_COL, myGridNET.RowCount - 1, qacctAccount.FormattedText)

            'Type
            If qcboType.Text.StartsWith("E") Then
                myGridNET.SetCellValue(TYPE_COL, myGridNET.RowCount - 1, "Enc")
            Else
                myGridNET.SetCellValue(TYPE_COL, myGridNET.RowCount - 1, "Liq")
            End If

            'Amount
            myGridNET.SetCellValue(AMOUNT_COL, myGridNET.RowCount - 1, qtxtAmount.Text)

            'Description
            If Trim(qtxtDesc.Text) <> "" Then
                myGridNET.SetCellValue(DESC_COL, myGridNET.RowCount - 1, qtxtDesc.Text)
            Else
                myGridNET.SetCellValue(DESC_COL, myGridNET.RowCount - 1, qtxtDeftDesc.Text)
            End If

        Catch ex As Exception

        End Try

        'Scroll to the Last Row
        qgrdTransactions.GoToRow(qgrdTransactions.RowCount - 1)

        myGridNET = Nothing

        'Reset the New Entry Section
        qacctAccount.Clear()
        qcboType.Text = ""
        qtxtAmount.Clear()
        qtxtDesc.Clear()

        'Calc the Totals
        CalcTotals()

        ' Exactly 160 rows locks the entry group until a row is removed or the form is cleared.
        ' For example, adding the 160th row disables it, and removing one brings the count to 159
        ' and re-enables it.
        If qgrdTransactions.RowCount = 160 Then
            grpNewTrans.Enabled = False
            tslPE0010.Text = "Maximum number of entered transations reached."
            MsgBox("The maximium number of transactions (160) has been reached for this a single entry.  Please Save and begin a new entry.", MsgBoxStyle.OkOnly, TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName())
        End If

    End Sub

    ''' <summary>
    ''' True when either the header fields or the grid changed since the last clear or successful
    ''' add.
    ''' </summary>
    Private Function IsAnythingDirty() As Boolean

        Dim dirty As Boolean

        dirty = False

        'Check Master Account Fields
        If _DirtyFields Then
            dirty = True

            'Check the Grid
        ElseIf _DirtyGrid Then
            dirty = True

        End If

        IsAnythingDirty = dirty

    End Function

#Region "Control Events"
    ''' <summary>
    ''' When validation has not passed, DoSave marks the save as pending and starts the asynchronous
    ''' validation, which continues the save in HandleValidation. When it has passed and the grid
    ''' has not changed since, only the required fields are rechecked before saving directly. For
    ''' example, Validate then Save takes the direct path, while Validate, a grid edit, then Save
    ''' validates again.
    ''' </summary>
    Private Sub DoSave()


        If _PassedValidation Then
            'Save the Record
            If ValidateFields() Then
                SaveData()
            Else
                _SaveClose = False
                _IsDoingAdd = False
            End If
        Else
            _IsDoingAdd = True
            ValidateEntries()
        End If

    End Sub

    ''' <summary>
    ''' With _SaveClose already set, the form closes without a prompt. Otherwise unsaved changes
    ''' bring up a Yes/No prompt. No closes and discards the changes. Yes starts a save-and-close,
    ''' and the actual close happens later in FinishedAdd.
    ''' </summary>
    Private Sub DoClose(ByVal sender As Object)
        If _SaveClose Then
            CloseForm(Nothing)
        Else

            If IsAnythingDirty() Then
                Dim msgresult As DialogResult
                msgresult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If msgresult = Windows.Forms.DialogResult.No Then

                    CloseForm(sender)

                ElseIf msgresult = Windows.Forms.DialogResult.Yes Then
                    'Save the Record
                    If ValidateFields() Then
                        _SaveClose = True
                        _IsDoingAdd = True
                        DoSave()
                    Else
                        _SaveClose = False
                        ' Returning leaves the form open so the user can correct the required
                        ' field named in the status text.
                        Return 'Required validation failed - don't close
                    End If

                End If
            Else
                CloseForm(sender)

            End If


        End If
    End Sub

#End Region

#Region "Settings Persistence"

    ''' <summary>
    ''' Four updates are queued and then committed in one UpdateSettings call. The TOP key stores
    ''' Location.X and the LEFT key stores Location.Y; ApplySettings reads them back into the same
    ''' coordinates, so the position round-trips.
    ''' </summary>
    Private Sub SaveSettings()

        'Save Screen Height, Width, Top, Left

        'Height
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmPE0010-HEIGHT".ToUpper, Me.Height.ToString, "PE0010 Form - Height", False)

        'Width
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmPE0010-WIDTH".ToUpper, Me.Width.ToString, "PE0010 Form - Width", False)

        'Top
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmPE0010-TOP".ToUpper, Me.Location.X.ToString, "PE0010 Form - Top", False)

        'Left
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmPE0010-LEFT".ToUpper, Me.Location.Y.ToString, "PE0010 Form - Left", False)

        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()

    End Sub


    ''' <summary>
    ''' The defaults of 600 and 889 also act as minimums, so a stored height of 450 becomes 600. A
    ''' stored X greater than the form height, or a stored Y greater than the form width, resets to
    ''' 0. For example, with a height of 600, a stored X of 700 becomes 0.
    ''' </summary>
    Private Sub ApplySettings()

        'Apply Height, Width, Top, Left

        Me.Height = CInt(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "frmPE0010-HEIGHT".ToUpper, CStr(600)))
        If Me.Height < 600 Then Me.Height = 600
        qgrdTransactions.Visible = True

        Me.Width = CInt(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "frmPE0010-WIDTH".ToUpper, CStr(889)))
        If Me.Width < 889 Then Me.Width = 889

        Dim newLocation As Point
        newLocation = New Point()


        newLocation.X = CInt(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "frmPE0010-TOP".ToUpper, CStr(0)))

        If Me.Height - newLocation.X < 0 Then newLocation.X = 0

        newLocation.Y = CInt(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "frmPE0010-LEFT".ToUpper, CStr(0)))
        If Me.Width - newLocation.Y < 0 Then newLocation.Y = 0

        Me.Location = newLocation

    End Sub

#End Region

#Region "Account Lookup and Helper Routines"
    ''' <summary>
    ''' Builds the entry account control from the district account definition. The loop runs from 0
    ''' to AcNoFields inclusive, so it covers AcNoFields + 1 indexes. A field type of "A" in any
    ''' case is non-numeric, and every other type is numeric. The preset is AcctclassLen question
    ''' marks, for example 12 of them for a length of 12, and Setup runs only after all field
    ''' settings are in place.
    ''' </summary>
    Private Sub SetupAccountMasks()

        Dim I As Integer
        Dim tStr As String

        'Fill in the Account Class Info

        qacctAccount.AllowQuestionMark = True
        qacctAccount.AllowLookUp = False
        qacctAccount.AllowDropList = False

        qacctAccount.ClearAcctInfo()
        qacctAccount.AcctTitle = EntryPoint._AcctDist.AcctTitle
        qacctAccount.AssociateLabelText = EntryPoint._AcctDist.AcctTitle.ToString

        qacctAccount.FldCount = EntryPoint._AcctDist.AcNoFields
        For I = 0 To EntryPoint._AcctDist.AcNoFields
            qacctAccount.FldLen(I) = EntryPoint._AcctDist.AcFieldLen(I)
            qacctAccount.FldDelimiter(I) = CType(EntryPoint._AcctDist.AcFieldDelim(I), Char)
            qacctAccount.FldDefaultFillChar(I) = "?"c
            If UCase(EntryPoint._AcctDist.AcFieldType(I)) = "A" Then
                qacctAccount.fldNumeric(I) = False
            Else
                qacctAccount.fldNumeric(I) = True
            End If
        Next I
        tStr = ""
        tStr = tStr.PadRight(EntryPoint._AcctDist.AcctclassLen, "?"c)
        qacctAccount.FldPresetAllFields = tStr
        qacctAccount.Setup()

        Application.DoEvents()
        _AcctFormatDone = True

    End Sub

    ''' <summary>
    ''' Fills the shared lookup wrapper with the session, district, year and site, plus a data name
    ''' made from "AccountEntryList" followed by district and year. A nonzero InitLookup result
    ''' shows a message and opens nothing. Otherwise the lookup is shown, and the background worker
    ''' starts polling for the chosen account unless it is already running.
    ''' </summary>
    Private Sub LaunchAccountLookup()

        'Launch the Account Lookup

        ' Throw Out The Wait Cursor
        Cursor.Current = Cursors.WaitCursor

        EntryPoint._mainForm.DisplayStatus("Loading account lookup")
        Application.DoEvents()

        'Populate the Account Lookup Systems
        TELTANORNetBase.GLLookupWrapper.DontReturnAcct = False

        'Setup parameters
        TELTANORNetBase.GLLookupWrapper.SessionID = TELTANORNetBase.TELTANORClass.SessionID
        TELTANORNetBase.GLLookupWrapper.UserDI = TELTANORNetBase.TELTANORClass.UserDiNo
        TELTANORNetBase.GLLookupWrapper.UserYR = TELTANORNetBase.TELTANORClass.UserYear
        TELTANORNetBase.GLLookupWrapper.UserSite = TELTANORNetBase.TELTANORClass.UserSite
        TELTANORNetBase.GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORNetBase.TELTANORClass.UserDiNo & TELTANORNetBase.TELTANORClass.UserYear
        If TELTANORNetBase.GLLookupWrapper.InitLookup() <> 0 Then
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
        Else
            Try

                'Clear Status
                EntryPoint._mainForm.DisplayStatus("")

                'Launch the System
                TELTANORNetBase.GLLookupWrapper.ShowLookUp(Nothing)

                'Read from the Account Class to our screen Field
                If Not BackgroundWorker1.IsBusy Then
                    BackgroundWorker1.RunWorkerAsync()
                End If

            Catch ex As Exception
            End Try

        End If

        EntryPoint._mainForm.DisplayStatus("")
        'Throw out the wait cursor
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs on a worker thread and checks AccountReturned every 100 ms until it holds non-blank
    ''' text after trimming. The result goes through UpdateAccountClass because controls cannot be
    ''' touched from this thread.
    ''' </summary>
    Private Sub Backgroundworker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            'Code copied and pasted from HandleGLLookupInvokeOnGLClose with minor modifications
            Dim acctreturned As String = ""

            Do While acctreturned.Trim.Length <= 0
                acctreturned = TELTANORNetBase.GLLookupWrapper.AccountReturned
                System.Threading.Thread.Sleep(100)
            Loop

            'Now call the Invoke method
            UpdateAccountClass(acctreturned)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub UpdateAccountClass(ByVal clipText As String)
        ' BeginInvoke posts the update to the UI thread without waiting for it, so the worker
        ' finishes right away.
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()
    End Sub

    Private Sub UpdateClipText(ByVal clipText As String)
        qacctAccount.ClipText = clipText
    End Sub

    ''' <summary>
    ''' Applies the same field layout as SetupAccountMasks to the grid's shared account class, but
    ''' presets the fields with spaces. It also hands the grid the district record and configures
    ''' internalAcctControl. SetupGrid calls this before adding the account column.
    ''' </summary>
    Private Sub SetupGridAcct()
        'Since All the District Info is Now Filled in, Call Setup
        qgrdTransactions.GlobalAccountClass.ClearAcctInfo()
        qgrdTransactions.GlobalAccountClass.AllowQuestionMark = True
        qgrdTransactions.GlobalAccountClass.AllowLookUp = False
        qgrdTransactions.GlobalAccountClass.AllowDropList = False
        qgrdTransactions.GlobalAccountClass.FldCount = EntryPoint._AcctDist.AcNoFields
        Dim I As Integer
        For I = 0 To EntryPoint._AcctDist.AcNoFields
            qgrdTransactions.GlobalAccountClass.FldLen(I) = EntryPoint._AcctDist.AcFieldLen(I)
            qgrdTransactions.GlobalAccountClass.FldDelimiter(I) = CType(EntryPoint._AcctDist.AcFieldDelim(I), Char)
            qgrdTransactions.GlobalAccountClass.FldDefaultFillChar(I) = "?"c
            If UCase(EntryPoint._AcctDist.AcFieldType(I)) = "A" Then
                qgrdTransactions.GlobalAccountClass.fldNumeric(I) = False
            Else
                qgrdTransactions.GlobalAccountClass.fldNumeric(I) = True
            End If
        Next I
        Dim tStr As String = ""
        tStr = tStr.PadRight(EntryPoint._AcctDist.AcctclassLen, " "c)
        qgrdTransactions.GlobalAccountClass.FldPresetAllFields = tStr
        qgrdTransactions.GlobalAccountClass.Setup()
        qgrdTransactions.GlobalGLDSYSDistrict = EntryPoint._AcctDist

        SetupAcct(internalAcctControl, EntryPoint._AcctDist)

    End Sub

    ''' <summary>
    ''' Shared helper that configures any account control from a district record, using the same
    ''' inclusive loop and the "A" rule as the other two setups, with a question-mark preset.
    ''' </summary>
    Private Shared Sub SetupAcct(ByVal theCombo As GUI.Controls.TELTANORAccountClass, ByVal holdDist As Databases.GLDSYS.DISTRICT)
        Dim I As Integer
        Dim tstr As String

        theCombo.AllowQuestionMark = True
        theCombo.AllowLookUp = False
        theCombo.AllowDropList = False

        'Set up the Account Class Control
        theCombo.ClearAcctInfo()
        theCombo.FldCount = holdDist.AcNoFields
        For I = 0 To holdDist.AcNoFields
            theCombo.FldLen(I) = holdDist.AcFieldLen(I)
            theCombo.FldDelimiter(I) = CType(holdDist.AcFieldDelim(I), Char)
            theCombo.FldDefaultFillChar(I) = "?"c

            If UCase(holdDist.AcFieldType(I)) = "A" Then
                theCombo.fldNumeric(I) = False
            Else
                theCombo.fldNumeric(I) = True
            End If
        Next I
        tstr = ""
        tstr = tstr.PadRight(holdDist.AcctclassLen, "?"c)
        theCombo.FldPresetAllFields = tstr
        theCombo.Setup()
    End Sub

#End Region

    ''' <summary>
    ''' Every column is read-only, so rows change only through the entry fields and the Remove
    ''' button. Columns are addressed by name after they are added, and the account header chosen
    ''' here is replaced by LoadMe afterwards.
    ''' </summary>
    Private Sub SetupGrid()

        'Use the grid like an object
        With Me.qgrdTransactions

            'Store initial settings of grid
            .GridFont = New System.Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            SetupGridAcct()
            .Columns.Add(_AcctCol)
            .Columns.Item(ACCT_COL).Name = "Account"
            If Not _booDistrictFound Then
                .Columns.Item(ACCT_COL).HeaderText = "Account"
            Else
                .Columns.Item(ACCT_COL).HeaderText = CurrentDistRecord.AcctTitle
            End If
            .Columns.Item("Account").Width = 350
            .Columns.Item("Account").ReadOnly = True
            .Columns.Item("Account").Visible = True
            .Columns.Item("Account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Account").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Type", "Type")
            .Columns.Item("Type").HeaderText = "Type"
            .Columns.Item("Type").Width = 40
            .Columns.Item("Type").ReadOnly = True
            .Columns.Item("Type").Visible = True
            .Columns.Item("Type").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Type").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Amount", "Amount")
            .Columns.Item("Amount").HeaderText = "Amount"
            .Columns.Item("Amount").Width = 120
            .Columns.Item("Amount").ReadOnly = True
            .Columns.Item("Amount").Visible = True
            .Columns.Item("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Item("Amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("Description", "Description")
            .Columns.Item("Description").HeaderText = "Description"
            .Columns.Item("Description").Width = 200
            .Columns.Item("Description").ReadOnly = True
            .Columns.Item("Description").Visible = True
            .Columns.Item("Description").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Description").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

    End Sub

    ''' <summary>
    ''' Sums the amounts by type text, counting only rows typed exactly "Enc" or "Liq"; an amount
    ''' that fails to convert is skipped. For example, rows Enc 100.00, Enc 25.50 and Liq 40 give an
    ''' Enc total of 125.50 and a Liq total of 40.00, each shown in the current culture's currency
    ''' format.
    ''' </summary>
    Private Sub CalcTotals()

        'Add up the Amounts Total
        Dim _Enc_Amount As Double
        Dim _Liq_Amount As Double

        'Add up the Enc Total
        Dim row As DataGridViewRow
        For Each row In qgrdTransactions.Rows
            Select Case row.Cells(TYPE_COL).Value.ToString
                Case Is = "Enc"
                    Try
                        _Enc_Amount += CDbl(row.Cells(AMOUNT_COL).Value)
                    Catch ex As Exception

                    End Try
                Case Is = "Liq"
                    Try
                        _Liq_Amount += CDbl(row.Cells(AMOUNT_COL).Value)
                    Catch ex As Exception

                    End Try
            End Select

        Next

        qtxtAmountEnc.Text = Format(CDec(_Enc_Amount), "c")
        qtxtAmountLiq.Text = Format(CDec(_Liq_Amount), "c")

    End Sub

    ''' <summary>
    ''' Sends nothing unless the required fields pass. The handler is attached before Validate so
    ''' the result reaches HandleValidation, and the header is built the same way as in SaveData.
    ''' </summary>
    Private Sub ValidateEntries()
        'Validation the data for errors
        If ValidateFields() Then
            AddHandler _AddValidation.ValidationDone, AddressOf HandleValidation

            Dim PEHeader As AddValidation.PE_Header_Structure
            LoadTransDataSet()

            PEHeader = New AddValidation.PE_Header_Structure()
            PEHeader.DistrictNo = ZeroPad(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, 3)
            PEHeader.YearNum = getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)
            PEHeader.PEDate = Format(qdatTransDate.DateOnScreen.Date, "yyyyMMdd")
            _AddValidation.Header = PEHeader
            _AddValidation.Transactions = _TransDataSet

            _AddValidation.Validate()
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh four-column string table on each call, with maximum lengths of 50, 1, 13 and
    ''' 30. Each row stores the stripped account, amount and description fitted to those lengths
    ''' with space fill, plus the first letter of the type, so "Enc" becomes "E" and "Liq" becomes
    ''' "L".
    ''' </summary>
    Private Sub LoadTransDataSet()

        Dim dt As DataTable = New DataTable()
        Dim dr As DataRow
        Dim col As DataColumn
        Try
            col = New DataColumn()
            col.ColumnName = "Account"
            col.MaxLength = 50
            dt.Columns.Add(col)

            col = New DataColumn()
            col.ColumnName = "Type"
            col.MaxLength = 1
            dt.Columns.Add(col)

            col = New DataColumn()
            col.ColumnName = "Amount"
            col.MaxLength = 13
            dt.Columns.Add(col)

            col = New DataColumn()
            col.ColumnName = "Description"
            col.MaxLength = 30
            dt.Columns.Add(col)
        Catch
        End Try


        'Loop through the grid data and create a dataSet from it
        Dim row As DataGridViewRow
        For Each row In qgrdTransactions.Rows
            Try
                dr = dt.NewRow()
                dr("Account") = TELTANORNetBase.CoreRoutines.GetFixedLengthString(StripAcct(row.Cells(ACCT_COL).Value.ToString), 50, " "c, True)
                dr("Type") = Microsoft.VisualBasic.Left(row.Cells(TYPE_COL).Value.ToString(), 1)
                dr("Amount") = TELTANORNetBase.CoreRoutines.GetFixedLengthString(row.Cells(AMOUNT_COL).Value.ToString, 13, " "c, True)
                dr("Description") = TELTANORNetBase.CoreRoutines.GetFixedLengthString(row.Cells(DESC_COL).Value.ToString, 30, " "c, True)
                dt.Rows.Add(dr)
            Catch ex As Exception
                dr = Nothing
            End Try
        Next

        'Accept the Changes in the DataTable
        Try
            dt.AcceptChanges()
            _TransDataSet.Clear()

            ' The dataset's tables are replaced, so it always holds exactly one table built from
            ' the current grid. If this step fails, the field is set to Nothing and that is what
            ' the back ends receive.
            _TransDataSet.Tables.Clear()

            _TransDataSet.Tables.Add(dt)

            _TransDataSet.AcceptChanges()

        Catch ex As Exception
            _TransDataSet = Nothing
        End Try

    End Sub


#Region "Dirty Flag Handling"
    ''' <summary>
    ''' Any grid change invalidates an earlier successful validation, so the next save validates
    ''' again.
    ''' </summary>
    Private Sub qgrdTransactions_Dirty(ByVal Reason As String) Handles qgrdTransactions.Dirty
        _DirtyGrid = True
        _PassedValidation = False
    End Sub

    Private Sub qdatTransDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qdatTransDate.TextChanged
        _DirtyFields = True
    End Sub

    ''' <summary>
    ''' Add is enabled only when the account, type and amount all have text, and it stays off
    ''' whenever global write access is false. The description is optional because AddEntryToGrid
    ''' falls back to the default description.
    ''' </summary>
    Private Sub ButtCheck()
        Dim ButtonOK As Boolean

        ButtonOK = True

        If qacctAccount.ClipText = "" Then ButtonOK = False
        If qcboType.Text = "" Then ButtonOK = False
        If qtxtAmount.Text = "" Then ButtonOK = False

        qbtnAdd.Enabled = ButtonOK
        If TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess = False Then
            qbtnAdd.Enabled = False
        End If

    End Sub

    Private Sub qacctAccount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qacctAccount.TextChanged
        ButtCheck()
    End Sub

    Private Sub qtxtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtxtAmount.TextChanged
        ButtCheck()
    End Sub

    Private Sub lblType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblType.TextChanged
        ButtCheck()
    End Sub

    Private Sub qtxtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtDesc.TextChanged
        ButtCheck()
    End Sub
#End Region

End Class
