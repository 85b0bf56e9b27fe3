Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a message loop on a thread of its own, as Program.Main does, and answers every message box
''' from a timer on that thread, keeping "caption: text" of each in Boxes.
''' </summary>
Public Class Ui
    Public ReadOnly Boxes As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes

    ''' <summary>start runs the loop; body gets the first form it shows, which is closed after it.</summary>
    Public Sub Run(ByVal start As Action, Optional ByVal body As Action(Of Form) = Nothing)
        Dim failure As Exception = Nothing
        Dim shown As Form = Nothing
        Dim answered As New HashSet(Of Form)
        Dim thread As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick,
                    Sub()
                        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
                        Dim dialogs As List(Of Form) = open.FindAll(Function(f) f.GetType().Name = "MessageBoxForm")
                        For Each box As Form In dialogs
                            If answered.Add(box) Then
                                Boxes.Add(box.Text & ": " & CStr(Field(box, "msgbox_text")))
                                box.DialogResult = Answer
                            End If
                        Next
                        ' The form is handed on once it shows and no box of its start is open.
                        If shown IsNot Nothing OrElse dialogs.Count > 0 Then Return
                        shown = open.Find(Function(f) f.Visible)
                        If shown Is Nothing Then Return
                        ' body runs outside this Tick: Mono does not tick a timer again while its
                        ' handler runs, and the boxes that body opens need this timer.
                        Dim form As Form = shown
                        form.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    If body IsNot Nothing Then body(form)
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                form.Close()
                            End Sub))
                    End Sub
                timer.Start()
                Try
                    start()
                Catch ex As Exception
                    failure = If(failure, ex)
                End Try
                timer.Dispose()
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("the form's loop did not end")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Sub Show(ByVal make As Func(Of Form), Optional ByVal body As Action(Of Form) = Nothing)
        Run(Sub() Application.Run(make()), body)
    End Sub

    ''' <summary>Lets the loop run until done() holds.</summary>
    Public Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not done()
            If Date.Now > until Then Throw New TimeoutException("waited " & seconds & " s")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ''' <summary>Clicks a control of the form the way a user's click reaches its handlers.</summary>
    Public Shared Sub Click(ByVal form As Form, ByVal name As String)
        Dim control As Object = Field(form, name)
        control.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs Program.Main, then closes its instance mutex as the end of its process would.</summary>
    Public Shared Function StartProgram(ParamArray args As String()) As Action
        Dim program As Type = GetType(frmMain).Assembly.GetType("HidedMyRealIP.Program")
        Return Sub()
                   program.GetMethod("Main").Invoke(Nothing, {args})
                   CType(program.GetField("instanceMutex", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IDisposable).Dispose()
               End Sub
    End Function
End Class

''' <summary>
''' Each test works in a folder of its own: the working folder, where the trial files live, and
''' ApplicationData, where the Firefox and Opera files are. The Internet Settings key that Windows
''' always has is made first.
''' </summary>
Public MustInherit Class SandboxTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "HidedMyRealIP.Tests", Guid.NewGuid().ToString("N"))
    Protected ReadOnly Ui As New Ui()
    Private ReadOnly before As String = Environment.CurrentDirectory
    Protected Const InternetSettings As String = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        Registry.CurrentUser.CreateSubKey(InternetSettings).Close()
    End Sub

    Protected Shared ReadOnly Property Today As String
        Get
            Return Date.Now.Month & "/" & Date.Now.Day & "/" & Date.Now.Year
        End Get
    End Property

    Protected Shared Function Setting(ByVal name As String) As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(InternetSettings)
            Return key.GetValue(name)
        End Using
    End Function

    ''' <summary>Opera's proxy file, where the program puts it.</summary>
    Protected Shared ReadOnly Property OperaFile As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Opera\Opera\profile"
        End Get
    End Property

    ''' <summary>Makes a Firefox profile and returns its prefs.js, named the way the program names it.</summary>
    Protected Shared Function FirefoxPrefs(ByVal content As String) As String
        Dim profiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Mozilla\Firefox\Profiles"
        Dim prefs As String = Directory.CreateDirectory(Path.Combine(profiles, "test.default")).FullName + "\prefs.js"
        File.WriteAllText(prefs, content)
        Return prefs
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = before
        Directory.Delete(Folder, True)
    End Sub
End Class
