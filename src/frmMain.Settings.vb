' Partial part of the main form that builds the window at startup and saves its settings on the
' way out. LoadMe fetches the link nodes, resolves the module security flag once, downgrades link
' flags to match it, builds the tree and records which nodes start expanded. SaveSettings queues
' name/value updates on QSSXDSProxy and flushes them with one UpdateSettings call at the end. When
' the application settings manager has changed, SaveAppSettingsManager first reads three
' serialized files and stores them through SerializedObjectSaver, and their byte counts are queued
' as well. The remaining helpers flatten link nodes, dictionaries and tree nodes into "|"- or
' "#"-delimited strings.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Collections.Generic
Imports System.Data.Sql
Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.DataFormTemplatesAndClasses
Imports TELTANORSystem.Labler
Imports TELTANORSystem.Preferences
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORCoreUtils
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.TELTANORStringUtils
Imports TELTANORSystem.TELTANORNetBase.TELTANORToken
Imports TELTANORSystem.TELTANORNetBase.TELTANORTreeUtils
Imports TELTANORSystem.TELTANORNetBase.TELTANORWindowHelper
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy
Imports TELTANORSystem.SearchTemplatesandClasses
Imports TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

#Region " Declarations "


#End Region

#Region " Form Setup "

    ''' <summary>
    ''' Builds the main window in a fixed order: link nodes first, then icons, toolbar, status
    ''' strips and delegates, then security, and only then the tree and saved settings, because
    ''' SetupTree and TagNodes consume _LinkNodes after EnforceGlobalSecurity has adjusted their
    ''' flags.
    ''' </summary>
    Private Sub LoadMe()
        ' call basic function to show status.
        DisplayStatus(Nothing)

        ' Close progress window.
        CloseProgress()

        ' Show Wait form/message to user
        frmWait.WaitMessage = "Loading main window. Please wait.."

        ' The second, guarded Show below runs only if the form is still not visible, and any
        ' failure there is swallowed so startup goes on.
        frmWait.Show(Me)

        Try
            If Not frmWait.Visible Then
                frmWait.Show(Me)
            End If
        Catch ex As Exception

        End Try

        ' build an array of linknodes
        Application.DoEvents()

        ' search flag will ensure that the node clicking event will 
        ' not reset the button image and states.
        _IsSearching = True

        ' _IsSearching is held True across this retrieval so that node-click handlers that fire
        ' meanwhile leave button images and states alone.
        _LinkNodes = LinkNode.RetrieveAll(EntryPoint._MySocketProxy)

        ' Search completed.
        _IsSearching = False

        ' Get the menu items set up
        ' with their appropriate icons (ImageLists are used)
        SetupMenuIcons()

        ' Get the toolbar set up.
        SetupToolbar()

        SetUpOtherIcons()

        ' Set up the status strips.
        setUpStatusStrips()

        ' The security flag is resolved at most once; after _GlobalSecFlagResolved is set, later
        ' calls to LoadMe reuse __GlobalSecurityFlag.
        RegisterEventDelegates()

        ' Resolve __GlobalSecurityFlag (formerly via ParamFormSecurity) if not already resolved.
        If Not _GlobalSecFlagResolved Then

            ' Need to request for module user security before retrieving.
            SecurityRequestForModule("GLD", "MPE")

            ' The retrieve must follow the request for the same module codes, and the access flag
            ' read next depends on both.
            SecurityRetrieveForModule("GLD", "MPE", False, True)

            ' Get the security flag for this module and set (used by Toolbar).
            __GlobalSecurityFlag = SecurityRetrieveAccessFlag("GLD", "MPE", "", True)
            _GlobalSecFlagResolved = True
        End If

        ' Runs on every load, even when the flag was resolved earlier, so freshly retrieved link
        ' nodes are always downgraded before the tree is built.
        EnforceGlobalSecurity()

        ' set the treeview up
        SetupTree(_LinkNodes, False)

        ' tag relevant nodes with xds parameters
        ' for user clicks
        TagNodes()

        ' load window state settings saved from before.
        LoadSettings()

        ' Captured after LoadSettings has restored the window, so this string reflects the tree as
        ' the user will see it on startup.
        SettingsExpandedNodes = GetExpandedNodesString()

        ' Force close any wait form.
        Try
            frmWait.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lowers each link whose SecurityFlag is "W" to "R" unless the global flag is also "W"; links
    ''' with any other flag, or with none, are left unchanged.
    ''' </summary>
    Private Sub EnforceGlobalSecurity()

        If _LinkNodes Is Nothing Then Exit Sub

        ' A blank or missing global flag counts as "R", so in that case every "W" link becomes
        ' "R"; for example, global "W" keeps a "W" link, while global "R" or "" turns it into "R".
        Dim globalflag As String = Trim(__GlobalSecurityFlag)
        If String.IsNullOrEmpty(globalflag) Then
            globalflag = "R"
        End If

        For Each link As LinkNode In _LinkNodes
            If (link.SecurityFlag IsNot Nothing) Then

                If (link.SecurityFlag = "W") Then

                    If (globalflag IsNot Nothing AndAlso globalflag <> "W") Then
                        link.SecurityFlag = "R"

                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Maps each byte to one character with Chr, so the string length equals the byte count, and
    ''' returns Nothing when any exception occurs.
    ''' </summary>
    Private Function ByteArrayToString(ByVal byteArray As Byte()) As String
        Try
            Dim ctr As Integer = byteArray.Length
            If byteArray Is Nothing Then
                Return New String(CChar(Space(1)), ctr)
            End If

            Dim builder As New System.Text.StringBuilder()


            For Each b As Byte In byteArray
                builder.Append(Chr(b))

            Next


            Return builder.ToString()


        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Converts with ASCIIEncoding, so any character above 127 becomes a '?' byte.
    ''' </summary>
    Private Function StringToByteArray(ByVal str As String) As Byte()
        Dim enc As New System.Text.ASCIIEncoding()
        Return enc.GetBytes(str)
    End Function


    ''' <summary>
    ''' Serializes the settings manager to three files (G, D and U), reads each one back whole,
    ''' keeps the raw bytes in _SaveBytesG/_SaveBytesD/_SaveBytesU for SaveSettings, and stores each
    ''' as a string under its own key.
    ''' </summary>
    Private Sub SaveAppSettingsManager()

        ApplicationSettingsManager.Serialize(_myAppSettingsMgr)

        Dim fileStream As FileStream
        Dim mySOP As New SerializedObjectSaver(EntryPoint._MySocketProxy)
        Dim str As String = Nothing
        Dim FileSpec As String

        FileSpec = ApplicationSettingsManager.SerializationFolder & "ApplicationSettingsManagerG.asm"
        Dim bytesG() As Byte
        Try
            ' When a file cannot be opened the method returns at once, so later files are not
            ' saved and their _SaveBytes fields keep whatever values they held before.
            fileStream = New FileStream(FileSpec, FileMode.Open, FileAccess.Read)
        Catch ex As Exception

            Return
        End Try

        ' Sizes the buffer to the file length; a 10-byte file gives indexes 0 to 9.
        ReDim bytesG(fileStream.Length - 1)
        Dim bytesRead As Integer = fileStream.Read(bytesG, 0, fileStream.Length)

        _SaveBytesG = bytesG

        str = ByteArrayToString(bytesG)

        Try
            fileStream.Close()

        Catch ex As Exception

        End Try

        ' The G file is stored under a single fixed key shared by everyone.
        mySOP.SaveSerializedObject("$GLOBALHRCART$", "ALLSETTINGS", str)

        ' Save to DB certain fields
        str = Nothing
        FileSpec = ApplicationSettingsManager.SerializationFolder & "ApplicationSettingsManagerD.asm"

        Try
            fileStream = New FileStream(FileSpec, FileMode.Open, FileAccess.Read)
        Catch ex As Exception
            Return
        End Try
        Dim bytesD() As Byte
        ReDim bytesD(fileStream.Length - 1)
        bytesRead = fileStream.Read(bytesD, 0, fileStream.Length)
        _SaveBytesD = bytesD
        str = ByteArrayToString(bytesD)

        Try
            fileStream.Close()

        Catch ex As Exception

        End Try

        ' The D file's key ends with UserDiNo, so there is one entry for each value of that
        ' property.
        Dim keyName As String = "$GLOBALHRCARTDI" & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo

        mySOP.SaveSerializedObject(keyName, "ALLSETTINGS", str)


        str = Nothing
        FileSpec = ApplicationSettingsManager.SerializationFolder & "ApplicationSettingsManagerU.asm"

        Try
            fileStream = New FileStream(FileSpec, FileMode.Open, FileAccess.Read)
        Catch ex As Exception
            Return
        End Try
        Dim bytesU() As Byte
        ReDim bytesU(fileStream.Length - 1)
        bytesRead = fileStream.Read(bytesU, 0, fileStream.Length)
        _SaveBytesU = bytesU
        str = ByteArrayToString(bytesU)

        Try
            fileStream.Close()

        Catch ex As Exception

        End Try


        ' The U file's key ends with the trimmed UserName, giving one entry for each user.
        keyName = "$GLOBALHRCART@" & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName.Trim()

        mySOP.SaveSerializedObject(keyName, "ALLSETTINGS", str)

    End Sub


    ''' <summary>
    ''' Sets up the status strips.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setUpStatusStrips()

        ' Set up the status strips and initialize its contents.
        _SSManager = New TELTANORNetBase.TELTANORStatusStripManager(Me)

        ' Positional flags choose which status-strip panels exist; the progress panel is kept in
        ' tspStatus for later progress display.
        _SSManager.SetUpStatusStrips(True, True, True, True, False, _
        True, True, True, True, TELTANORStatusStripMode.TELTANORMode, DATA_FORM_MODE.HISTORY_VIEW_MODE)

        tspStatus = _SSManager.ProgressbarPanel

    End Sub

    ''' <summary>
    ''' Hot-key menu items carry their TreeNode in Tag; the right-click flag is cleared first so
    ''' HandleNodeLeftClick does not discard this call as a right click.
    ''' </summary>
    Private Sub HandleHotKeyAction(ByVal sender As Object, ByVal e As System.EventArgs)
        _UserRightClicked = False
        Dim tnTheNode As TreeNode
        tnTheNode = CType(DirectCast(sender, ToolStripMenuItem).Tag, TreeNode)
        HandleNodeLeftClick(tnTheNode)

    End Sub


    ''' <summary>
    ''' Returns the first link whose trimmed MasterFileID equals the trimmed argument, or Nothing if
    ''' there is no match, no list or no ID.
    ''' </summary>
    Friend Function getLinkNodeFromMasterFileID(ByVal mfID As String) As LinkNode

        If _LinkNodes Is Nothing Then
            Return Nothing
        End If

        If mfID Is Nothing Then

            Return Nothing

        End If

        Dim linkCandidate As LinkNode = Nothing

        For Each link As LinkNode In _LinkNodes

            If (Trim(link.MasterFileID) = Trim(mfID)) Then

                linkCandidate = link
                Exit For

            End If

        Next

        Return linkCandidate

    End Function

    ''' <summary>
    ''' Both the right-click and the checkbox flags are one-shot: each suppresses a single click and
    ''' is then reset, so the next click is handled normally.
    ''' </summary>
    Private Sub HandleNodeLeftClick(ByVal node As TreeNode)

        ' set up params and show form

        Dim tNode As TreeNode

        If _UserRightClicked Then
            _UserRightClicked = False
            Exit Sub
        End If

        If node Is Nothing Then
            Exit Sub
        End If

        tNode = node


        If Not _UserClickedOnCheckBox Then

            ' Root nodes are ignored, as are children of a parent whose Tag contains "M"; the Tag
            ' of every other node must be a String, because Contains is called on it.
            If Not (tNode.Parent Is Nothing) Then
                If Not ((CType(tNode.Parent.Tag, String)).Contains("M")) Then

                    ' A Tag containing "M" only records the node text; any other tag opens its
                    ' data form and becomes LastNode.
                    If CType(tNode.Tag, String).Contains("M") Then

                        ' a menu item.
                        If Not (tNode Is Nothing) Then
                            If tNode.Parent Is Nothing Then

                                _CurrNodeText = Nothing

                            Else

                                _CurrNodeText = tNode.Text

                            End If

                        End If

                    Else

                        ' user has clicked on form to invoke
                        ' Handle Data code

                        LastNode = tNode
                        LoadDataFormForNodes(tNode)

                    End If

                End If

            End If

        Else

            _UserClickedOnCheckBox = False

        End If

    End Sub

    Private Sub PrintForm()

        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub


    ''' <summary>
    ''' Parses the settings string into the number of npmacro members and their 
    ''' associated cols list
    ''' </summary>
    ''' <param name="settingsString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNumberOfMacroMembersFromSettingsString(ByVal settingsString As String) As Integer
        ' Adds up the "#"-separated columns after ">" in each "|" segment; for
        ' "1-3631-3631-3631-3631>89#84#64#101" the right part "89#84#64#101" gives 4. Every
        ' segment needs a ">", or index 1 does not exist.
        Dim theCount As Integer = 0
        If String.IsNullOrEmpty(settingsString) Then
            Return 0
        End If

        '1-3631-3631-3631-3631>89#84#64#101

        Dim theMacroStrings() As String = Split(settingsString, "|")

        For Each macString As String In theMacroStrings
            Dim macCols() As String
            macCols = Split(Split(macString, ">")(1), "#")
            theCount += macCols.Length
        Next

        Return theCount
    End Function

    ''' <summary>
    ''' Adds each setting to QSSXDSProxy's pending list and writes them all with the single
    ''' UpdateSettings call at the end, so a value is stored only if it was added before that call.
    ''' </summary>
    Private Sub SaveSettings()

        ' When settings are to be cleared, one update with empty section and key is queued and
        ' flushed, and the method then returns without saving anything else.
        If ClearSettingsOnExit Then
            ' Reset settings so they are not saved on exit.
            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("", "", "", CStr(True), False)

            ' Still needs to update settings.
            ' To delete the recorded settings from now,
            TELTANORNetBase.QSSXDSProxy.UpdateSettings()

            Exit Sub

        End If

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PYHDATESTART", SettingsPYHDATEStartDate, "PYHDATE settings form - start date", False)
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PYHDATEEND", SettingsPYHDATEEndDate, "PYHDATE settings form - end date", False)

        ' The ten search names are written only when SaveAdvancedSearches has marked them changed.
        If Me.HasAdvancedSearchChanged Then

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME1", SettingsAdvancedSearch1Name, "AdvancedSearchName1", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME2", SettingsAdvancedSearch2Name, "AdvancedSearchName2", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME3", SettingsAdvancedSearch3Name, "AdvancedSearchName3", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME4", SettingsAdvancedSearch4Name, "AdvancedSearchName4", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME5", SettingsAdvancedSearch5Name, "AdvancedSearchName5", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME6", SettingsAdvancedSearch6Name, "AdvancedSearchName6", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME7", SettingsAdvancedSearch7Name, "AdvancedSearchName7", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME8", SettingsAdvancedSearch8Name, "AdvancedSearchName8", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME9", SettingsAdvancedSearch9Name, "AdvancedSearchName9", False)

            TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ADVSEARCHNAME10", SettingsAdvancedSearch10Name, "AdvancedSearchName10", False)

        End If

        ' Location, size and splitter distance are taken from the live form at save time, not from
        ' values loaded earlier.
        SettingsMainFormLocationX = Me.Location.X.ToString
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainFormLocationX", SettingsMainFormLocationX, "MainFormLocationX", False)

        SettingsMainFormLocationY = Me.Location.Y.ToString
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainFormLocationY", SettingsMainFormLocationY, "MainFormLocationY", False)

        SettingsMainFormWidth = Me.Width.ToString
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainFormWidth", SettingsMainFormWidth, "MainFormWidth", False)

        SettingsMainFormHeight = Me.Height.ToString
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainFormHeight", SettingsMainFormHeight, "MainFormHeight", False)

        SettingsMainFormTreeWidth = Me.SplitContainer1.SplitterDistance.ToString()
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainFormTreeWidth", SettingsMainFormTreeWidth, "MainFormTreeWidth", False)


        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ActivateOnMouseHover", SettingsActivateWindowOnMouseHover.ToString(), "ActivateWindowOnMouseHover", False)
        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "HighlightRequiredFields", SettingsAutoHighlightRequiredFields.ToString(), "AutoHighlightRequiredFields", False)


        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "STRSFormLocationX", SettingsSTRSFormLocationX, "STRSFormLocationX", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "STRSFormLocationY", SettingsSTRSFormLocationY, "STRSFormLocationY", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "STRSFormWidth", SettingsSTRSFormWidth, "STRSFormWidth", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "STRSFormHeight", SettingsSTRSFormHeight, "STRSFormHeight", False)


        ' Widths are saved only when the column count is numeric and the width array exists; the
        ' loop follows the array length, giving keys STRSFormColWidths0, STRSFormColWidths1 and so
        ' on.
        If IsNumeric(SettingsSTRSFormColCount) AndAlso SettingsSTRSFormColWidths IsNot Nothing Then
            For ictr As Integer = 0 To SettingsSTRSFormColWidths.Length - 1
                TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "STRSFormColWidths" & Format(ictr, ""), SettingsSTRSFormColWidths(ictr), "STRSFormColWidths" & Format(ictr, ""), False)
            Next
        End If


        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PERSFormLocationX", SettingsPERSFormLocationX, "PERSFormLocationX", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PERSFormLocationY", SettingsPERSFormLocationY, "PERSFormLocationY", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PERSFormWidth", SettingsPERSFormWidth, "PERSFormWidth", False)

        TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PERSFormHeight", SettingsPERSFormHeight, "PERSFormHeight", False)


        ' Same rule as the STRS widths, under keys PERSFormColWidths0 and up.
        If IsNumeric(SettingsPERSFormColCount) AndAlso SettingsPERSFormColWidths IsNot Nothing Then
            For ictr As Integer = 0 To SettingsPERSFormColWidths.Length - 1
                TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "PERSFormColWidths" & Format(ictr, ""), SettingsPERSFormColWidths(ictr), "PERSFormColWidths" & Format(ictr, ""), False)
            Next
        End If


        ' The flag is cleared before saving, so a later call writes these settings again only if
        ' something sets it once more.
        If _HasAppSettingsManagerChanged Then
            _HasAppSettingsManagerChanged = False
            ' With no previous LastSettings a default personal set named "Default" is created;
            ' otherwise LastSettings becomes a clone of CurrSettings.
            If _myAppSettingsMgr.LastSettings Is Nothing Then
                _myAppSettingsMgr.LastSettings = New ApplicationSettings(ApplicationSettings.ApplicationSettingsCategory.PersonalSettings, "Default")
            Else

                _myAppSettingsMgr.LastSettings = CType(_myAppSettingsMgr.CurrSettings.Clone(), ApplicationSettings)

            End If

            ' The settings object is saved first, and then SaveAppSettingsManager fills the three
            ' byte arrays whose lengths are queued next.
            _myAppSettingsMgr.LastSettings.Save()

            ' Serialize the object.
            SaveAppSettingsManager()



            ' now get the serialized bytes
            ' We will save them in the db as 3 entries each for me.username & me.usersecurityinitials: 
            ' User, SecInitials, And Global

            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ALLSETTINGSLENGTH_G", _SaveBytesG.Length.ToString, "No of bytes in the serialized file", False)

            ' Each length is stored next to its data so the stored byte count can be compared with
            ' the string saved for that file.
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ALLSETTINGSLENGTH_D", _SaveBytesD.Length.ToString, "No of bytes in the serialized file", False)

            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "ALLSETTINGSLENGTH_U", _SaveBytesU.Length.ToString, "No of bytes in the serialized file", False)

        End If


        ' When no value is set, "True" is used for this setting.
        If (SettingsSaveEmployeeHistoryList Is Nothing) Then
            SettingsSaveEmployeeHistoryList = True.ToString()
        End If

        ' Saving to ssNetSettings table.
        TELTANORNetBase.QSSXDSProxy.UpdateSettings()

    End Sub

    ''' <summary>
    ''' Writes the ten search values at once through the large-string saver instead of the settings
    ''' queue, then sets the flag so that the next SaveSettings also writes the ten names.
    ''' </summary>
    Friend Sub SaveAdvancedSearches()

        Dim msg As String = Nothing

        msg = SettingsAdvancedSearch1Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL1", msg, "AdvancedSearchVal1")

        msg = SettingsAdvancedSearch2Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL2", msg, "AdvancedSearchVal2")

        msg = SettingsAdvancedSearch3Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL3", msg, "AdvancedSearchVal3")

        msg = SettingsAdvancedSearch4Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL4", msg, "AdvancedSearchVal4")

        msg = SettingsAdvancedSearch5Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL5", msg, "AdvancedSearchVal5")

        msg = SettingsAdvancedSearch6Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL6", msg, "AdvancedSearchVal6")

        msg = SettingsAdvancedSearch7Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL7", msg, "AdvancedSearchVal7")

        msg = SettingsAdvancedSearch8Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL8", msg, "AdvancedSearchVal8")

        msg = SettingsAdvancedSearch9Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL9", msg, "AdvancedSearchVal9")

        msg = SettingsAdvancedSearch10Value

        EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", "ADVSEARCHVAL10", msg, "AdvancedSearchVal10")

        HasAdvancedSearchChanged = True

    End Sub

    ''' <summary>
    ''' Collects links with a non-blank MasterFileID, growing the array one slot at a time; it
    ''' returns Nothing when none qualify. Trim turns a missing ID into "", so such links are left
    ''' out.
    ''' </summary>
    Private Function getDataFormLinks() As LinkNode()

        Dim links As LinkNode() = Nothing

        Dim ctr As Integer = 0

        For Each link As LinkNode In _LinkNodes
            If Trim(link.MasterFileID).Length > 0 Then
                ReDim Preserve links(ctr)
                links(ctr) = link
                ctr += 1
            End If

        Next

        Return links

    End Function


    ''' <summary>
    ''' Joins the trimmed IDs of up to count links starting at startIdx, using "|"; indexes past the
    ''' end are skipped, so with 5 links, start 3 and count 4 only indexes 3 and 4 are used, giving
    ''' "id3|id4".
    ''' </summary>
    Private Function getDataFormLinkIDStringForSaving(ByVal theLinks() As LinkNode, ByVal startIdx As Integer, ByVal count As Integer) As String
        Dim sb As New System.Text.StringBuilder

        If theLinks Is Nothing Then
            Return Nothing
        End If

        For ctr As Integer = 0 To count - 1
            If (ctr + startIdx) <= UBound(theLinks) Then
                sb.Append(Trim(theLinks(ctr + startIdx).MasterFileID))
                sb.Append("|")
            End If
        Next

        ' Drops the trailing "|"; when nothing was added the result is "".
        If sb.Length > 0 Then
            sb.Remove(sb.Length - 1, 1)
        End If

        Return sb.ToString()

    End Function


    ''' <summary>
    ''' Returns string of key of dictionary with pipe delimiters.
    ''' </summary>
    Private Function GetQuikPeekColumnOrderDictionaryKeysString() As String

        ' Keys come out in dictionary enumeration order, joined by "|"; an empty dictionary gives
        ' "" because Trim turns Nothing into "".
        Dim keys As Dictionary(Of String, String).KeyCollection = SettingsQuikPeekColumnOrderDictionary.Keys
        Dim sb As New System.Text.StringBuilder
        Dim str As String = Nothing

        For Each key As String In keys
            sb.Append(key & "|")
        Next

        If sb.Length > 0 Then
            sb.Remove(sb.Length - 1, 1)
            str = sb.ToString()
        End If

        Return Trim(str)

    End Function

    Private Function GetQuikPeekColumnWidthDictionaryKeysString() As String

        ' Same joining as the column-order version, applied to the width dictionary.
        Dim keys As Dictionary(Of String, String).KeyCollection = SettingsQuikPeekColumnWidthDictionary.Keys
        Dim sb As New System.Text.StringBuilder
        Dim str As String = Nothing

        For Each key As String In keys
            sb.Append(key & "|")
        Next

        If sb.Length > 0 Then
            sb.Remove(sb.Length - 1, 1)
            str = sb.ToString()
        End If

        Return Trim(str)

    End Function

    Private Function GetKeyPartFromQPDicValueString(ByVal theValueString As String) As String

        If theValueString Is Nothing Then

            Return Nothing

        End If

        ' Returns the text before the first "#", so "COL#12" gives "COL"; the value must contain a
        ' "#".
        Return theValueString.Substring(0, theValueString.IndexOf("#"))

    End Function


    ''' <summary>
    ''' Returns array of dictionary K-V pair strings in formatKEY#VAL
    ''' </summary>
    Private Function GetArrayOfQuikPeekColumnOrderDictionaryEntryStrings() As String()

        ' An empty dictionary gives a zero-length array, since the upper bound is -1.
        Dim entries(SettingsQuikPeekColumnOrderDictionary.Count - 1) As String

        Dim str As String = Nothing

        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, String) In SettingsQuikPeekColumnOrderDictionary


            ' A value that already contains "#" is taken to be a full KEY#VAL string and used as
            ' it is; otherwise key "A" with value "5" gives "A#5".
            If kvp.Value.Contains("#") Then
                str = kvp.Value
            Else
                str = kvp.Key & "#" & kvp.Value
            End If

            entries(ctr) = str
            ctr += 1

        Next

        Return entries

    End Function

    ''' <summary>
    ''' Returns array of dictionary K-V pair strings in formatKEY#VAL
    ''' </summary>
    Private Function GetArrayOfQuikPeekDimensionDictionaryEntryStrings() As String()

        ' Same KEY#VAL building as the column-order version, for the dimensions dictionary.
        Dim entries(SettingsQuikPeekDimensionsDictionary.Count - 1) As String

        Dim str As String = Nothing

        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, String) In SettingsQuikPeekDimensionsDictionary


            If kvp.Value.Contains("#") Then
                str = kvp.Value
            Else
                str = kvp.Key & "#" & kvp.Value
            End If

            entries(ctr) = str
            ctr += 1

        Next

        Return entries

    End Function


    ''' <summary>
    ''' Returns array of dictionary K-V pair strings in formatKEY#VAL
    ''' </summary>
    Private Function GetArrayOfQuikPeekColumnWidthDictionaryEntryStrings() As String()

        ' Same KEY#VAL building, for the column-width dictionary.
        Dim entries(SettingsQuikPeekColumnWidthDictionary.Count - 1) As String

        Dim str As String = Nothing

        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, String) In SettingsQuikPeekColumnWidthDictionary


            If kvp.Value.Contains("#") Then
                str = kvp.Value
            Else
                str = kvp.Key & "#" & kvp.Value
            End If

            entries(ctr) = str
            ctr += 1

        Next

        Return entries

    End Function



    ''' <summary>
    ''' Keeps only top-level ("T") nodes that are checked or expanded and joins their string Tags
    ''' with "#"; it returns Nothing when there are no expanded nodes and "" when none qualify.
    ''' </summary>
    Private Function GetExpandedNodesString() As String

        Dim expandedNodes As TreeNode() = Nothing

        expandedNodes = GetExpandedNodes(treeMain)

        If expandedNodes Is Nothing Then
            Return Nothing
        End If
        Dim sb As New System.Text.StringBuilder

        For Each tn As TreeNode In expandedNodes

            If GetTopOrSub(tn) = "T" _
            AndAlso (tn.Checked Or tn.IsExpanded) Then

                sb.Append(CType(tn.Tag, String) & "#")

            End If

        Next

        If sb.Length > 0 Then
            sb.Remove((sb.Length - 1), 1)
        End If

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' Keeps checked sub-level ("S") nodes that are LinkNodes with a parent and joins their trimmed
    ''' MasterFileIDs with "#"; IDs under the "Favorites" parent get a "*" prefix, for example
    ''' "*A12#B7".
    ''' </summary>
    Private Function GetSelectedNodesString() As String ' i.e. checked nodes

        Dim nodes As TreeNode() = Nothing

        nodes = GetCheckedNodes(treeMain)

        If nodes Is Nothing Then
            Return Nothing
        End If

        Dim sb As New System.Text.StringBuilder

        For Each tn As TreeNode In nodes

            If GetTopOrSub(tn) = "S" Then
                Dim link As LinkNode = TryCast(tn, LinkNode)
                If link IsNot Nothing Then

                    Dim mfid As String = Trim(link.MasterFileID)
                    If link.Parent IsNot Nothing Then
                        If link.Parent.Text = "Favorites" Then
                            ' In order to retain the fact that it is a favorite
                            ' we save it in format *<mfid>
                            sb.Append("*" & mfid & "#")
                        Else
                            sb.Append(mfid & "#")
                        End If
                    End If
                End If
            End If

        Next

        ' Drops the trailing "#"; when no node qualified the result is "".
        If sb.Length > 0 Then
            sb.Remove((sb.Length - 1), 1)

        End If

        Return sb.ToString()

    End Function

#End Region

End Class
