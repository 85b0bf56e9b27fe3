Imports System.IO
Imports System.Net

''' <summary>The real address comes from the checkip stand-in, which the test command reaches through http_proxy.</summary>
Public Class RealIpTests
    Inherits SandboxTest

    ''' <summary>
    ''' The stub reports the address of the connection, so a loopback request shows 127.0.0.1. Hide
    ''' is enabled only once the lookup is done, hence the wait.
    ''' </summary>
    <Fact>
    Public Sub StartUpShowsTheRealAddressAndEnablesHide()
        Ui.Show(Function() New frmMain(), Sub(f)
                                              Dim hide As Button = CType(Ui.Field(f, "btnHideMyIP"), Button)
                                              Ui.WaitFor(Function() hide.Enabled)
                                              Assert.Equal("127.0.0.1", CType(Ui.Field(f, "lblrealIp"), Label).Text)
                                          End Sub)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub AnUnreachableServiceAsksForAReloadAndStillEnablesHide()
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' Nothing is expected to listen on port 1, so the lookup fails; the default proxy is
        ' restored in Finally.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:1")
        Try
            Ui.Show(Function() New frmMain(), Sub(f)
                                                  ' The failure box comes after startup, so the test
                                                  ' waits for it before checking the button.
                                                  Ui.WaitFor(Function() Ui.Boxes.Count > 0)
                                                  Assert.True(CType(Ui.Field(f, "btnHideMyIP"), Button).Enabled)
                                              End Sub)
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
        Assert.Equal({"server slow: Please reaload your application...!"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub Form1ShowsTheRealAddress()
        ' button6 reports the real address in a box with an empty caption.
        Ui.Show(Function() New Form1(), Sub(f) Ui.Click(f, "button6"))
        Assert.Equal({": 127.0.0.1"}, Ui.Boxes)
    End Sub

    <Fact>
    Public Sub Form1KeepsTheRealAddressAndSetsOpera()
        Dim realIp As String = Nothing
        Ui.Show(Function() New Form1(), Sub(f)
                                            ' button9 keeps the address in the public realIp field
                                            ' and writes a branching proxy script for the default
                                            ' pair.
                                            Ui.Click(f, "button9")
                                            realIp = CType(f, Form1).realIp
                                        End Sub)
        Assert.Equal("127.0.0.1", realIp)
        Assert.Contains("return ""PROXY 190.1.137.130:8080""; else", File.ReadAllText(OperaFile))
    End Sub
End Class
