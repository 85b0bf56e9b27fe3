Imports System.IO

Public Class StartTests
    Inherits SandboxTest

    Private Const TrialFile As String = "C:\WINDOWS\system32\hidemyip.txt"

    <Fact>
    Public Sub ProgramShowsTheMainFormWithItsArtAndTitle()
        Dim title As String = Nothing, background As Image = Nothing, icon As Icon = Nothing
        ' StartProgram runs Program.Main on Ui's thread, and body gets the first form that becomes
        ' visible.
        Ui.Run(Ui.StartProgram(), Sub(f)
                                      Assert.IsType(Of frmMain)(f)
                                      title = f.Text
                                      background = f.BackgroundImage
                                      icon = CType(Ui.Field(f, "notifyIcon1"), NotifyIcon).Icon
                                  End Sub)
        Assert.EndsWith("7 Days Trail Version", title)
        Assert.NotNull(background)
        Assert.NotNull(icon)
    End Sub

    <Fact>
    Public Sub ProgramOpensTheToolsFormWhenAskedTo()
        Dim title As String = Nothing
        ' The "Form1" argument makes Program open the tools form instead of the main one.
        Ui.Run(Ui.StartProgram("Form1"), Sub(f)
                                             Assert.IsType(Of Form1)(f)
                                             title = f.Text
                                         End Sub)
        Assert.Equal("Hide My IP", title)
    End Sub

    <Fact>
    Public Sub ACopyAlreadyRunningKeepsTheNextOneFromStarting()
        Dim shown As Form = Nothing
        ' Holding a mutex of the same name makes Program.Main find another instance, show its box
        ' and return without a form, so shown stays Nothing.
        Using running As New System.Threading.Mutex(True, "HidedMyRealIP")
            Ui.Run(Ui.StartProgram(), Sub(f) shown = f)
            ' The mutex is owned by this thread, so it is released here before Using disposes it.
            running.ReleaseMutex()
        End Using
        Assert.Equal({": Another instance of the app is already running."}, Ui.Boxes)
        Assert.Null(shown)
    End Sub

    <Theory>
    <InlineData(Nothing, "0,{today}")>
    <InlineData("3,1/2/2020", "4,{today}")>
    <InlineData("5,{today}", "5,{today}")>
    Public Sub EachNewDayOfTheTrialIsCountedOnce(ByVal stored As String, ByVal expected As String)
        If stored IsNot Nothing Then File.WriteAllText(TrialFile, stored.Replace("{today}", Today) & vbCrLf)
        ' With no body, the form is closed as soon as it shows, so the counting must happen while
        ' it starts.
        Ui.Show(Function() New frmMain())
        Assert.Equal(expected.Replace("{today}", Today), File.ReadAllText(TrialFile).TrimEnd())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub TheSeventhDayEndsTheTrial()
        ' At seven the trial ends: the box shows, the form stays hidden, and the file is neither
        ' counted on nor re-dated.
        File.WriteAllText(TrialFile, "7,1/2/2020" & vbCrLf)
        Dim form As frmMain = Nothing
        ' The form is kept from make so its visibility can be checked after the loop ends.
        Ui.Show(Function()
                    form = New frmMain()
                    Return form
                End Function)
        Assert.Equal({"Expired Info: Your trail version has been expired..."}, Ui.Boxes)
        Assert.False(form.Visible)
        Assert.Equal("7,1/2/2020", File.ReadAllText(TrialFile).TrimEnd())
    End Sub

    <Fact>
    Public Sub TrialLockedOptionsStayOff()
        Dim checkedAfter As Boolean = True
        Ui.Show(Function() New frmMain(), Sub(f)
                                              ' A locked option answers the click with a box and
                                              ' is left unchecked.
                                              Ui.Click(f, "chkcookies")
                                              checkedAfter = CType(Ui.Field(f, "chkcookies"), CheckBox).Checked
                                          End Sub)
        Assert.Equal({"Trail Info!: This feature does not work in trail version..." & vbLf & " Purchase full version to use this feature...!"}, Ui.Boxes)
        Assert.False(checkedAfter)
    End Sub
End Class
