Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases

''' <summary>
''' The program's globals: the settings read at start-up and written on exit, the district
''' dictionaries, presets, and the small helpers the forms share.
''' </summary>
Module modGlobal

#Region "Enums"
    Friend Enum Program_Modes
        Lookup
        Add
    End Enum

    Friend Enum ColorMode
        WindowsColors
        CustomColors
    End Enum
#End Region

#Region "Settings"
    ''' <summary>
    ''' Every setting, sizes, positions, counts and dates included, is held as text, so code that
    ''' uses one as a number must convert it first and handle a value that is empty or not numeric.
    ''' </summary>
    Friend SettingsAdvancedSearch10Name As String
    Friend SettingsAdvancedSearch10Value As String
    Friend SettingsAdvancedSearch1Name As String
    Friend SettingsAdvancedSearch1Value As String
    Friend SettingsAdvancedSearch2Name As String
    Friend SettingsAdvancedSearch2Value As String
    Friend SettingsAdvancedSearch3Name As String
    Friend SettingsAdvancedSearch3Value As String
    Friend SettingsAdvancedSearch4Name As String
    Friend SettingsAdvancedSearch4Value As String
    Friend SettingsAdvancedSearch5Name As String
    Friend SettingsAdvancedSearch5Value As String
    Friend SettingsAdvancedSearch6Name As String
    Friend SettingsAdvancedSearch6Value As String
    Friend SettingsAdvancedSearch7Name As String
    Friend SettingsAdvancedSearch7Value As String
    Friend SettingsAdvancedSearch8Name As String
    Friend SettingsAdvancedSearch8Value As String
    Friend SettingsAdvancedSearch9Name As String
    Friend SettingsAdvancedSearch9Value As String
    Friend SettingsAppSettingsManagerSavedBytesCountU As String
    Friend SettingsExpandedNodes As String
    Friend SettingsHatch16Colors As String
    Friend SettingsHatchColors As String
    Friend SettingsMainFormGridColBUWidth As String
    Friend SettingsMainFormGridColGWidth As String
    Friend SettingsMainFormGridColIDWidth As String
    Friend SettingsMainFormGridColLGWidth As String
    Friend SettingsMainFormGridColNameWidth As String
    Friend SettingsMainFormGridColRCWidth As String
    Friend SettingsMainFormGridColSiteWidth As String
    Friend SettingsMainFormGridColTYWidth As String
    Friend SettingsMainFormGridColTerminatedWidth As String
    Friend SettingsMainFormGridColWorkPhoneWidth As String
    Friend SettingsMainFormHeight As String
    Friend SettingsMainFormLocationX As String
    Friend SettingsMainFormLocationY As String
    Friend SettingsMainFormTreeWidth As String
    Friend SettingsMainFormWidth As String
    Friend SettingsNumberOfRecentlyViewedEmployees As String
    Friend SettingsPERSFormColCount As String
    Friend SettingsPERSFormHeight As String
    Friend SettingsPERSFormLocationX As String
    Friend SettingsPERSFormLocationY As String
    Friend SettingsPERSFormWidth As String
    Friend SettingsPYHDATEEndDate As String
    Friend SettingsPYHDATEStartDate As String
    Friend SettingsRecentlyViewedEmployeesManagerSavedBytesCount As String
    Friend SettingsSTRSFormColCount As String
    Friend SettingsSTRSFormHeight As String
    Friend SettingsSTRSFormLocationX As String
    Friend SettingsSTRSFormLocationY As String
    Friend SettingsSTRSFormWidth As String
    Friend SettingsSaveEmployeeHistoryList As String
    ''' <summary>
    ''' These two arrays stay Nothing until they are assigned, so code must check for Nothing before
    ''' reading their length or an element.
    ''' </summary>
    Friend SettingsSTRSFormColWidths() As String
    Friend SettingsPERSFormColWidths() As String
    Friend SettingsActivateWindowOnMouseHover As Boolean
    Friend SettingsAutoHighlightRequiredFields As Boolean
    ''' <summary>
    ''' The three dictionaries are created empty when the module loads, so a lookup must check for
    ''' the key first.
    ''' </summary>
    Friend SettingsQuikPeekColumnOrderDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekColumnWidthDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDimensionsDictionary As New Dictionary(Of String, String)
    Friend ClearSettingsOnExit As Boolean = False
#End Region

