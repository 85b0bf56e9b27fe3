Imports System.IO

''' <summary>
''' Each test drives frmMain's hide button against the demo listing, then checks the registry proxy,
''' the browser prefs file and the labels.
''' </summary>
Public Class HideTests
    Inherits SandboxTest

    ''' <summary>
    ''' Caption and text joined as Ui records them in Boxes.
    ''' </summary>
    Private Const Confirm As String = "Hide My Real IP: Are you sure, do you want to Hide Your IP...?"
    ''' <summary>
    ''' An unrelated pref that every rewrite must keep, showing that only the proxy lines are
    ''' touched.
    ''' </summary>
    Private Const OtherPrefs As String = "user_pref(""browser.startup.page"", 3);" & vbCrLf

    Private Shared Function Text(ByVal form As Form, ByVal name As String) As String
        Return CType(Ui.Field(form, name), Control).Text
    End Function

    <Fact>
    Public Sub HideTakesTheListingsRowsInTurnAndStartsAgainAfterTheLast()
        Dim prefs As String = FirefoxPrefs(OtherPrefs & "user_pref(""network.proxy.http"", ""old"");" & vbCrLf)
        ' Two rows and three clicks: the third click wraps back to the first row.
        Using New Listing("tbl_iplisting_demo", {"192.0.2.1", "8080", "Norway"}, {"192.0.2.2", "3128", "Chile"})
            Ui.Show(Function() New frmMain(),
                    Sub(f)
                        For Each row As String() In {({"192.0.2.1", "8080", "Norway"}), ({"192.0.2.2", "3128", "Chile"}), ({"192.0.2.1", "8080", "Norway"})}
                            Ui.Click(f, "btnHideMyIP")
                            Assert.Equal(1, Setting("ProxyEnable"))
                            Assert.Equal(row(0) & ":" & row(1), Setting("ProxyServer"))
                            Assert.Equal(row(0), Text(f, "lblHidedip"))
                            Assert.Equal(row(2), Text(f, "lblCountry"))
                            Dim written As String = File.ReadAllText(prefs)
                            ' The kept prefs stay at the front, with the proxy lines written after
                            ' them.
                            Assert.StartsWith(OtherPrefs, written)
                            Assert.Contains("user_pref(""network.proxy.http"",  """ & row(0) & """);", written)
                            Assert.Contains("user_pref(""network.proxy.http_port"", " & row(1) & ");", written)
                            Assert.Contains("user_pref(""network.proxy.type"", 1);", written)
                            ' The earlier proxy address is removed, not left beside the new one.
                            Assert.DoesNotContain("old", written)
                        Next
                        ' The footer changes later than the click, so it is waited for rather than
                        ' read at once.
                        Ui.WaitFor(Function() Text(f, "lblfooter") = "You are now using Hide My Real IP...DEMO Version")
                        Assert.True(CType(Ui.Field(f, "lblHidedip"), Label).Visible)
                    End Sub)
        End Using
        ' Only the first three boxes are checked; any that come later are not.
        Assert.Equal({Confirm, Confirm, Confirm}, Ui.Boxes.Take(3))
    End Sub

    ''' <summary>
    ''' Refusing with one row, or accepting with an empty listing, must leave the registry, the
    ''' prefs and the label untouched.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.No, 1, Confirm)>
    <InlineData(DialogResult.Yes, 0, Confirm & "|empty: IPs not found in listing!")>
    Public Sub HideChangesNothingWhenRefusedOrWhenTheListingIsEmpty(ByVal answer As DialogResult, ByVal rows As Integer, ByVal boxes As String)
        Dim prefs As String = FirefoxPrefs(OtherPrefs)
        ' Seeding proxy off and "unchanged:1" makes any write by the program visible.
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(InternetSettings, True)
            key.SetValue("ProxyEnable", 0)
            key.SetValue("ProxyServer", "unchanged:1")
        End Using
        ' Set before Show, so the timer answers the confirmation with this result.
        Ui.Answer = answer
        Dim shownIp As String = Nothing
        ' Take(rows) gives the listing either that one row or none.
        Using New Listing("tbl_iplisting_demo", {({"192.0.2.1", "8080", "Norway"})}.Take(rows).ToArray())
            Ui.Show(Function() New frmMain(), Sub(f)
                                                  Ui.Click(f, "btnHideMyIP")
                                                  shownIp = Text(f, "lblHidedip")
                                              End Sub)
        End Using
        Assert.Equal(boxes.Split("|"c), Ui.Boxes)
        Assert.Equal(0, Setting("ProxyEnable"))
        Assert.Equal("unchanged:1", Setting("ProxyServer"))
        Assert.Equal(OtherPrefs, File.ReadAllText(prefs))
        Assert.Equal("203.0.113.10", shownIp)
    End Sub

    <Fact>
    Public Sub StopAfterHideTurnsEveryProxyOff()
        ' After a hide, button1 must turn the registry proxy off, point the proxy script at DIRECT
        ' and strip the proxy lines from prefs.
        Dim prefs As String = FirefoxPrefs(OtherPrefs)
        Dim footer As String = Nothing
        Using New Listing("tbl_iplisting_demo", {"192.0.2.1", "8080", "Norway"})
            Ui.Show(Function() New frmMain(), Sub(f)
                                                  Ui.Click(f, "btnHideMyIP")
                                                  Assert.Equal(1, Setting("ProxyEnable"))
                                                  Ui.Click(f, "button1")
                                                  ' Read inside body because the form is closed once
                                                  ' body returns.
                                                  footer = Text(f, "lblfooter")
                                              End Sub)
        End Using
        Assert.Equal({Confirm, "Your Real Is Now Active: Your Real Is now Active..."}, Ui.Boxes)
        Assert.Equal(0, Setting("ProxyEnable"))
        Assert.Equal("function FindProxyForURL(url, host){ return ""DIRECT""; }", File.ReadAllText(OperaFile))
        Assert.Equal(OtherPrefs, File.ReadAllText(prefs))
        Assert.Equal("You Are Not Using Now Hided My IP", footer)
    End Sub
End Class
