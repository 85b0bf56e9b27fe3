Imports System.IO

''' <summary>
''' Each test shows Form1 inside the sandbox, clicks controls by field name, and then checks the
''' registry, the files written and the "caption: text" of every box that Ui answered.
''' </summary>
Public Class Form1Tests
    Inherits SandboxTest

    ''' <summary>
    ''' The sandbox gives each test a new working folder, where this counter lives, so a test starts
    ''' with no counter unless it writes one.
    ''' </summary>
    Private Const CounterFile As String = "C:\WINDOWS\system32\lanlanex.txt"

    ''' <summary>
    ''' Ui.Show closes the form once body returns, so any assertion on Ui.Boxes made after Tools
    ''' sees every box the clicks opened.
    ''' </summary>
    Private Sub Tools(ByVal body As Action(Of Form1))
        Ui.Show(Function() New Form1(), Sub(f) body(CType(f, Form1)))
    End Sub

    ''' <summary>
    ''' Reads the designer field by exact name through reflection, so a renamed combo makes GetField
    ''' return Nothing and the call throw.
    ''' </summary>
    Private Shared Function Combo(ByVal form As Form1, ByVal name As String) As ComboBox
        Return CType(Ui.Field(form, name), ComboBox)
    End Function

    <Fact>
    Public Sub ServerAndPortStayPaired()
        ' Server and port lists are index-aligned: choosing an index in either combo moves the
        ' other to the same index and updates both public fields.
        Tools(Sub(f)
                  Assert.Equal({"190.1.137.130", "8080"}, {f.server, f.port})
                  Combo(f, "comboBox1").SelectedIndex = 1
                  Assert.Equal(1, Combo(f, "comboBox2").SelectedIndex)
                  Assert.Equal({"122.72.2.180", "80"}, {f.server, f.port})
                  Combo(f, "comboBox2").SelectedIndex = 3
                  Assert.Equal(3, Combo(f, "comboBox1").SelectedIndex)
                  Assert.Equal({"186.202.16.129", "3128"}, {f.server, f.port})
              End Sub)
    End Sub

    <Fact>
    Public Sub InternetExplorerProxyOnThenOff()
        ' button1 puts the selected server:port into the registry proxy settings and enables them;
        ' button7 sets ProxyEnable back to 0.
        Tools(Sub(f)
                  Ui.Click(f, "button1")
                  Assert.Equal({1, "190.1.137.130:8080"}, {Setting("ProxyEnable"), Setting("ProxyServer")})
                  Ui.Click(f, "button7")
                  Assert.Equal(0, Setting("ProxyEnable"))
              End Sub)
        ' The two buttons report the same caption and text, so the boxes can only be told apart by
        ' order.
        Assert.Equal({": IExplorer Browser ip has been changed successfully!", ": IExplorer Browser ip has been changed successfully!"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub FirefoxProxyIsWrittenToPrefsAndAMissingProfileIsReported()
        ' This first click runs before any profile exists, which gives the "could not be changed"
        ' box; the second runs after FirefoxPrefs creates one.
        Tools(Sub(f) Ui.Click(f, "button2"))
        ' Starting with type 0 lets the test see that line replaced, not left beside the new type
        ' 1 line.
        Dim prefs As String = FirefoxPrefs("user_pref(""network.proxy.type"", 0);" & vbCrLf)
        Tools(Sub(f) Ui.Click(f, "button2"))
        Dim written As String = File.ReadAllText(prefs)
        ' The two spaces after the comma match what the program writes; the check is literal.
        Assert.Contains("user_pref(""network.proxy.http"",  ""190.1.137.130"");", written)
        Assert.Contains("user_pref(""network.proxy.http_port"", 8080);", written)
        Assert.Contains("user_pref(""network.proxy.type"", 1);", written)
        Assert.DoesNotContain("user_pref(""network.proxy.type"", 0);", written)
        Assert.Equal({": Firefox Browser ip could not be changed!", ": Firefox Browser ip has been changed successfully!"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub OperaProxyIsTheSelectedServer()
        Tools(Sub(f)
                  ' Index 2 selects the third server/port pair, which the proxy script must then
                  ' name.
                  Combo(f, "comboBox1").SelectedIndex = 2
                  Ui.Click(f, "button3")
              End Sub)
        Assert.Equal("function FindProxyForURL(url, host){ return 'PROXY 201.161.7.178:8080'; }", File.ReadAllText(OperaFile))
        Assert.Equal({": Opera Browser ip has been changed successfully!"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ChromeStartsWithTheSelectedProxy()
        ' A chrome.exe on PATH that writes down the arguments it was started with.
        Dim chrome As String = Path.Combine(Folder, "chrome.exe")
        ' A shell script under the expected file name; it writes its arguments to "started" in the
        ' working folder.
        File.WriteAllText(chrome, "#!/bin/sh" & vbLf & "echo ""$*"" > started" & vbLf)
        ' chmod is needed so the process start can execute the script.
        Process.Start("chmod", "+x " & chrome).WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Folder goes first on PATH so the program's launch finds this script ahead of any real
        ' one.
        Environment.SetEnvironmentVariable("PATH", Folder & Path.PathSeparator & searchPath)
        Try
            Tools(Sub(f) Ui.Click(f, "button4"))
            ' The script runs on its own, so the wait ends only once the trailing newline shows
            ' the echo has finished.
            Ui.WaitFor(Function() File.Exists("started") AndAlso File.ReadAllText("started").EndsWith(vbLf))
        Finally
            ' PATH is process-wide, so it is restored even when the click or wait fails.
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
        Assert.Equal("--proxy-server=190.1.137.130:8080", File.ReadAllText("started").TrimEnd())
        Assert.Equal({": Chrome Browser ip has been changed successfully!"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub AddedProxiesAreListedAndNoConnectionIsLeftOpen()
        Dim listed As Object() = Nothing, leftOpen As Integer
        ' Given no rows, Listing empties the table for this test and restores it on Dispose.
        Using New Listing("tbl_iplisting")
            Tools(Sub(f)
                      For Each row As String() In {({"192.0.2.5", "8080", "Peru"}), ({"192.0.2.6", "80", "Cote d'Ivoire"})}
                          For i As Integer = 0 To 2
                              ' textBox1 to textBox3 take address, port and country in that order.
                              CType(Ui.Field(f, "textBox" & (i + 1)), TextBox).Text = row(i)
                          Next
                          Ui.Click(f, "button5")
                          ' button5 clears textBox1 after a successful add, so an empty box shows
                          ' each row went through.
                          Assert.Equal("", CType(Ui.Field(f, "textBox1"), TextBox).Text)
                      Next
                      ' Counting before and after button8 cancels out connections the test itself
                      ' or earlier clicks hold.
                      Dim before As Integer = Listing.Connections()
                      Ui.Click(f, "button8")
                      leftOpen = Listing.Connections() - before
                      ' Items are copied out while the form is still open; only addresses are
                      ' listed, in insert order.
                      listed = Combo(f, "comboBox4").Items.Cast(Of Object).ToArray()
                  End Sub)
        End Using
        Assert.Equal({": Success", ": Success"}, Ui.Boxes)
        Assert.Equal({"192.0.2.5", "192.0.2.6"}, listed)
        ' Each of button8's searches gives its connections back to the pool.
        Assert.Equal(0, leftOpen)
    End Sub

    <Theory>
    <InlineData(Nothing, "0,{today}")>
    <InlineData("3,1/2/2020", "4,{today}")>
    <InlineData("5,{today}", "5,{today}")>
    <InlineData("15,1/2/2020", "15,1/2/2020")>
    Public Sub CounterCountsEachNewDayUntilFifteen(ByVal stored As String, ByVal expected As String)
        ' Today is month/day/year without padding, the form the program writes; a stored earlier
        ' date, such as "3,<earlier>", becomes "4,<today>".
        If stored IsNot Nothing Then File.WriteAllText(CounterFile, stored.Replace("{today}", Today) & vbCrLf)
        Tools(Sub(f) Ui.Click(f, "button11"))
        Assert.Equal(expected.Replace("{today}", Today), File.ReadAllText(CounterFile).TrimEnd())
        ' Only a counter already at 15 gives the expiry box, and then neither the count nor the
        ' date changes.
        Assert.Equal(If(expected.StartsWith("15,"), {": Your trail version has been expired..."}, {}), Ui.Boxes)
    End Sub
End Class