#Region "Variables"
    ''' <summary>
    ''' GetDistrict casts every value in _DistrictsDictionary to GLDSYS.DISTRICT, so any other
    ''' IMasterfileRetriever stored there makes that cast throw InvalidCastException.
    ''' </summary>
    Friend _DistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CSSFDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _dtM_Field_Master As New DataTable
    ''' <summary>
    ''' GetDistrict sets this field again on every call, and also returns it, so it only ever holds
    ''' the result of the latest lookup.
    ''' </summary>
    Friend CurrentDistRecord As GLDSYS.DISTRICT
    ''' <summary>
    ''' Kept equal to CurrentDistRecord IsNot Nothing after each GetDistrict call.
    ''' </summary>
    Friend _booDistrictFound As Boolean = False

    ' Report presets are kept under this system name.
    Friend Const PresetSystem As String = "GLD"
    Friend Preset As New BulkTagPreset

    ''' <summary>
    ''' The three default arrays have four entries each and line up by index: entry 0 of
    ''' _DefaultHatchColors goes with entry 0 of _DefaultHatchForeColors, and so on.
    ''' </summary>
    Friend _DefaultHatchColors() As Color = {Color.LightYellow, Color.LightCyan, Color.LightGreen, Color.MistyRose}
    Friend _DefaultHatch16Colors() As Color = {Color.Yellow, Color.Cyan, Color.Lime, Color.Pink}
    Friend _DefaultHatchForeColors() As Color = {Color.Black, Color.Black, Color.Black, Color.Black}
    ''' <summary>
    ''' The working arrays are clones, so changing an entry here leaves the defaults untouched.
    ''' Color is a structure, so each element is copied.
    ''' </summary>
    Friend _HatchColors() As Color = CType(_DefaultHatchColors.Clone(), Color())
    Friend _Hatch16Colors() As Color = CType(_DefaultHatch16Colors.Clone(), Color())
    Friend _HatchForeColors() As Color = CType(_DefaultHatchForeColors.Clone(), Color())
    ''' <summary>
    ''' There is no separate default for the 16-colour fore colours, so this array also starts as a
    ''' copy of _DefaultHatchForeColors.
    ''' </summary>
    Friend _Hatch16ForeColors() As Color = CType(_DefaultHatchForeColors.Clone(), Color())
#End Region

#Region "Methods"
    ''' <summary>
    ''' A two-digit year as four digits: "27" gives "2027", "95" gives "1995". A four-digit year is
    ''' returned as it is.
    ''' </summary>
    Friend Function getFullYear(ByVal year As String) As String
        year = Trim(year)
        ' Input that is not exactly two characters after trimming, or is not numeric, comes back
        ' trimmed but otherwise unchanged: " 2027 " gives "2027", and "" gives "".
        If year.Length <> 2 OrElse Not IsNumeric(year) Then Return year
        ' The cut-off is 50: "49" gives 2000 + 49 = "2049", and "50" gives 1900 + 50 = "1950".
        Return CStr(If(CInt(year) < 50, 2000, 1900) + CInt(year))
    End Function

    ''' <summary>True for a cleared date picker's date (no date) and for the 12/31/1899 empty date.</summary>
    Friend Function isZeroDate(ByVal theDate As Date) As Boolean
        ' The Date.MinValue test compares the full value, time included. The 1899 test compares
        ' only the date part, so any time on 12/31/1899 also counts as empty.
        Return theDate = Date.MinValue OrElse theDate.Date = New Date(1899, 12, 31)
    End Function

    Friend Function ZeroPad(ByVal value As String, ByVal length As Integer) As String
        ' PadLeft only ever adds zeros and never cuts, so ZeroPad("12", 4) gives "0012" while
        ' "12345" comes back as it is.
        Return Trim(value).PadLeft(length, "0"c)
    End Function

    Friend Function ProcessSiteNumber(ByVal site As String) As String
        Return ZeroPad(site, 4)
    End Function

    ''' <summary>An account as its characters alone: the delimiters are taken out.</summary>
    Friend Function StripAcct(ByVal account As String) As String
        ' Only letters, digits and the "?" wildcard are kept, so "10-200.3?" becomes "102003?". A
        ' Nothing account throws NullReferenceException at the For Each.
        Dim result As New System.Text.StringBuilder()
        For Each c As Char In account
            If Char.IsLetterOrDigit(c) OrElse c = "?"c Then result.Append(c)
        Next
        Return result.ToString()
    End Function

    ''' <summary>
    ''' The district record of the district and year, or Nothing. It also becomes CurrentDistRecord.
    ''' </summary>
    Friend Function GetDistrict(ByVal district As String, ByVal year As String) As GLDSYS.DISTRICT
        ' Clearing the field first makes a lookup that finds nothing return Nothing, instead of
        ' leaving the record from an earlier call in place.
        CurrentDistRecord = Nothing
        ' The loop does not stop at a match, so if several entries match, the last one enumerated
        ' wins.
        For Each entry As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary
            Dim theDist As GLDSYS.DISTRICT = CType(entry.Value, GLDSYS.DISTRICT)
            ' No trimming or padding is done, so "1" does not match a district number of "01".
            If theDist.No = district AndAlso theDist.YrNo = year Then CurrentDistRecord = theDist
        Next
        _booDistrictFound = CurrentDistRecord IsNot Nothing
        Return CurrentDistRecord
    End Function

    ''' <summary>The 1-based slot position of a field mnemonic in the district's account layout.</summary>
    Friend Function GetFieldPosition(ByVal mnemonic As String) As Integer
        Return EntryPoint._FieldPositions(mnemonic)
    End Function

    ''' <summary>Every control on the form, nested ones included.</summary>
    Friend Function getAllControlsOnForm(ByVal fForm As Form) As ArrayList
        Dim all As New ArrayList
        ' The queue walks the controls breadth-first: all top-level controls come first, then
        ' their children, level by level. Controls inside panels and group boxes are included, and
        ' the form itself is not.
        Dim pending As New Queue(Of Control)(fForm.Controls.Cast(Of Control)())
        Do While pending.Count > 0
            Dim c As Control = pending.Dequeue()
            all.Add(c)
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        Loop
        Return all
    End Function
#End Region

End Module
