' Stand-in for the vendor framework's windows and devices, written from the program's calls: the
' start-up progress and status windows, the status strip manager, the printer (Print Screen saves
' a PNG file), exception logging and e-mail (written to files), the About box, the GL account lookup
' program (a small window listing the chart of accounts) and report presets. Files go to
' TELTANORGlobal.OutputFolder().
Imports System.IO
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase

    Partial Public Class TELTANORGlobal
        Friend Shared ReadOnly StatusMessages As New List(Of String)
        Private Shared _progress As Form
        Private Shared _progressText As Label
        Private Shared _progressBar As ProgressBar

        ''' <summary>Records a status message for Show Status.</summary>
        Public Shared Sub AddStatus(ByVal level As Integer, ByVal text As String)
            StatusMessages.Add(Now.ToString("HH:mm:ss") & "  " & text)
        End Sub

        ''' <summary>Shows the progress window with the message and percentage.</summary>
        Public Shared Sub ShowProgress(ByVal title As String, ByVal msg As String, ByVal percent As Integer, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal n As Integer)
            If _progress Is Nothing OrElse _progress.IsDisposed Then
                _progress = New Form With {.Text = title, .Width = 420, .Height = 120, .FormBorderStyle = FormBorderStyle.FixedDialog,
                    .StartPosition = FormStartPosition.CenterScreen, .ControlBox = False, .ShowInTaskbar = False}
                _progressText = New Label With {.Left = 10, .Top = 10, .Width = 390}
                _progressBar = New ProgressBar With {.Left = 10, .Top = 40, .Width = 390}
                _progress.Controls.AddRange(New Control() {_progressText, _progressBar})
            End If
            _progress.Text = title
            _progressText.Text = msg
            _progressBar.Value = Math.Max(0, Math.Min(100, percent))
            If Not _progress.Visible Then _progress.Show()
            _progress.Refresh()
            AddStatus(1, msg)
        End Sub

        Public Shared Sub CloseProgress()
            If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Close()
        End Sub

        ''' <summary>A window listing the status messages posted so far.</summary>
        Public Shared Sub ShowStatus()
            Dim f As New Form With {.Text = "Status", .Width = 520, .Height = 360}
            Dim list As New ListBox With {.Dock = DockStyle.Fill, .Name = "lstStatus"}
            list.Items.AddRange(StatusMessages.ToArray())
            f.Controls.Add(list)
            f.Show()
        End Sub
    End Class

    ''' <summary>Adds a status strip (message, user, district, progress bar) to a form.</summary>
    Public Class TELTANORStatusStripManager
        Private ReadOnly _form As Form
        Private ReadOnly _message As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _bar As New ToolStripProgressBar With {.Visible = False}

        Public Sub New(ByVal form As Form)
            _form = form
            ' Mono paints the progress bar through a back buffer that only a resize or Dispose frees;
            ' left to its finalizer it fails once the display is gone and the program hangs on exit.
            AddHandler _bar.VisibleChanged, Sub()
                                                If _bar.Visible Then Return
                                                _bar.ProgressBar.Width += 1
                                                _bar.ProgressBar.Width -= 1
                                            End Sub
        End Sub

        Public Sub SetUpStatusStrips(ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean, ByVal b5 As Boolean,
            ByVal b6 As Boolean, ByVal b7 As Boolean, ByVal b8 As Boolean, ByVal b9 As Boolean, ByVal mode As TELTANORStatusStripMode, ByVal dataMode As DATA_FORM_MODE)
            Dim strip As New StatusStrip With {.Name = "TELTANORStatusStrip"}
            Dim user As New ToolStripStatusLabel(), place As New ToolStripStatusLabel()
            ' A form made before the session began shows the user when it loads.
            Dim showUser As Action = Sub()
                                         user.Text = "User: " & TELTANORClass.UserName
                                         place.Text = "District: " & TELTANORClass.UserDiNo & "  Year: " & TELTANORClass.UserYear
                                     End Sub
            showUser()
            AddHandler _form.Load, Sub() showUser()
            strip.Items.Add(_message)
            strip.Items.Add(user)
            strip.Items.Add(place)
            strip.Items.Add(_bar)
            _form.Controls.Add(strip)
        End Sub

        Public ReadOnly Property ProgressbarPanel As ToolStripProgressBar
            Get
                Return _bar
            End Get
        End Property

        Public Sub setStatusMessage(ByVal message As String)
            _message.Text = message
            If Not String.IsNullOrEmpty(message) Then TELTANORGlobal.AddStatus(1, message)
        End Sub
    End Class

    ''' <summary>The printer: saves the form's image as a PNG file and says where it went.</summary>
    Public Class TELTANORFormPrinter
        Public Shared Sub PrintForm(ByVal form As Form, ByVal b1 As Boolean, ByVal b2 As Boolean)
            Dim file As String = Path.Combine(TELTANORGlobal.OutputFolder(), "PrintScreen_" & form.Name & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".png")
            ' What the screen shows of the form (Mono's DrawToBitmap leaves out the child controls), once every
            ' control has repainted: the menu that started the print may just have covered part of it.
            Invalidate(form)
            Application.DoEvents()
            Dim area As Rectangle = form.RectangleToScreen(form.ClientRectangle)
            Using bmp As New Bitmap(area.Width, area.Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.CopyFromScreen(area.Location, Point.Empty, area.Size)
                End Using
                bmp.Save(file, Imaging.ImageFormat.Png)
            End Using
            TELTANORGlobal.AddStatus(1, "Screen printed to " & file)
            MsgBox("Screen printed to " & file, MsgBoxStyle.Information)
        End Sub

        Private Shared Sub Invalidate(ByVal c As Control)
            c.Invalidate()
            For Each child As Control In c.Controls
                Invalidate(child)
            Next
        End Sub
    End Class

    ''' <summary>Exceptions: the detail goes to a log file; the e-mail it would send goes to a file.</summary>
    Public Class TELTANORExceptionManager
        Public Shared Function GetExceptionDetail(ByVal ex As Exception) As String
            Return ex.ToString()
        End Function

        Public Shared Sub LogException(ByVal ex As Exception, ByVal b As Boolean)
            Dim file As String = Path.Combine(TELTANORGlobal.OutputFolder(), "TELTANORExceptions.log")
            IO.File.AppendAllText(file, Now.ToString("u") & "  " & TELTANORClass.UserName & vbCrLf & ex.ToString() & vbCrLf & vbCrLf)
            TELTANORGlobal.AddStatus(1, "Exception logged to " & file)
            Console.Error.WriteLine("Exception logged to " & file)
        End Sub

        Public Shared Sub EmailException(ByVal ex As Exception)
            Dim file As String = Path.Combine(TELTANORGlobal.OutputFolder(), "ExceptionEmail_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
            IO.File.WriteAllText(file, "Subject: " & TELTANORGlobal.ApplicationFriendlyName.Trim() & " exception (" & TELTANORClass.UserName & ")" & vbCrLf & vbCrLf & ex.ToString())
            MsgBox("The exception report was written to " & file, MsgBoxStyle.Information)
        End Sub
    End Class

    ''' <summary>The GL account lookup program: a window listing the chart of accounts of the district and year.</summary>
    Public Class GLLookupWrapper
        Public Shared DontReturnAcct As Boolean
        Public Shared SessionID, UserDI, UserYR, UserSite, DATAName As String
        Private Shared _accountReturned As String = ""
        Private Shared _window As Form

        Public Shared ReadOnly Property AccountReturned As String
            Get
                Return _accountReturned
            End Get
        End Property

        ''' <summary>0 when a lookup can start; 1 while one is already open.</summary>
        Public Shared Function InitLookup() As Integer
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then Return 1
            _accountReturned = ""
            Return 0
        End Function

        Public Shared Sub ShowLookUp(Optional ByVal owner As Object = Nothing)
            _window = New Form With {.Text = "GL Account Lookup", .Width = 460, .Height = 400, .Name = "frmGLLookup", .TopMost = True}
            Dim list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .Name = "lvwAccounts"}
            list.Columns.Add("Account", 140) : list.Columns.Add("Description", 220) : list.Columns.Add("Status", 60)
            For Each acct As DataRow In ServerStandIn.Instance.Accounts(UserDI, UserYR)
                list.Items.Add(New ListViewItem(New String() {acct("Account").ToString(), acct("Description").ToString(), acct("Status").ToString()}))
            Next
            Dim pick As New Button With {.Text = "Select", .Dock = DockStyle.Bottom, .Name = "btnSelect"}
            Dim choose As Action = Sub()
                                       If list.SelectedItems.Count = 0 Then Return
                                       If Not DontReturnAcct Then _accountReturned = list.SelectedItems(0).Text
                                       _window.Close()
                                   End Sub
            AddHandler pick.Click, Sub() choose()
            AddHandler list.DoubleClick, Sub() choose()
            _window.Controls.Add(list)
            _window.Controls.Add(pick)
            _window.Show()
            _window.Activate()
        End Sub
    End Class

    ''' <summary>Report presets: tag values saved and read back through the server under a system, report and two keys.</summary>
    Public Class BulkTagPreset
        Private _tags As New Dictionary(Of String, String)

        Public Sub AddBulkTagValue(ByVal tag As String, ByVal value As String, ByVal b As Boolean)
            _tags(tag) = value
        End Sub

        Public Function BulkTagsValue(ByVal tag As String, ByVal defaultValue As String) As String
            Dim value As String = Nothing
            If _tags.TryGetValue(tag, value) Then Return value
            Return defaultValue
        End Function

        Public Sub SaveBulkTags(ByVal system As String, ByVal report As String, ByVal key1 As String, ByVal key2 As String)
            ServerStandIn.Instance.SavePreset(TELTANORClass.UserName, system, report, key1, key2, _tags)
            _tags = New Dictionary(Of String, String)
        End Sub

        ''' <summary>True when a preset is stored under these keys; its tags then answer BulkTagsValue.</summary>
        Public Function GetBulkTags(ByVal system As String, ByVal report As String, ByVal key1 As String, ByVal key2 As String) As Boolean
            Dim found As Dictionary(Of String, String) = ServerStandIn.Instance.Preset(TELTANORClass.UserName, system, report, key1, key2)
            If found.Count = 0 Then Return False
            _tags = found
            Return True
        End Function
    End Class

    ''' <summary>Saves a long setting value in pieces of the largest size a setting holds.</summary>
    Public Class LargeStringSaver
        Public Sub SaveLargeStringSetting(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String)
            QSSXDSProxy.AddSettingsUpdate(section, key, value, description, False)
            QSSXDSProxy.UpdateSettings()
        End Sub
    End Class

    Public Class ApplicationSettings
        Implements ICloneable
        Public Enum ApplicationSettingsCategory
            PersonalSettings
        End Enum
        Public ReadOnly Property Category As String

        Public Sub New(ByVal category As ApplicationSettingsCategory, ByVal name As String)
            Me.Category = category.ToString()
        End Sub
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
        Public Sub Save()
        End Sub
    End Class

    Public Class ApplicationSettingsManager
        Public Property LastSettings As ApplicationSettings
        Public Property CurrSettings As ApplicationSettings

        Public Shared ReadOnly Property SerializationFolder As String
            Get
                Return TELTANORGlobal.OutputFolder() & Path.DirectorySeparatorChar
            End Get
        End Property

        ''' <summary>Writes the global (G), district (D) and user (U) settings files.</summary>
        Public Shared Sub Serialize(ByVal mgr As ApplicationSettingsManager)
            For Each scope As String In {"G", "D", "U"}
                File.WriteAllText(SerializationFolder & "ApplicationSettingsManager" & scope & ".asm", If(mgr.CurrSettings Is Nothing, "", mgr.CurrSettings.Category))
            Next
        End Sub
    End Class

    Public Class UserSecurityManager
        Public Class USERSEC_GPP2TG
            Public CanChange As Boolean
            Public Shared Function GetIt() As USERSEC_GPP2TG
                Return New USERSEC_GPP2TG With {.CanChange = TELTANORGlobal.GlobalWriteAccess}
            End Function
        End Class
        Public Class USERSEC_GPP2PTD_N_REC
            Public FROMDistrict As String
        End Class
        Public Class USERSEC_GPP2PTD_N
            Public Shared Function GetUSERSEC_GPP2PTD_N_RECFromDist(ByVal district As String) As USERSEC_GPP2PTD_N_REC
                Return New USERSEC_GPP2PTD_N_REC With {.FROMDistrict = If(district = TELTANORClass.UserDiNo, district, Nothing)}
            End Function
        End Class
    End Class

End Namespace

Namespace TELTANORSystem.GUI.GlobalDialogs
    Public Class TELTANORAbout
        Public Shared Sub LaunchAbout()
            Dim asm As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
            Dim version As String = If(asm Is Nothing, "", asm.GetName().Version.ToString())
            MsgBox(TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName.Trim() & vbCrLf & "Version " & version & vbCrLf & vbCrLf &
                "User: " & TELTANORNetBase.TELTANORClass.UserName & vbCrLf &
                "District: " & TELTANORNetBase.TELTANORClass.UserDiNo & " - " & TELTANORNetBase.TELTANORClass.UserDiName, MsgBoxStyle.Information, "About")
        End Sub
    End Class
End Namespace
