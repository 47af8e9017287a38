Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Xml.Linq
Imports ValdeTro

''' <summary>
''' The same collection as the add tests, so both classes run one after another against the one
''' program.
''' </summary>
<Collection("Program")>
Public Class MainMenuTests

    ''' <summary>Answers the printer's message and checks the image it names: the form's size, not blank.</summary>
    Private Shared Function PrintedImage(ByVal form As Form) As Bitmap
        Dim message As String = AnswerMessage()
        Assert.StartsWith("Screen printed to ", message)
        ' The file path follows the fixed prefix of the printer's message.
        Dim image As New Bitmap(message.Substring("Screen printed to ".Length))
        ' The printer copies the form's client area from the screen, so the image must be exactly
        ' the client size.
        Assert.Equal(Run(Function() form.ClientSize), image.Size)
        Dim colours As New HashSet(Of Integer)
        ' Every seventh pixel is sampled in both directions. A 700×700 image gives 100 × 100 =
        ' 10,000 samples. More than five distinct colours count as not blank.
        For x As Integer = 0 To image.Width - 1 Step 7
            For y As Integer = 0 To image.Height - 1 Step 7
                colours.Add(image.GetPixel(x, y).ToArgb())
            Next
        Next
        Assert.True(colours.Count > 5, "The image is blank.")
        Return image
    End Function

    <Fact>
    Public Sub PrintScreenSavesAnImageOfTheMainWindowAndOfTheReportForm()
        Dim form As frmMain = EntryPoint._mainForm
        ' Posted, because the print ends with a message box naming the file.
        Post(Sub() form.tsmPrint.PerformClick())
        Using image As Bitmap = PrintedImage(form)
            ' A point 10 pixels in and three quarters down the tree is mapped from tree
            ' coordinates to screen and then to form client coordinates. Those are the image's
            ' coordinates, and its colour must be the tree's background, which shows that child
            ' controls are in the image.
            Dim p As Point = Run(Function() form.PointToClient(form.treeMain.PointToScreen(New Point(10, form.treeMain.Height * 3 \ 4))))
            Assert.Equal(Run(Function() form.treeMain.BackColor.ToArgb()), image.GetPixel(p.X, p.Y).ToArgb())
        End Using

        ClickNode("Manual Payroll Encumbering Report")
        Dim report As frmReport = WaitForForm(Of frmReport)()
        Post(Sub() report.PrintScreenToolStripMenuItem.PerformClick())
        ' The report form prints through its own menu item. Only the size and blankness checks
        ' apply to it.
        PrintedImage(report).Dispose()
        Run(Sub() report.Close())
    End Sub

    <Fact>
    Public Sub ShowStatusListsTheStartUpStepsAndAboutNamesTheProgramAndTheUser()
        Dim form As frmMain = EntryPoint._mainForm
        Run(Sub() form.mnuShowStatus.PerformClick())
        Dim status As Form = Nothing
        WaitFor(Function()
                    ' The status window is found by its caption. Its list is named lstStatus.
                    status = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Status" AndAlso f.Visible)
                    Return status IsNot Nothing
                End Function, "the status window")
        Dim lines As String = Run(Function() String.Join(vbLf, CType(status.Controls("lstStatus"), ListBox).Items.Cast(Of String)()))
        Run(Sub() status.Close())
        For Each stepText As String In {"Starting...", "Connected to the server as jsmith", "Settings received. Requesting UserSec from XDS..",
                                        "Received Fiscal Year Info..", "Done getting Masterfiles. Launching application.."}
            ' Each status line is the time, two spaces, then the message. Requiring the leading
            ' two spaces and a trailing line feed matches whole messages only. The line feed
            ' appended to the joined text lets the last line match too.
            Assert.Contains("  " & stepText & vbLf, lines & vbLf)
        Next

        ' Posted, because About shows a message box.
        Post(Sub() form.tsmAbout.PerformClick())
        Dim about As String = AnswerMessage()
        Assert.Contains("GL Manual Payroll Encumbering", about)
        Assert.Contains("User: jsmith", about)
        Assert.Contains("District: 07 - Valley Unified School District", about)
    End Sub

    <Fact>
    Public Sub SearchShowsTheStatusBarProgressUntilTheReplyIsIn()
        Dim form As frmMain = EntryPoint._mainForm
        ' The progress bar on the main window's status strip, the one the status strip manager
        ' shows and hides.
        Dim bar As ToolStripProgressBar = Run(Function() form.Controls.OfType(Of StatusStrip)().First().Items.OfType(Of ToolStripProgressBar)().First())
        Dim seen As New List(Of String)
        ' Each handler records whether the bar was visible at that moment. A start or progress
        ' callback must therefore already find the bar shown.
        Dim onStart As MyServerStatusCallBack.StartProgressEventHandler = Sub(s) seen.Add("start " & bar.Visible)
        Dim onProgress As MyServerStatusCallBack.ProgressEventHandler = Sub(s, p, m) seen.Add("progress " & bar.Visible)
        Dim onClose As MyServerStatusCallBack.CloseProgressEventHandler = Sub(s) seen.Add("close")
        AddHandler EntryPoint._SSCB.StartProgress, onStart
        AddHandler EntryPoint._SSCB.Progress, onProgress
        AddHandler EntryPoint._SSCB.CloseProgress, onClose
        Try
            ClickNode("Manual Payroll Encumbering Maintenance")
            Run(Sub() form.tsmSearch.PerformClick())
            WaitFor(Function() seen.Contains("close"), "the reply")
            Assert.Equal("start True", seen.First())
            Assert.Contains("progress True", seen)
            ' Once the close callback is in, the bar must be hidden again.
            Assert.False(Run(Function() bar.Visible))
        Finally
            ' The handlers are removed so that later searches do not write into this test's list.
            RemoveHandler EntryPoint._SSCB.StartProgress, onStart
            RemoveHandler EntryPoint._SSCB.Progress, onProgress
            RemoveHandler EntryPoint._SSCB.CloseProgress, onClose
        End Try
    End Sub

    ''' <summary>The loaders of frmMain.LoadSettings, run on the saved values given.</summary>
    Private Shared Sub LoadWindowSettings(ByVal x As String, ByVal y As String, ByVal width As String, ByVal height As String, ByVal tree As String)
        ' The saved values are put in the module's settings fields. Then the form's private
        ' loaders run by reflection, dimensions first and tree width second.
        Dim form As frmMain = EntryPoint._mainForm
        modGlobal.SettingsMainFormLocationX = x : modGlobal.SettingsMainFormLocationY = y
        modGlobal.SettingsMainFormWidth = width : modGlobal.SettingsMainFormHeight = height
        modGlobal.SettingsMainFormTreeWidth = tree
        For Each loader As String In {"LoadFormDimensions", "LoadTreeWidth"}
            Run(Sub() GetType(frmMain).GetMethod(loader, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing))
        Next
    End Sub

    <Fact>
    Public Sub SavedWindowSettingsAreReadWithTheirFallbacks()
        Dim form As frmMain = EntryPoint._mainForm
        ' The seed holds no saved settings: the first start uses the defaults.
        Dim defaults As String() = {modGlobal.SettingsMainFormLocationX, modGlobal.SettingsMainFormLocationY, modGlobal.SettingsMainFormWidth, modGlobal.SettingsMainFormHeight, modGlobal.SettingsMainFormTreeWidth}
        ' 0,0,1041,626,319 are the defaults. The last test checks that they are also written back
        ' after settings are cleared.
        Assert.Equal({"0", "0", "1041", "626", "319"}, defaults)
        Assert.Equal(New Rectangle(0, 0, 1041, 626), Run(Function() form.Bounds))
        Assert.Equal(319, Run(Function() form.SplitContainer1.SplitterDistance))
        Try
            LoadWindowSettings("-8", "20", "900", "600", "250")
            ' An X of -8 comes out as 0, while Y, width and height are taken as saved.
            Assert.Equal(New Rectangle(0, 20, 900, 600), Run(Function() form.Bounds))
            Assert.Equal(250, Run(Function() form.SplitContainer1.SplitterDistance))
            ' Unreadable values: the location falls back to the origin, the size and tree width stay.
            LoadWindowSettings("left", "20", "wide", "600", "narrow")
            Assert.Equal(New Rectangle(0, 0, 900, 600), Run(Function() form.Bounds))
            Assert.Equal(250, Run(Function() form.SplitContainer1.SplitterDistance))
        Finally
            ' The Finally puts the form back on the defaults for the tests that follow.
            LoadWindowSettings(defaults(0), defaults(1), defaults(2), defaults(3), defaults(4))
        End Try
    End Sub

    ''' <summary>Runs xdotool on the test run's display and returns what it prints.</summary>
    Private Shared Function Xdo(ByVal args As String) As String
        ' Standard output is read to its end before WaitForExit, so a full output pipe cannot
        ' block the child. Trim drops the trailing newline.
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>Starts the built program as a user does, on the data folder given; returns it and its main window,
    ''' the one that was not there before (this test run's own program has one with the same caption).</summary>
    Private Shared Function StartProgram(ByVal folder As String, ByRef window As String) As Process
        ' Window ids already showing the caption are recorded first. The new program's window is
        ' the one id not in this list.
        Dim before As String() = Xdo("search --onlyvisible --name OASIS").Split(ControlChars.Lf)
        ' The built program runs under mono from the test output folder. The data and output
        ' folders are passed through environment variables, so each run keeps its server file in
        ' the given folder.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ValdeTro.exe") & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("TELTANOR_DATA") = folder
        info.EnvironmentVariables("TELTANOR_OUTPUT") = Path.Combine(folder, "out")
        Dim program As Process = Process.Start(info)
        ' The window list is polled every 250 ms for up to 60 seconds. A program that exits, or
        ' never shows a window, is killed if still running, and the start fails.
        Dim until As Date = Now.AddSeconds(60)
        Do
            window = Xdo("search --onlyvisible --name OASIS").Split(ControlChars.Lf).Except(before).FirstOrDefault()
            If window IsNot Nothing Then Return program
            If Now > until OrElse program.HasExited Then
                If Not program.HasExited Then program.Kill()
                Throw New TimeoutException("The program's main window did not come up.")
            End If
            Thread.Sleep(250)
        Loop
    End Function

    Private Shared Sub ExitWithF12(ByVal program As Process, ByVal window As String)
        ' F12 is File > Exit. The program must end within 30 seconds with exit code 0.
        Xdo("windowfocus " & window & " key F12")
        Assert.True(program.WaitForExit(30000), "File > Exit (F12) did not end the program.")
        Assert.Equal(0, program.ExitCode)
    End Sub

    Private Shared Function SavedSettings(ByVal folder As String) As XDocument
        Return XDocument.Load(Path.Combine(folder, "server.xml"))
    End Function

    Private Shared Function Setting(ByVal data As XDocument, ByVal key As String) As XElement
        ' Single throws unless the test user has exactly one Setting element with that key, so
        ' every key must be saved once and only once.
        Return data.Root.Elements("Setting").Single(Function(s) s.Element("UserName").Value = "jsmith" AndAlso s.Element("Key").Value = key).Element("Value")
    End Function

    <Fact>
    Public Sub ExitSavesTheWindowAndTheNextStartRestoresIt()
        ' A fresh folder named from a new GUID keeps each run's settings apart from other runs.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ValdeTroExit_" & Guid.NewGuid().ToString("N"))
        Dim window As String = Nothing
        Dim program As Process = Nothing
        Dim keys As String() = {"MainFormLocationX", "MainFormLocationY", "MainFormWidth", "MainFormHeight"}
        Try
            ' First run: the user moves and resizes the window, then File > Exit.
            program = StartProgram(folder, window)
            ' Moving the window to 150,100 and sizing it to 900×650 gives known values to find in
            ' the saved file.
            Xdo("windowmove " & window & " 150 100")
            Xdo("windowsize " & window & " 900 650")
            ExitWithF12(program, window)
            Dim data As XDocument = SavedSettings(folder)
            Assert.Equal("150", Setting(data, "MainFormLocationX").Value)
            Assert.Equal("100", Setting(data, "MainFormLocationY").Value)
            Dim saved As String() = keys.Select(Function(k) Setting(data, k).Value).ToArray()
            ' A tree width of its own in the saved settings, as a drag of the splitter leaves it there.
            Dim tree As String = CStr(CInt(Setting(data, "MainFormTreeWidth").Value) + 60)
            ' For example, a saved 319 becomes 379. The second run must keep it and save it back
            ' unchanged.
            Setting(data, "MainFormTreeWidth").Value = tree
            data.Save(Path.Combine(folder, "server.xml"))

            ' Second run: the window comes back where it was, with the tree width; Exit saves them again unchanged.
            program = StartProgram(folder, window)
            ' With --shell, xdotool prints X=, Y=, WIDTH= and HEIGHT= on separate lines. The
            ' restored window must match the first run's move and size.
            Assert.Contains("X=150" & vbLf & "Y=100" & vbLf & "WIDTH=900" & vbLf & "HEIGHT=650", Xdo("getwindowgeometry --shell " & window))
            ExitWithF12(program, window)
            data = SavedSettings(folder)
            Assert.Equal(saved, keys.Select(Function(k) Setting(data, k).Value).ToArray())
            Assert.Equal(tree, Setting(data, "MainFormTreeWidth").Value)

            ' Third run: File > Clear Settings on Exit, then Exit: the user's settings are gone, the next start has the defaults.
            program = StartProgram(folder, window)
            ' Alt+F opens the File menu, and two Downs reach Clear Settings on Exit, which Return
            ' turns on before F12 exits.
            Xdo("windowfocus " & window & " key alt+f Down Down Return")
            ExitWithF12(program, window)
            Assert.Empty(SavedSettings(folder).Root.Elements("Setting").Where(Function(s) s.Element("UserName").Value = "jsmith"))
            program = StartProgram(folder, window)
            ' With the user's settings gone, the window starts at the origin.
            Assert.Contains("X=0" & vbLf & "Y=0" & vbLf, Xdo("getwindowgeometry --shell " & window))
            ExitWithF12(program, window)
            data = SavedSettings(folder)
            ' The exit after a start on defaults saves the defaults themselves: location 0,0, size
            ' 1041×626 and tree width 319.
            Assert.Equal({"0", "0", "1041", "626", "319"}, keys.Concat({"MainFormTreeWidth"}).Select(Function(k) Setting(data, k).Value).ToArray())
        Finally
            ' Whatever failed, a still-running program is killed and the temporary folder is
            ' deleted with its contents.
            If program IsNot Nothing AndAlso Not program.HasExited Then program.Kill()
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub
End Class
