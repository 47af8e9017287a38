''' <summary>
''' Lets a user build an ordered list of up to sixteen sort codes for a report. Entries move from a
''' source list into sixteen slot list boxes, each holding one entry, and the chosen codes go back
''' to the caller through ValuesOut and the ValuesOutReady event. The caller sets ReportTitle and a
''' sixteen-element ValuesIn before the form loads. Load fills the source list from
''' EntryPoint._SortDictionary and presets slots whose codes appear in ValuesIn. Add fills the first
''' empty slot, and Remove followed by Reorder closes the gaps so occupied slots run from slot 0.
''' Submit copies each slot's two-character code into ValuesOut and raises the event without closing
''' the form.
''' </summary>
Public Class frmSortSelect

#Region "Public Events"

    ''' <summary>
    ''' Raised only by Submit, after all sixteen elements of ValuesOut have been rewritten. A
    ''' handler reads ValuesOut, which keeps those codes until the next Submit; the form is not
    ''' closed when it fires.
    ''' </summary>
    Public Event ValuesOutReady()

#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' Sort codes supplied by the caller, indexes 0 through 15, one per slot list box.
    ''' PopulateSortCodes reads Length on all sixteen, so a replacement array needs at least sixteen
    ''' elements, each a non-Nothing string. Blank entries are skipped.
    ''' </summary>
    Private _ValuesIn(15) As String
    ''' <summary>
    ''' Filled by Submit with each slot's two-character code, or "" for an empty slot. Until the
    ''' first Submit, every element is Nothing.
    ''' </summary>
    Private _ValuesOut(15) As String

    Private _ReportTitle As String
    Private _ReportControl As Object

#End Region


