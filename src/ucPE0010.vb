' Collects the PE0010 report options entered on this user control and flattens them into one
' fixed-width request string. Send puts user, year, site and a fixed mnemonic in front of the text
' that GetData builds. GetData reads the PE0010 control held by the report form, so its values
' come from that instance rather than necessarily from Me. Sort keys are chosen in frmSortSelect:
' the sort button hands that form the sixteen current keys and subscribes UpdateSortValues.
' UpdateSortValues copies the returned keys back, rebuilds the break list and closes the dialog.
' GetSortData later turns the sixteen keys into per-field sequence numbers for the request.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Public Class ucPE0010
    ''' <summary>
    ''' Resets report name, sort choice, break choice, the sixteen sort keys and the account
    ''' selection; extract-by and the two dates are not touched here.
    ''' </summary>
    Public Sub ClearField()
        qtxtReportName.Clear()
        qcboSortBy.SelectedIndex = 0
        ' The break list is only filled by UpdateSortValues, so this guard avoids setting index 0
        ' on a list with no items.
        If qcbBreak.ListCount > 0 Then
            qcbBreak.SelectedIndex = 0

        End If
        qtxtSort01.Clear()
        qtxtSort02.Clear()
        qtxtSort03.Clear()
        qtxtSort04.Clear()
        qtxtSort05.Clear()
        qtxtSort06.Clear()
        qtxtSort07.Clear()
        qtxtSort08.Clear()
        qtxtSort09.Clear()
        qtxtSort10.Clear()
        qtxtSort11.Clear()
        qtxtSort12.Clear()
        qtxtSort13.Clear()
        qtxtSort14.Clear()
        qtxtSort15.Clear()
        qtxtSort16.Clear()
        UcAccountSelection1.ClearFields()

    End Sub

    ''' <summary>
    ''' msgSend is overwritten, not appended to. The user number is zero-padded to three digits ("7"
    ''' becomes "007") and the site to four ("12" becomes "0012"), so the prefix keeps a fixed
    ''' width.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)
        Dim strUserNumber As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim strDataYear As String = getFullYear(TELTANORClass.UserYear)
        Dim strSiteNumber As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim ReportMnemonic As String = "PE0100ST.!PJSCH.!PACT         "

        ' The data block is taken from the PE0010 member of the default frmReport instance, not
        ' from an instance passed in.
        Dim strGetData As String = My.Forms.frmReport.PE0010.GetData

        msgSend = strUserNumber & strDataYear & strSiteNumber & ReportMnemonic & strGetData

    End Sub

    ''' <summary>
    ''' Layout when all ten account controls are found: name 30, extract-by 1, sort-by 1, two dates
    ''' of 10 each, sort data 32 (16 slots of 2), then ten accounts of 40 each, for 484 characters
    ''' in all.
    ''' </summary>
    Private Function GetData() As String
        Dim HoldData As New Text.StringBuilder(2000)
        With HoldData
            'Report Name (30)
            .Append(GetFixedLengthString(EntryPoint._ReportForm.PE0010.qtxtReportName.Text, 30, " "c, True))
            'Extract by  (1)
            .Append(GetFixedLengthString(Strings.Left(EntryPoint._ReportForm.PE0010.qcboExtractBy.Text, 1), 1, " "c, True))
            'Sort By (1)
            .Append(GetFixedLengthString(Strings.Left(EntryPoint._ReportForm.PE0010.qcboSortBy.Text, 1), 1, " "c, True))
            'Dates -- (10) each
            Dim tempDate As String
            ' A date of 12/31/1899 is treated as no date and sent as ten spaces, so the field
            ' width stays 10 either way; the To date below follows the same rule.
            tempDate = GetFixedLengthString(Format(EntryPoint._ReportForm.PE0010.qdatFromDate.DateOnScreen.Date, "MM/dd/yyyy"), 10, " "c, True)
            If tempDate.Trim = "12/31/1899" Then
                .Append(Space(10))
            Else
                .Append(tempDate)
            End If
            tempDate = GetFixedLengthString(Format(EntryPoint._ReportForm.PE0010.qdatToDate.DateOnScreen.Date, "MM/dd/yyyy"), 10, " "c, True)
            If tempDate.Trim = "12/31/1899" Then
                .Append(Space(10))
            Else
                .Append(tempDate)
            End If

            '16 sort variables
            .Append(EntryPoint._ReportForm.PE0010.GetSortData())

            'Account Selection:
            For idx As Integer = 1 To 10
                ' If a qacct control is missing or is not a TELTANORAccountClass, its 40
                ' characters are skipped, and later ranges shift left.
                Dim caTxt As String
                Try
                    ' The control name is built from the loop index with two digits, so idx 3
                    ' looks up "qacct03" and idx 10 looks up "qacct10".
                    caTxt = CType(EntryPoint._ReportForm.PE0010.UcAccountSelection1.grpAcctSelect.Controls("qacct" & String.Format("{0:00}", Val(idx))), TELTANORSystem.GUI.Controls.TELTANORAccountClass).ClipText
                    .Append(GetFixedLengthString(caTxt, 40, " "c, True))
                Catch ex As Exception

                End Try
            Next idx

        End With

        Return HoldData.ToString
    End Function
    ''' <summary>
    ''' Only ASCII 48 to 57 (the digits 0 to 9) get through; any other key is marked handled so it
    ''' is not entered. Backspace (8) is re-enabled by the second check so the user can still
    ''' delete.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' ClearFields runs before SetupAccounts, so the account selection is emptied before it is set
    ''' up again.
    ''' </summary>
    Private Sub ucPE0010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        qbttnSorts.Image = TELTANORGlobal.GetTELTANORIcon("icoCHARTOFACCOUNTS24").ToBitmap
        qcboSortBy.SelectedIndex = 0
        qcboExtractBy.SelectedIndex = 0
        qdatFromDate.ClearDate()
        qdatToDate.ClearDate()
        qtxtSort01.Clear()
        qtxtSort02.Clear()
        qtxtSort03.Clear()
        qtxtSort04.Clear()
        qtxtSort05.Clear()
        qtxtSort06.Clear()
        qtxtSort07.Clear()
        qtxtSort08.Clear()
        qtxtSort09.Clear()
        qtxtSort10.Clear()
        qtxtSort11.Clear()
        qtxtSort12.Clear()
        qtxtSort13.Clear()
        qtxtSort14.Clear()
        qtxtSort15.Clear()
        qtxtSort16.Clear()

        UcAccountSelection1.ClearFields()
        UcAccountSelection1.SetupAccounts()

    End Sub

    Private Sub qbttnSorts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnSorts.Click
        ' A handler is added on every click; UpdateSortValues removes it when the event fires, so
        ' each dialog round trip uses one subscription.
        AddHandler My.Forms.frmSortSelect.ValuesOutReady, AddressOf UpdateSortValues
        ' Index k holds the text of qtxtSort(k+1); this is the same order that UpdateSortValues
        ' reads back from ValuesOut.
        Dim iniValues(0 To 15) As String
        iniValues(0) = Me.qtxtSort01.Text
        iniValues(1) = Me.qtxtSort02.Text
        iniValues(2) = Me.qtxtSort03.Text
        iniValues(3) = Me.qtxtSort04.Text
        iniValues(4) = Me.qtxtSort05.Text
        iniValues(5) = Me.qtxtSort06.Text
        iniValues(6) = Me.qtxtSort07.Text
        iniValues(7) = Me.qtxtSort08.Text
        iniValues(8) = Me.qtxtSort09.Text
        iniValues(9) = Me.qtxtSort10.Text
        iniValues(10) = Me.qtxtSort11.Text
        iniValues(11) = Me.qtxtSort12.Text
        iniValues(12) = Me.qtxtSort13.Text
        iniValues(13) = Me.qtxtSort14.Text
        iniValues(14) = Me.qtxtSort15.Text
        iniValues(15) = Me.qtxtSort16.Text
        My.Forms.frmSortSelect.ValuesIn = iniValues
        My.Forms.frmSortSelect.ReportTitle = "PE0010 Sort/Break Sequence Key Selection"
        My.Forms.frmSortSelect.Show()
        My.Forms.frmSortSelect.TopMost = True
    End Sub

    Private Sub UpdateSortValues()
        ' Removed first so later raises of ValuesOutReady do not run this routine again.
        RemoveHandler My.Forms.frmSortSelect.ValuesOutReady, AddressOf UpdateSortValues

        ' Indexes 0 to 15 are read directly, so ValuesOut must hold at least sixteen entries.
        Dim outValues() As String = My.Forms.frmSortSelect.ValuesOut
        Me.qtxtSort01.Text = outValues(0)
        Me.qtxtSort02.Text = outValues(1)
        Me.qtxtSort03.Text = outValues(2)
        Me.qtxtSort04.Text = outValues(3)
        Me.qtxtSort05.Text = outValues(4)
        Me.qtxtSort06.Text = outValues(5)
        Me.qtxtSort07.Text = outValues(6)
        Me.qtxtSort08.Text = outValues(7)
        Me.qtxtSort09.Text = outValues(8)
        Me.qtxtSort10.Text = outValues(9)
        Me.qtxtSort11.Text = outValues(10)
        Me.qtxtSort12.Text = outValues(11)
        Me.qtxtSort13.Text = outValues(12)
        Me.qtxtSort14.Text = outValues(13)
        Me.qtxtSort15.Text = outValues(14)
        Me.qtxtSort16.Text = outValues(15)
        With Me.qcbBreak
            ' The previous break text is saved before Clear so that choice can be restored if its
            ' key is still among the sort keys; otherwise the list stays on "* None".
            Dim CurField As String = .Text
            .Clear()
            ' The "* None" entry carries a two-space value, the same width as the padded mnemonics
            ' added below.
            .AddItem("* None", "  ")

            .SelectedIndex = 0


            For Each ValueIn As String In outValues
                ' VB compares a String with Nothing as if it were empty, so both unset and empty
                ' entries are skipped.
                If ValueIn <> Nothing Then
                    For Each sortDict As KeyValuePair(Of String, IMasterfileRetriever) In EntryPoint._SortDictionary
                        Dim fieldID As String = CType(sortDict.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldMnemonic
                        If fieldID = ValueIn Then
                            ' Display text is the mnemonic padded to two characters, then " - "
                            ' and the field name, so "A" gives "A  - Amount"; the item value is
                            ' the padded mnemonic "A ". Items appear in sort-key order.
                            .AddItem(fieldID.PadRight(2, " "c) & " - " & CType(sortDict.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName, fieldID.PadRight(2, " "c))

                            If CurField = fieldID.PadRight(2, " "c) & " - " & CType(sortDict.Value, TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName Then
                                .SelectedIndex = .FindStringExact(CurField)
                            End If

                            ' Stops at the first dictionary match, so each sort key adds at most
                            ' one break item.
                            Exit For
                        End If
                    Next sortDict
                End If
            Next ValueIn
        End With

        ' TopMost is cleared before Close, undoing the setting made when the dialog was shown.
        My.Forms.frmSortSelect.TopMost = False
        My.Forms.frmSortSelect.Close()

    End Sub

    ''' <summary>
    ''' Unknown field IDs return an empty string rather than raising an error.
    ''' </summary>
    Private Function GetFieldName(ByVal FieldID As String) As String
        If EntryPoint.dctMFieldMaster.ContainsKey(FieldID) Then
            Return CType(EntryPoint.dctMFieldMaster(FieldID), TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER).FieldName
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Builds 32 characters: for each of 16 field positions, the two-digit number of the sort box
    ''' that names that field, or "00" if none does. Example: qtxtSort01 names the field at position
    ''' 3 and qtxtSort02 the field at position 1, giving "02", "00", "01" and then thirteen "00".
    ''' </summary>
    Private Function GetSortData() As String
        ' The array has 17 slots, but only slots 0 to 15 are written out, so a field at position
        ' 17 is stored and then dropped.
        Dim tmpSortPos(0 To 16) As String
        Dim tmpSortData As String = ""
        Dim SeqNo As Integer
        Try
            ' Any exception, such as a position outside 1 to 17 making the index out of range, is
            ' swallowed and that box contributes nothing. When two boxes name the same field, the
            ' later box number overwrites the earlier one.
            tmpSortPos(GetFieldPosition(Me.qtxtSort01.Text) - 1) = "01"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort02.Text) - 1) = "02"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort03.Text) - 1) = "03"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort04.Text) - 1) = "04"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort05.Text) - 1) = "05"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort06.Text) - 1) = "06"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort07.Text) - 1) = "07"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort08.Text) - 1) = "08"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort09.Text) - 1) = "09"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort10.Text) - 1) = "10"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort11.Text) - 1) = "11"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort12.Text) - 1) = "12"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort13.Text) - 1) = "13"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort14.Text) - 1) = "14"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort15.Text) - 1) = "15"
        Catch ex As Exception

        End Try

        Try
            tmpSortPos(GetFieldPosition(Me.qtxtSort16.Text) - 1) = "16"
        Catch ex As Exception

        End Try

        For SeqNo = 0 To 15
            ' Slots never assigned are Nothing, which VB compares equal to "", so they are written
            ' as "00".
            If tmpSortPos(SeqNo) = "" Then
                tmpSortData &= "00"
            Else
                tmpSortData &= tmpSortPos(SeqNo)
            End If
        Next
        Return tmpSortData
    End Function


End Class
