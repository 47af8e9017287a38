Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the program once, as main starts it, on a fresh copy of the seed data, with the main
''' form on its own STA thread. Every test class of the "Program" collection shares it.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ValdeTroTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("TELTANOR_DATA", Folder)
        Environment.SetEnvironmentVariable("TELTANOR_OUTPUT", Path.Combine(Folder, "out"))
        ' EntryPoint's forms must be made on the program's thread, not here: the first control made
        ' fixes the thread that posted callbacks (a BackgroundWorker's completion) run on. Mono runs
        ' EntryPoint's initializer when it compiles a method that reads its fields, so only lambdas
        ' read them here, after the program's thread has run it.
        Dim initialized As New ManualResetEventSlim()
        Dim t As New Thread(Sub()
                                Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(ValdeTro.EntryPoint).TypeHandle)
                                initialized.Set()
                                ValdeTro.EntryPoint.main(New String() {})
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        initialized.Wait()
        Dim up As Func(Of Boolean) = Function() ValdeTro.EntryPoint._mainForm.IsHandleCreated AndAlso UI.Run(Function() ValdeTro.EntryPoint._mainForm.Visible AndAlso ValdeTro.EntryPoint._mainForm.treeMain.Nodes.Count > 0)
        Dim until As Date = Now.AddSeconds(60)
        Do Until up()
            If Now > until Then Throw New TimeoutException("The main window did not come up.")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Disposes the status strips' progress bars while the display is still there. Under Mono, one that
    ''' has been shown (a search shows it) is disposed twice over when the test domain unloads, and the run
    ''' then ends in an error after its summary.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Run(Sub()
                   For Each f As Form In Application.OpenForms
                       For Each strip As StatusStrip In f.Controls.OfType(Of StatusStrip)()
                           For Each bar As ToolStripProgressBar In strip.Items.OfType(Of ToolStripProgressBar)().ToList()
                               bar.Dispose()
                           Next
                       Next
                   Next
               End Sub)
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

''' <summary>Drives the program's forms from a test: calls on the UI thread, waits, answers message boxes.</summary>
Public Module UI
    ''' <summary>Calls on the UI thread; a UI thread held by an unexpected modal window fails the test instead of hanging it.</summary>
    Public Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim pending As IAsyncResult = ValdeTro.EntryPoint._mainForm.BeginInvoke(f)
        If Not pending.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The UI thread did not answer (is a modal window open?)")
        Return CType(ValdeTro.EntryPoint._mainForm.EndInvoke(pending), T)
    End Function

    Public Sub Run(ByVal a As Action)
        Run(Function()
                a()
                Return True
            End Function)
    End Sub

    ''' <summary>Starts an action on the UI thread without waiting, for one that shows a modal box.</summary>
    Public Sub Post(ByVal a As Action)
        ValdeTro.EntryPoint._mainForm.BeginInvoke(a)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal what As String = "the condition", Optional ByVal seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until Run(condition)
            If Now > until Then Throw New TimeoutException("Timed out waiting for " & what)
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>The open form of the type given, once it is visible.</summary>
    Public Function WaitForForm(Of T As Form)() As T
        Dim found As T = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                    Return found IsNot Nothing
                End Function, GetType(T).Name)
        Return found
    End Function

    ''' <summary>Waits for a message box, answers it and returns its text.</summary>
    Public Function AnswerMessage(Optional ByVal answer As DialogResult = DialogResult.OK) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                    Return box IsNot Nothing
                End Function, "a message box")
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        Run(Sub() box.DialogResult = answer)
        WaitFor(Function() Not box.Visible, "the message box to close")
        Return text
    End Function

    ''' <summary>Raises a protected event method of a control, as the user's mouse or key would.</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        Run(Sub() target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args}))
    End Sub

    ''' <summary>Clicks a node under the tree's group as the user's mouse would (press, then release).</summary>
    Public Sub ClickNode(ByVal text As String)
        Dim tree As TreeView = ValdeTro.EntryPoint._mainForm.treeMain
        Dim node As TreeNode = Run(Function() tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = text))
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        Raise(tree, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub
End Module