#Region "Public Properties"

    ''' <summary>
    ''' Returns the form's own array, not a copy, so values read after ValuesOutReady change if
    ''' Submit runs again.
    ''' </summary>
    Public ReadOnly Property ValuesOut() As String()
        Get
            Return _ValuesOut
        End Get
    End Property

    ''' <summary>
    ''' The setter keeps the caller's array reference. It has to be set before the form loads,
    ''' because PopulateSortCodes reads it during Load.
    ''' </summary>
    Public Property ValuesIn() As String()
        Get
            Return _ValuesIn
        End Get
        Set(ByVal Value As String())
            _ValuesIn = Value
        End Set
    End Property


    ''' <summary>
    ''' Must be non-blank before Load, which uses it as the window caption.
    ''' </summary>
    Public Property ReportTitle() As String
        Get
            Return _ReportTitle
        End Get
        Set(ByVal Value As String)
            _ReportTitle = Value
        End Set
    End Property


#End Region


#Region "frmSortSelect Events"

    Private Sub frmSortSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Trim returns "" for Nothing as well as for a string of spaces, so an unset title and a
        ' blank title both close the form here, before any list is populated.
        If Trim(_ReportTitle) = "" Then
            MsgBox("Report name not set!  Closing SortSelect form.", MsgBoxStyle.Critical, "TELTANORNetReportsFin Developer Message")
            Me.Close()
            Exit Sub
        End If


        Me.Text = _ReportTitle

        ' The status strip shows the current UserYear, UserDiNo and UserSite values from
        ' TELTANORClass.
        tslInfo.Text = "Yr: " & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear & "   Dist: " & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo & "   Site: " & _
            TELTANORSystem.TELTANORNetBase.TELTANORClass.UserSite
        ' Date and time are read once at load and are not refreshed while the form stays open.
        tslDate.Text = Date.Today.ToShortDateString
        tslTime.Text = Date.Now.ToShortTimeString

        'Menu Icons

        tlStrpBttnReturn.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tlStrpBttnReturn.ToolTipText = "Return [Ctrl+R]"

        tlStrpBttnCancel.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCANCEL24").ToBitmap
        tlStrpBttnCancel.ToolTipText = "Cancel [F12]"

        tlStrpBttnClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"

        tlStrpBttnSortByAlpha.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFONTSMALLB24").ToBitmap
        tlStrpBttnSortByAlpha.ToolTipText = "Sort By Alpha-Beta [Ctrl+B]"

        tlStrpBttnPrtScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"

        ' Runs last, so the source list and any preset slots are filled only after the title check
        ' has passed.
        PopulateSortCodes()


    End Sub


#Region "Private Routines"



    ''' <summary>
    ''' For each dictionary entry, builds the display text: the field mnemonic padded on the right
    ''' to two characters, then " - ", then the field name. For mnemonic "A" and name "Account" that
    ''' gives "A  - Account". The same text goes into the source list and, when a trimmed ValuesIn
    ''' entry equals the mnemonic, into the next empty slot. Because the outer loop walks the
    ''' dictionary, preset slots come out in the order the dictionary yields, not in ValuesIn order,
    ''' and a code listed twice in ValuesIn is added twice.
    ''' </summary>
    Private Sub PopulateSortCodes()

        With qlstBxFrom

            For Each SField As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In EntryPoint._SortDictionary

                ' Every value is cast to M_FIELD_MASTER, so a dictionary value of any other type
                ' throws an InvalidCastException here.
                Dim SortCode As String = CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldMnemonic

                .Items.Add(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)

                ' Only the ValuesIn entry is trimmed, not the mnemonic. A value "A " returned by
                ' Submit therefore matches mnemonic "A", while a mnemonic that carries its own
                ' leading or trailing spaces can never match.
                If _ValuesIn(0).Length > 0 Then
                    If _ValuesIn(0).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(1).Length > 0 Then
                    If _ValuesIn(1).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(2).Length > 0 Then
                    If _ValuesIn(2).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(3).Length > 0 Then
                    If _ValuesIn(3).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(4).Length > 0 Then
                    If _ValuesIn(4).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(5).Length > 0 Then
                    If _ValuesIn(5).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(6).Length > 0 Then
                    If _ValuesIn(6).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(7).Length > 0 Then
                    If _ValuesIn(7).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(8).Length > 0 Then
                    If _ValuesIn(8).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(9).Length > 0 Then
                    If _ValuesIn(9).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(10).Length > 0 Then
                    If _ValuesIn(10).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(11).Length > 0 Then
                    If _ValuesIn(11).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(12).Length > 0 Then
                    If _ValuesIn(12).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(13).Length > 0 Then
                    If _ValuesIn(13).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(14).Length > 0 Then
                    If _ValuesIn(14).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

                If _ValuesIn(15).Length > 0 Then
                    If _ValuesIn(15).Trim = SortCode Then
                        AddTo(SortCode.PadRight(2, " ") & " - " & CType(SField.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName)
                    End If
                End If

            Next

        End With

    End Sub


    Private Sub FillTo()

        If _ValuesIn(0).Length > 0 Then
            AddTo(_ValuesIn(0))
        End If
        If _ValuesIn(1).Length > 0 Then
            AddTo(_ValuesIn(1))
        End If
        If _ValuesIn(2).Length > 0 Then
            AddTo(_ValuesIn(2))
        End If
        If _ValuesIn(3).Length > 0 Then
            AddTo(_ValuesIn(3))
        End If
        If _ValuesIn(4).Length > 0 Then
            AddTo(_ValuesIn(4))
        End If
        If _ValuesIn(5).Length > 0 Then
            AddTo(_ValuesIn(5))
        End If
        If _ValuesIn(6).Length > 0 Then
            AddTo(_ValuesIn(6))
        End If
        If _ValuesIn(7).Length > 0 Then
            AddTo(_ValuesIn(7))
        End If
        If _ValuesIn(8).Length > 0 Then
            AddTo(_ValuesIn(8))
        End If
        If _ValuesIn(9).Length > 0 Then
            AddTo(_ValuesIn(9))
        End If
        If _ValuesIn(10).Length > 0 Then
            AddTo(_ValuesIn(10))
        End If
        If _ValuesIn(11).Length > 0 Then
            AddTo(_ValuesIn(11))
        End If
        If _ValuesIn(12).Length > 0 Then
            AddTo(_ValuesIn(12))
        End If
        If _ValuesIn(13).Length > 0 Then
            AddTo(_ValuesIn(13))
        End If
        If _ValuesIn(14).Length > 0 Then
            AddTo(_ValuesIn(14))
        End If
        If _ValuesIn(15).Length > 0 Then
            AddTo(_ValuesIn(15))
        End If

    End Sub

    ''' <summary>
    ''' Copies each selected source entry that is not already in a slot into the first empty slot.
    ''' Added starts True and turns False once an entry is placed, so the "already added" message
    ''' appears only when every selected entry was already in a slot.
    ''' </summary>
    Private Sub qbttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnAdd.Click


        If qlstBxFrom.SelectedItems.Count = 0 Then qTlStrpSttsLblLv.Text = "Please select items" : Exit Sub

        Dim Added As Boolean = True
        For Each ItemSelected In qlstBxFrom.SelectedItems
            If Not FindInTo(ItemSelected) Then
                ' AddTo has no branch for a full set. Once all sixteen slots hold an entry the
                ' item is not placed, yet Added still turns False.
                AddTo(ItemSelected)
                Added = False
            End If
        Next

        If Added = True Then qTlStrpSttsLblLv.Text = "The item is already added" : Exit Sub

        ' Clears any earlier status message once at least one entry has been placed.
        qTlStrpSttsLblLv.Text = ""


    End Sub

    ''' <summary>
    ''' Contains compares with Equals, so for string entries a match means identical display text.
    ''' The search stops at the first slot that holds it.
    ''' </summary>
    Private Function FindInTo(ByVal fromCode As Object) As Boolean

        If qlstbx0.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx1.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx2.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx3.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx4.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx5.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx6.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx7.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx8.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx9.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx10.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx11.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx12.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx13.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx14.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx15.Items.Contains(fromCode) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The new entry lands in the lowest-numbered empty slot. For example, if slots 0 and 2 hold
    ''' entries and slot 1 is empty, it goes into slot 1. A slot is only filled while it is empty,
    ''' so each slot holds at most one entry.
    ''' </summary>
    Private Sub AddTo(ByVal fromCode As Object)

        If qlstbx0.Items.Count = 0 Then
            qlstbx0.Items.Add(fromCode)
        ElseIf qlstbx1.Items.Count = 0 Then
            qlstbx1.Items.Add(fromCode)
        ElseIf qlstbx2.Items.Count = 0 Then
            qlstbx2.Items.Add(fromCode)
        ElseIf qlstbx3.Items.Count = 0 Then
            qlstbx3.Items.Add(fromCode)
        ElseIf qlstbx4.Items.Count = 0 Then
            qlstbx4.Items.Add(fromCode)
        ElseIf qlstbx5.Items.Count = 0 Then
            qlstbx5.Items.Add(fromCode)
        ElseIf qlstbx6.Items.Count = 0 Then
            qlstbx6.Items.Add(fromCode)
        ElseIf qlstbx7.Items.Count = 0 Then
            qlstbx7.Items.Add(fromCode)
        ElseIf qlstbx8.Items.Count = 0 Then
            qlstbx8.Items.Add(fromCode)
        ElseIf qlstbx9.Items.Count = 0 Then
            qlstbx9.Items.Add(fromCode)
        ElseIf qlstbx10.Items.Count = 0 Then
            qlstbx10.Items.Add(fromCode)
        ElseIf qlstbx11.Items.Count = 0 Then
            qlstbx11.Items.Add(fromCode)
        ElseIf qlstbx12.Items.Count = 0 Then
            qlstbx12.Items.Add(fromCode)
        ElseIf qlstbx13.Items.Count = 0 Then
            qlstbx13.Items.Add(fromCode)
        ElseIf qlstbx14.Items.Count = 0 Then
            qlstbx14.Items.Add(fromCode)
        ElseIf qlstbx15.Items.Count = 0 Then
            qlstbx15.Items.Add(fromCode)
        End If

    End Sub

    ''' <summary>
    ''' Each slot's selected entry, if any, is removed. A slot holds at most one entry, so a
    ''' selected slot becomes empty; Reorder then shifts the remaining entries down.
    ''' </summary>
    Private Sub qbttnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnRemove.Click

        qlstbx0.Items.Remove(qlstbx0.SelectedItem)
        qlstbx1.Items.Remove(qlstbx1.SelectedItem)
        qlstbx2.Items.Remove(qlstbx2.SelectedItem)
        qlstbx3.Items.Remove(qlstbx3.SelectedItem)
        qlstbx4.Items.Remove(qlstbx4.SelectedItem)
        qlstbx5.Items.Remove(qlstbx5.SelectedItem)
        qlstbx6.Items.Remove(qlstbx6.SelectedItem)
        qlstbx7.Items.Remove(qlstbx7.SelectedItem)
        qlstbx8.Items.Remove(qlstbx8.SelectedItem)
        qlstbx9.Items.Remove(qlstbx9.SelectedItem)
        qlstbx10.Items.Remove(qlstbx10.SelectedItem)
        qlstbx11.Items.Remove(qlstbx11.SelectedItem)
        qlstbx12.Items.Remove(qlstbx12.SelectedItem)
        qlstbx13.Items.Remove(qlstbx13.SelectedItem)
        qlstbx14.Items.Remove(qlstbx14.SelectedItem)
        qlstbx15.Items.Remove(qlstbx15.SelectedItem)

        Call Reorder()

    End Sub

    ''' <summary>
    ''' Packs the remaining entries into the lowest slots and keeps their order. It copies the entry
    ''' of each occupied slot into holdCode in slot order, clears every slot, then puts holdCode(i)
    ''' back into slot i. With entries only in slots 1 and 4, holdCode becomes {slot 1 text, slot 4
    ''' text}, and after the rebuild they sit in slots 0 and 1.
    ''' </summary>
    Private Sub Reorder()

        ' Sixteen elements, one per slot. countFill counts occupied slots and never exceeds 16, so
        ' holdCode(countFill) stays in range.
        Dim holdCode(15) As String
        Dim countFill As Integer = 0

        If qlstbx0.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx0)
            countFill += 1
        End If

        If qlstbx1.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx1)
            countFill += 1
        End If

        If qlstbx2.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx2)
            countFill += 1
        End If

        If qlstbx3.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx3)
            countFill += 1
        End If

        If qlstbx4.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx4)
            countFill += 1
        End If

        If qlstbx5.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx5)
            countFill += 1
        End If

        If qlstbx6.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx6)
            countFill += 1
        End If

        If qlstbx7.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx7)
            countFill += 1
        End If

        If qlstbx8.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx8)
            countFill += 1
        End If

        If qlstbx9.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx9)
            countFill += 1
        End If

        If qlstbx10.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx10)
            countFill += 1
        End If

        If qlstbx11.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx11)
            countFill += 1
        End If

        If qlstbx12.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx12)
            countFill += 1
        End If

        If qlstbx13.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx13)
            countFill += 1
        End If

        If qlstbx14.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx14)
            countFill += 1
        End If

        If qlstbx15.Items.Count > 0 Then
            FillArray(holdCode(countFill), qlstbx15)
            countFill += 1
        End If

        ' Clearing must come after every slot has been copied into holdCode; done earlier, the
        ' entries would be gone before they were read.
        Call ClearTo()

        ' Elements past the last copied slot are still Nothing, so these checks leave the higher
        ' slots empty.
        If holdCode(0) IsNot Nothing Then
            qlstbx0.Items.Add(holdCode(0))
        End If

        If holdCode(1) IsNot Nothing Then
            qlstbx1.Items.Add(holdCode(1))
        End If

        If holdCode(2) IsNot Nothing Then
            qlstbx2.Items.Add(holdCode(2))
        End If

        If holdCode(3) IsNot Nothing Then
            qlstbx3.Items.Add(holdCode(3))
        End If

        If holdCode(4) IsNot Nothing Then
            qlstbx4.Items.Add(holdCode(4))
        End If

        If holdCode(5) IsNot Nothing Then
            qlstbx5.Items.Add(holdCode(5))
        End If

        If holdCode(6) IsNot Nothing Then
            qlstbx6.Items.Add(holdCode(6))
        End If

        If holdCode(7) IsNot Nothing Then
            qlstbx7.Items.Add(holdCode(7))
        End If

        If holdCode(8) IsNot Nothing Then
            qlstbx8.Items.Add(holdCode(8))
        End If

        If holdCode(9) IsNot Nothing Then
            qlstbx9.Items.Add(holdCode(9))
        End If

        If holdCode(10) IsNot Nothing Then
            qlstbx10.Items.Add(holdCode(10))
        End If

        If holdCode(11) IsNot Nothing Then
            qlstbx11.Items.Add(holdCode(11))
        End If

        If holdCode(12) IsNot Nothing Then
            qlstbx12.Items.Add(holdCode(12))
        End If

        If holdCode(13) IsNot Nothing Then
            qlstbx13.Items.Add(holdCode(13))
        End If


        If holdCode(14) IsNot Nothing Then
            qlstbx14.Items.Add(holdCode(14))
        End If

        If holdCode(15) IsNot Nothing Then
            qlstbx15.Items.Add(holdCode(15))
        End If

    End Sub

    ''' <summary>
    ''' Writes through ByRef straight into the caller's holdCode element. With several entries the
    ''' last non-Nothing one wins, but a slot holds at most one, so the result is that entry's text.
    ''' </summary>
    Private Sub FillArray(ByRef toArray As String, ByVal listB As ListBox)

        For Each itm In listB.Items
            If itm IsNot Nothing Then
                toArray = itm.ToString
            End If
        Next

    End Sub

#End Region

#Region "Local File menu events"

    ''' <summary>
    ''' Closes without Submit, so ValuesOutReady is not raised and ValuesOut keeps whatever the last
    ''' Submit wrote.
    ''' </summary>
    Private Sub tlStrpBttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "Local Option events"

    Private Sub tlStrpBttnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClear.Click
        ClearTo()
    End Sub

    ''' <summary>
    ''' Empties only the sixteen slots. The source list is untouched, so every entry stays available
    ''' to add again.
    ''' </summary>
    Private Sub ClearTo()

        qlstbx0.Items.Clear()
        qlstbx1.Items.Clear()
        qlstbx2.Items.Clear()
        qlstbx3.Items.Clear()
        qlstbx4.Items.Clear()
        qlstbx5.Items.Clear()
        qlstbx6.Items.Clear()
        qlstbx7.Items.Clear()
        qlstbx8.Items.Clear()
        qlstbx9.Items.Clear()
        qlstbx10.Items.Clear()
        qlstbx11.Items.Clear()
        qlstbx12.Items.Clear()
        qlstbx13.Items.Clear()
        qlstbx14.Items.Clear()
        qlstbx15.Items.Clear()

    End Sub

    Private Sub tlStrpBttnSortByAlpha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSortByAlpha.Click
        SortByAlpha()
    End Sub


    ''' <summary>
    ''' Rebuilds the source list in ascending order of its display text. The text begins with the
    ''' padded mnemonic, so entries sort mainly by code. The slots are not affected.
    ''' </summary>
    Private Sub SortByAlpha()

        Dim Array_count As Integer = qlstBxFrom.Items.Count
        ' VB array declarations take an upper bound, so x has Array_count + 1 elements and the
        ' last one stays Nothing. For three entries, x has four elements.
        Dim x(Array_count) As String
        Dim iCtrl As Int32 = 0

        For Each itmCurr In qlstBxFrom.Items
            x(iCtrl) = itmCurr.ToString
            iCtrl += 1
        Next
        ' The default comparer places Nothing before every string, so after sorting the spare
        ' Nothing sits at index 0. String order follows the current culture.
        Array.Sort(x)

        qlstBxFrom.Items.Clear()

        ' Runs to Array_count inclusive so that all Array_count + 1 elements are visited. The
        ' Nothing check drops the spare element now at the front.
        For iCtrl = 0 To Array_count
            If x(iCtrl) IsNot Nothing Then
                qlstBxFrom.Items.Add(x(iCtrl))
            End If
        Next

    End Sub


    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub


    Private Sub tlStrpBttnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnReturn.Click
        Submit()
    End Sub


    ''' <summary>
    ''' For each slot i, ValuesOut(i) becomes the first two characters of that slot's entry. "A  -
    ''' Account" gives "A ", which keeps the padding space that PopulateSortCodes trims away when
    ''' these values come back as ValuesIn. A mnemonic longer than two characters is cut to two. For
    ''' an empty slot, Items.Item(0) throws, and the Catch stores "" instead, so every element is
    ''' set on each call.
    ''' </summary>
    Private Sub Submit()

        Try
            _ValuesOut(0) = Microsoft.VisualBasic.Left(qlstbx0.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(0) = ""
        End Try

        Try
            _ValuesOut(1) = Microsoft.VisualBasic.Left(qlstbx1.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(1) = ""
        End Try

        Try
            _ValuesOut(2) = Microsoft.VisualBasic.Left(qlstbx2.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(2) = ""
        End Try

        Try
            _ValuesOut(3) = Microsoft.VisualBasic.Left(qlstbx3.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(3) = ""
        End Try

        Try
            _ValuesOut(4) = Microsoft.VisualBasic.Left(qlstbx4.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(4) = ""
        End Try

        Try
            _ValuesOut(5) = Microsoft.VisualBasic.Left(qlstbx5.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(5) = ""
        End Try

        Try
            _ValuesOut(6) = Microsoft.VisualBasic.Left(qlstbx6.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(6) = ""
        End Try

        Try
            _ValuesOut(7) = Microsoft.VisualBasic.Left(qlstbx7.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(7) = ""
        End Try

        Try
            _ValuesOut(8) = Microsoft.VisualBasic.Left(qlstbx8.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(8) = ""
        End Try

        Try
            _ValuesOut(9) = Microsoft.VisualBasic.Left(qlstbx9.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(9) = ""
        End Try

        Try
            _ValuesOut(10) = Microsoft.VisualBasic.Left(qlstbx10.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(10) = ""
        End Try

        Try
            _ValuesOut(11) = Microsoft.VisualBasic.Left(qlstbx11.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(11) = ""
        End Try

        Try
            _ValuesOut(12) = Microsoft.VisualBasic.Left(qlstbx12.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(12) = ""
        End Try

        Try
            _ValuesOut(13) = Microsoft.VisualBasic.Left(qlstbx13.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(13) = ""
        End Try

        Try
            _ValuesOut(14) = Microsoft.VisualBasic.Left(qlstbx14.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(14) = ""
        End Try

        Try
            _ValuesOut(15) = Microsoft.VisualBasic.Left(qlstbx15.Items.Item(0).ToString, 2)
        Catch
            _ValuesOut(15) = ""
        End Try

        ' Raised only after all sixteen elements are written, so a handler sees a complete set.
        ' The form stays open afterwards.
        RaiseEvent ValuesOutReady()

    End Sub

#End Region

#Region "Local menu option events"

    ''' <summary>
    ''' Menu counterpart of Cancel: it closes the form without raising ValuesOutReady.
    ''' </summary>
    Private Sub tlStrpMnItmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Menu counterpart of the Return button; it goes through the same Submit.
    ''' </summary>
    Private Sub tlStrpMnItmReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmReturn.Click
        Submit()

    End Sub

    Private Sub tlStrpMnItmClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmClear.Click
        ClearTo()

    End Sub

    Private Sub tlStrpMnItmSortByAlpha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmSortByAlpha.Click
        SortByAlpha()

    End Sub

    Private Sub tlStrpMnItmPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmPrtScreen.Click
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub


#End Region

#End Region

End Class
