' Stand-in for the vendor framework's GUI controls (TELTANORSystem.GUI.Controls), written from the
' program's calls: each control is the matching WinForms control plus the members the designers and
' the code use. Cosmetic designer properties are plain properties; the combo list, the blank date,
' the account mask and the grid helpers work as the program expects.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    Public Class TELTANORTextBox
        Inherits TextBox
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property BackColorOnFocus As Color
        Public Property BackColorOnUnEditable As Color
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property Editable As Boolean = True
        Public Property HasAssociateLabel As Boolean
        Public Property AllowNegativeNumbers As Boolean
        Public Property ContentSpec As TELTANORTextSpec
        Public Property EnforceLowerCase As Boolean
        Public Property EnforceNormalCase As Boolean
        Public Property EnforceUpperCase As Boolean
        Public Property MoneyPrecision As Integer
    End Class

    Public Class TELTANORComboBox
        Inherits ComboBox
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property BackColorOnFocus As Color
        Public Property BackColorOnUnEditable As Color
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property Editable As Boolean = True
        Public Property HasAssociateLabel As Boolean
        Public Property GrowOnGotFocus As Boolean
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        Public Property IsMasterFile As Boolean

        ''' <summary>A list entry: shows DisplayText and carries its Key.</summary>
        Public Class ListItem
            Public ReadOnly Property DisplayText As String
            Public ReadOnly Property Key As String
            Public Sub New(ByVal displayText As String, ByVal key As String)
                Me.DisplayText = displayText : Me.Key = key
            End Sub
            Public Overrides Function ToString() As String
                Return DisplayText
            End Function
        End Class

        ''' <summary>Setting "" blanks the box, a drop-down list's selection included.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal v As String)
                If String.IsNullOrEmpty(v) Then SelectedIndex = -1
                MyBase.Text = v
            End Set
        End Property

        Public Sub AddItem(ByVal displayText As String, ByVal key As String)
            Items.Add(New ListItem(displayText, key))
        End Sub

        ''' <summary>Empties the list and the text.</summary>
        Public Sub Clear()
            Items.Clear()
            Text = ""
        End Sub

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    ''' <summary>A DateTimePicker that can be blank: after ClearDate it shows nothing and its Text is ""
    ''' until a date is set from code or picked by the user.</summary>
    Public Class TELTANORDateTimePicker
        Inherits DateTimePicker
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property BackColorOnFocus As Color
        Public Property BackColorOnUnEditable As Color
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property Editable As Boolean = True
        Public Property HasAssociateLabel As Boolean
        Public Property DateOnError As TELTANORDateOnErrorSpecs
        Public Property DateTimeFormat As TELTANORDateTimeFormat
        Public Property Style As TELTANORDatePickerStyle

        Private _cleared As Boolean
        Private _busy As Boolean
        Private _savedFormat As DateTimePickerFormat
        Private _savedCustomFormat As String

        ' Mono repaints a picker whose Format stays Custom only when asked, hence the Invalidate calls.
        Public Sub ClearDate()
            If _cleared Then Return
            _savedFormat = Format : _savedCustomFormat = CustomFormat
            _cleared = True
            _busy = True
            MyBase.CustomFormat = " "
            MyBase.Format = DateTimePickerFormat.Custom
            _busy = False
            Invalidate()
        End Sub

        Private Sub Unclear()
            If Not _cleared OrElse _busy Then Return
            _cleared = False
            _busy = True
            MyBase.CustomFormat = _savedCustomFormat
            MyBase.Format = _savedFormat
            _busy = False
            Invalidate()
        End Sub

        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(ByVal v As Date)
                MyBase.Value = v
                Unclear()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If _cleared Then Return ""
                Return MyBase.Text
            End Get
            Set(ByVal v As String)
                If String.IsNullOrEmpty(v) Then
                    ClearDate()
                Else
                    MyBase.Text = v
                    Unclear()
                End If
            End Set
        End Property

        ''' <summary>The date shown, or Date.MinValue when blank. Setting Date.MinValue blanks it.</summary>
        Public Property DateOnScreen As Date
            Get
                If _cleared Then Return New Date
                Return MyBase.Value.Date
            End Get
            Set(ByVal v As Date)
                If v = Date.MinValue Then ClearDate() Else Value = v
            End Set
        End Property

        ''' <summary>The date shown as MM/dd/yyyy, or "" when blank.</summary>
        Public ReadOnly Property ValueOnScreen As String
            Get
                If _cleared Then Return ""
                Return MyBase.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            Unclear()
            MyBase.OnValueChanged(e)
        End Sub

        ' Picking the date the blank picker already holds raises no ValueChanged, so closing the
        ' calendar also counts as the user choosing a date.
        Protected Overrides Sub OnCloseUp(ByVal e As EventArgs)
            Unclear()
            MyBase.OnCloseUp(e)
        End Sub
    End Class

    ''' <summary>A masked account editor: FldCount fields of FldLen characters, each followed by its
    ''' FldDelimiter (none after the last, none when ChrW(0) or " "), unentered positions shown as the
    ''' field's FldDefaultFillChar. Setup lays out FldPresetAllFields.</summary>
    Public Class TELTANORAccountClass
        Inherits ComboBox
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property BackColorOnFocus As Color
        Public Property BackColorOnUnEditable As Color
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property Editable As Boolean = True
        Public Property HasAssociateLabel As Boolean
        Public Property AcctTitle As String
        Public Property AllowDropList As Boolean
        Public Property AllowLookUp As Boolean
        Public Property AllowPseudo As Boolean
        Public Property AllowQuestionMark As Boolean
        Public Property AllowQuestionMarksHistory As Boolean
        Public Property DataName As String
        Public Property GrowOnGotFocus As Boolean
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        Public Property IsMasterFile As Boolean
        Public Property PromptChar As Char
        Public Property PseudoMode As Boolean
        Public Property SelLength As Integer
        Public Property SelStart As Integer
        Public Property FldPresetAllFields As String = ""

        Private _fldCount As Integer
        Private _len(16) As Integer
        Private _delim(16) As Char
        Private _fill(16) As Char
        Private _numeric(16) As Boolean
        Private _isSetUp As Boolean

        Private Sub Ensure(ByVal index As Integer)
            If index >= _len.Length Then
                ReDim Preserve _len(index) : ReDim Preserve _delim(index)
                ReDim Preserve _fill(index) : ReDim Preserve _numeric(index)
            End If
        End Sub

        Public Property FldCount As Integer
            Get
                Return _fldCount
            End Get
            Set(ByVal v As Integer)
                _fldCount = Math.Max(0, v)
                Ensure(_fldCount)
            End Set
        End Property

        Public Property FldLen(ByVal index As Integer) As Integer
            Get
                Ensure(index) : Return _len(index)
            End Get
            Set(ByVal v As Integer)
                Ensure(index) : _len(index) = Math.Max(0, v)
            End Set
        End Property

        Public Property FldDelimiter(ByVal index As Integer) As Char
            Get
                Ensure(index) : Return _delim(index)
            End Get
            Set(ByVal v As Char)
                Ensure(index) : _delim(index) = v
            End Set
        End Property

        Public Property FldDefaultFillChar(ByVal index As Integer) As Char
            Get
                Ensure(index) : Return _fill(index)
            End Get
            Set(ByVal v As Char)
                Ensure(index) : _fill(index) = v
            End Set
        End Property

        Public Property FldNumeric(ByVal index As Integer) As Boolean
            Get
                Ensure(index) : Return _numeric(index)
            End Get
            Set(ByVal v As Boolean)
                Ensure(index) : _numeric(index) = v
            End Set
        End Property

        ''' <summary>Forgets the field layout (the Allow* settings are kept).</summary>
        Public Sub ClearAcctInfo()
            _fldCount = 0
            Array.Clear(_len, 0, _len.Length) : Array.Clear(_delim, 0, _delim.Length)
            Array.Clear(_fill, 0, _fill.Length) : Array.Clear(_numeric, 0, _numeric.Length)
            FldPresetAllFields = ""
            _isSetUp = False
        End Sub

        ''' <summary>Applies the layout and shows FldPresetAllFields in it.</summary>
        Public Sub Setup()
            _isSetUp = True
            Text = Build(If(FldPresetAllFields, ""), True, Nothing)
        End Sub

        ''' <summary>Shows the preset again.</summary>
        Public Sub Clear()
            If HasLayout() Then Setup() Else Text = ""
        End Sub

        ''' <summary>The text laid out with delimiters and fill characters.</summary>
        Public Property FormattedText As String
            Get
                If Not HasLayout() Then Return Text
                Return Build(Strip(Text), True, Nothing)
            End Get
            Set(ByVal v As String)
                SetRaw(v)
            End Set
        End Property

        ''' <summary>The field characters without delimiters, padded with the fill characters; ""
        ''' when nothing but fill characters or spaces was entered.</summary>
        Public Property ClipText As String
            Get
                If Not HasLayout() Then Return Text
                Dim entered As Boolean
                Dim raw As String = Build(Strip(Text), False, entered)
                Return If(entered, raw, "")
            End Get
            Set(ByVal v As String)
                SetRaw(v)
            End Set
        End Property

        Private Sub SetRaw(ByVal v As String)
            If HasLayout() Then Text = Build(Strip(v), True, Nothing) Else Text = If(v, "")
        End Sub

        Private Function HasLayout() As Boolean
            If Not _isSetUp Then Return False
            For i As Integer = 0 To _fldCount - 1
                If _len(i) > 0 Then Return True
            Next
            Return False
        End Function

        Private Function HasDelimiter(ByVal i As Integer) As Boolean
            Return i < _fldCount - 1 AndAlso _delim(i) <> ChrW(0) AndAlso _delim(i) <> " "c
        End Function

        Private Function FillChar(ByVal i As Integer) As Char
            Return If(_fill(i) = ChrW(0), " "c, _fill(i))
        End Function

        ''' <summary>Removes the layout's delimiter characters.</summary>
        Private Function Strip(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Dim sb As New StringBuilder()
            For Each c As Char In s
                Dim isDelim As Boolean = False
                For i As Integer = 0 To _fldCount - 1
                    If HasDelimiter(i) AndAlso _delim(i) = c Then isDelim = True : Exit For
                Next
                If Not isDelim Then sb.Append(c)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Lays raw characters into the fields, padding each with its fill character and
        ''' dropping what does not fit; entered tells whether any real character was placed.</summary>
        Private Function Build(ByVal raw As String, ByVal delimited As Boolean, ByRef entered As Boolean) As String
            Dim sb As New StringBuilder()
            Dim p As Integer = 0
            entered = False
            For i As Integer = 0 To _fldCount - 1
                For k As Integer = 1 To _len(i)
                    Dim c As Char = If(p < raw.Length, raw(p), FillChar(i))
                    If c <> FillChar(i) AndAlso c <> " "c Then entered = True
                    sb.Append(c)
                    p += 1
                Next
                If delimited AndAlso HasDelimiter(i) Then sb.Append(_delim(i))
            Next
            Return sb.ToString()
        End Function

        ' On entry a mask showing only fill characters is emptied, so the user types fresh.
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If HasLayout() AndAlso ClipText = "" Then Text = ""
            MyBase.OnEnter(e)
        End Sub

        ' On leaving, the typed characters are laid into the fields.
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If HasLayout() Then
                Dim laidOut As String = Build(Strip(Text), True, Nothing)
                If laidOut <> Text Then Text = laidOut
            End If
            MyBase.OnLeave(e)
        End Sub

        ' "?" is a wildcard the user may type only when AllowQuestionMark is set.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "?"c AndAlso Not AllowQuestionMark Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class TELTANORAccountClassEditingControl
        Inherits TELTANORAccountClass
    End Class

    Public Class TELTANORAccountClassColumn
        Inherits DataGridViewTextBoxColumn
    End Class

    Public Class TELTANORCommandButton
        Inherits Button
        Public Property DisabledImage As Image
        Public Property DisabledImageFileName As String
        Public Property EnabledImage As Image
        Public Property EnabledImageFileName As String
        Public Property HighlightColor As Color
        Public Property HighlightOnMouseHover As Boolean
        Public Property HighlightPattern As DashStyle
        Public Property HighlightRectOffset As Integer
        Public Property HighlightWidth As Single
    End Class

    Public Class TELTANORLabel
        Inherits Label
        Public Property BorderColor As Color
        Public Property BorderDashStyle As DashStyle
        Public Property BorderWidth As Single
        Public Property OnFocusForeColor As Color
        Public Property WillDrawBorder As Boolean
    End Class

    Public Class TELTANORCheckBox
        Inherits CheckBox
        Public Property Editable As Boolean = True
    End Class

    Public Class TELTANORGridNET
        Inherits DataGridView

        Public Enum GridColumnType
            TELTANORTextColumn
            AllTextBox
        End Enum

        ''' <summary>Raised when rows are added, removed or cleared, or a cell value changes.</summary>
        Public Event Dirty(ByVal Reason As String)

        Public Property AllowAddNew As Boolean
        Public Property AutoTabInReadOnlyCell As Boolean
        Public Property ChangeCellOnRightClick As Boolean
        Public Property ColumnType As GridColumnType
        Public Property Editable As Boolean = True
        Public Property FileSaveLocation As String
        Public Property GlobalGLDSYSDistrict As TELTANORSystem.Databases.GLDSYS.DISTRICT
        Public Property GridBold As Boolean
        Public Property GrowingCombo As Boolean
        Public Property HeaderBold As Boolean
        Public Property ImportAllowFixedLengthFile As Boolean
        Public Property ImportAppendData As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportColumns As Integer
        Public Property ImportFileLocation As String
        Public Property ImportFixedLengthFileFilter As String
        Public Property ImportFixedLengthFileFilterCol As Integer
        Public Property ImportMaximumRows As Long
        Public Property ImportProcessEveryAcctLine As Boolean
        Public Property ImportRemoveHeader As Boolean
        Public Property ImportReturnFixedLengthFileRow As Boolean
        Public Property InterceptTabs As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property Persistence As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean
        Public Property ProcessBackTabKeyPressed As Boolean
        Public Property RowHeight As Integer
        Public Property SmartCombo As Boolean

        Private _accountClass As TELTANORAccountClass
        Private _clearing As Boolean
        Private _lastOutputFile As String

        ''' <summary>The account editor that callers set up with the district's account layout.</summary>
        Public ReadOnly Property GlobalAccountClass As TELTANORAccountClass
            Get
                If _accountClass Is Nothing Then _accountClass = New TELTANORAccountClass()
                Return _accountClass
            End Get
        End Property

        Public Property GridFont As Font
            Get
                Return If(DefaultCellStyle.Font, Font)
            End Get
            Set(ByVal v As Font)
                DefaultCellStyle.Font = v
            End Set
        End Property

        Public Property HeaderFont As Font
            Get
                Return If(ColumnHeadersDefaultCellStyle.Font, Font)
            End Get
            Set(ByVal v As Font)
                ColumnHeadersDefaultCellStyle.Font = v
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(ByVal v As Boolean)
                DefaultCellStyle.WrapMode = If(v, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        ''' <summary>The file the last OutputGrid wrote.</summary>
        Public ReadOnly Property LastOutputFile As String
            Get
                Return _lastOutputFile
            End Get
        End Property

        Public Sub AddRow(ByVal n As Integer)
            If n > 0 Then Rows.Add(n)
        End Sub

        Public Sub SetCellValue(ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
            Rows(row).Cells(col).Value = value
        End Sub

        ''' <summary>Makes the row current and scrolls it into view, if it exists.</summary>
        Public Sub GoToRow(ByVal row As Integer)
            If row < 0 OrElse row >= Rows.Count Then Return
            ' Mono's Columns.GetFirstColumn(Visible) finds no column, so the first is looked for here.
            Dim col As DataGridViewColumn = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
            If col IsNot Nothing AndAlso Rows(row).Visible Then CurrentCell = Rows(row).Cells(col.Index)
        End Sub

        Public Sub RemoveRow(ByVal row As Integer)
            If row >= 0 AndAlso row < Rows.Count AndAlso Not Rows(row).IsNewRow Then Rows.RemoveAt(row)
        End Sub

        Public Sub ClearGrid()
            _clearing = True
            Try
                Rows.Clear()
            Finally
                _clearing = False
            End Try
            RaiseEvent Dirty("Cleared")
        End Sub

        Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
            MyBase.OnRowsAdded(e)
            If Not _clearing Then RaiseEvent Dirty("RowAdded")
        End Sub

        Protected Overrides Sub OnRowsRemoved(ByVal e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            If Not _clearing Then RaiseEvent Dirty("RowRemoved")
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If Not _clearing Then RaiseEvent Dirty("CellChanged")
        End Sub

        ' Mono's grid, unlike the framework's, rebuilds its generated columns when its window is
        ' created (a grid first shown after binding) or its binding context changes, which drops
        ' the headers, widths, order and sort glyph set after binding; they are kept across it.
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            Dim kept As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).ToList()
            MyBase.OnHandleCreated(e)
            RestoreLayout(kept)
        End Sub

        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            Dim kept As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).ToList()
            MyBase.OnBindingContextChanged(e)
            RestoreLayout(kept)
        End Sub

        Private Sub RestoreLayout(ByVal kept As List(Of DataGridViewColumn))
            For Each old As DataGridViewColumn In kept
                If Not Columns.Contains(old.Name) Then Continue For
                Dim col As DataGridViewColumn = Columns(old.Name)
                col.HeaderText = old.HeaderText
                col.HeaderCell.Style = old.HeaderCell.Style
                col.HeaderCell.SortGlyphDirection = old.HeaderCell.SortGlyphDirection
                col.MinimumWidth = old.MinimumWidth
                col.Width = old.Width
                ' Mono takes any display index and renumbers the columns by it: this one goes last.
                col.DisplayIndex = Columns.Count
            Next
        End Sub

        ''' <summary>Writes the visible columns, in display order, with a header row, to a CSV file in
        ''' the output folder, and tells the user where it went.</summary>
        Public Sub OutputGrid()
            Dim cols As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)() _
                .Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            Dim sb As New StringBuilder()
            sb.Append(String.Join(",", cols.Select(Function(c) CsvField(c.HeaderText)))).Append(vbCrLf)
            For Each r As DataGridViewRow In Rows
                If r.IsNewRow Then Continue For
                sb.Append(String.Join(",", cols.Select(Function(c) CsvField(Convert.ToString(r.Cells(c.Index).FormattedValue))))).Append(vbCrLf)
            Next
            Dim fileName As String = Path.Combine(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.OutputFolder(),
                                                  "GridOutput_" & DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") & ".csv")
            File.WriteAllText(fileName, sb.ToString())
            _lastOutputFile = fileName
            MsgBox("Grid output written to " & fileName, MsgBoxStyle.Information)
        End Sub

        Private Shared Function CsvField(ByVal s As String) As String
            If s Is Nothing Then Return ""
            If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
            Return s
        End Function
    End Class

End Namespace
