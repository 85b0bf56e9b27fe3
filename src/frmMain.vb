' Main window of a proxy switcher. After a start-up countdown it reads the machine's public
' address. Each confirmed Hide click takes the next row from a proxy listing table and writes it
' into the Internet Explorer registry settings and Firefox's prefs.js; the restore button turns
' the Internet Explorer proxy off, writes a direct Opera proxy script and strips Firefox's proxy
' lines. The shared server and port fields carry the chosen proxy from the Hide handler into
' setFirefoxJS and on to the restore handler. Expire runs first on load and keeps a day counter in
' a text file, closing the form once that counter reaches seven; two timers drive progress-bar
' animations that control what is visible or enabled.
Imports Microsoft.Win32
Imports System.Net
Imports System.IO

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Appended to the footer text once the hide animation in timer2_Tick finishes.
    ''' </summary>
    Public verision As String = "DEMO Version"
    ''' <summary>
    ''' Index of the listing row the next Hide click will use; it is only ever increased, and the
    ''' modulo in btnHideMyIP_Click wraps it back into range.
    ''' </summary>
    Public counter As Integer = 0
    Public dsdata As New DataSet
    Public obj As New Conn_string
    ''' <summary>
    ''' SQL text handed to obj.GenralSearch_Method; the first table of the returned DataSet is kept
    ''' in table.
    ''' </summary>
    Public command As String
    Public table As DataTable
    Private m_ssl As Boolean
    Private m_country As String
    Private m_server As String
    Private m_port As Integer
    Private m_open As Boolean
    Private m_premium As Boolean
    Private m_apparent As String
    Private m_subloc As String
    ''' <summary>
    ''' port and server hold the proxy last chosen in btnHideMyIP_Click and are read by setFirefoxJS
    ''' and button1_Click, so they must be set before either runs.
    ''' </summary>
    Public port As String
    Public server As String
    Public value As Integer
    Public [date] As String
    Const ERROR_BUFFER_TOO_SMALL As Integer = 603
    Const ERROR_INSUFFICIENT_BUFFER As Integer = 122
    Const INTERNET_OPEN_TYPE_DIRECT As Integer = 1
    Const INTERNET_OPTION_PROXY As Integer = 38
    Const INTERNET_OPTION_REFRESH As Integer = 37
    Const INTERNET_OPTION_SETTINGS_CHANGED As Integer = 39

    Private Class INTERNET_PER_CONN_OPTION_LIST
        Public dwSize As Integer
        Public pszConnection As IntPtr
        Public dwOptionCount As Integer
        Public dwOptionError As Integer
        Public pOptions As IntPtr
    End Class

    <System.Runtime.InteropServices.DllImport("kernel32.dll")> _
    Private Shared Function GetLastError() As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("wininet.dll")> _
    Private Shared Function InternetSetOption(ByVal hInternet As IntPtr, ByVal dwOption As Integer, ByVal lpBuffer As INTERNET_PER_CONN_OPTION_LIST, ByVal dwBufferLength As Integer) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("rasapi32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Private Shared Function RasEnumEntries(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpStrNull As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpszPhonebook As String, ByVal lpRasEntryName As IntPtr, ByRef lpCb As Integer, ByRef lpCEntries As Integer) As Integer
    End Function

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Hovering turns the link label blue with a hand cursor, and leaving restores red and the
    ''' default cursor; label4_Click opens the purchase page in the default browser.
    ''' </summary>
    Private Sub label4_MouseHover(sender As Object, e As EventArgs)
        Cursor = Cursors.Hand
        label4.ForeColor = Color.Blue
    End Sub
    Private Sub label4_MouseLeave(sender As Object, e As EventArgs)
        Cursor = Cursors.Default
        label4.ForeColor = Color.Red
    End Sub
    Private Sub btnHideMyIP_Click(sender As System.Object, e As System.EventArgs)
        ' Nothing happens unless the user answers Yes.
        Dim result As DialogResult = MessageBox.Show("Are you sure, do you want to Hide Your IP...?", "Hide My Real IP", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
        If result = Windows.Forms.DialogResult.Yes Then
            Try
                Me.Cursor = Cursors.WaitCursor
                lblrealIp.Visible = False
                lblRealIptitle.Visible = False
                progressBar1.Visible = True
                lblsearching.Visible = True
                ' timer2 runs the progress animation; timer2_Tick reveals the hidden address and
                ' country labels only after progressBar1 is full.
                timer2.Enabled = True
                timer2.Start()

                Me.Cursor = Cursors.WaitCursor
                command = "select * from tbl_iplisting_demo"
                ' Any exception from the query or the proxy writes is swallowed by the empty
                ' Catch, so the animation still runs while nothing was changed.
                dsdata = obj.GenralSearch_Method(command)
                table = dsdata.Tables(0)
                If table.Rows.Count > 0 Then
                    ' Column 1 is the proxy address, column 2 the port and column 3 the country.
                    ' counter moves forward after each successful click, so the next click takes
                    ' the next row; after the last row it starts again at the first.
                    counter = counter Mod table.Rows.Count
                    ' setFirefoxJS writes the host and port from server and port.
                    server = table.Rows(counter).Item(1).ToString
                    port = table.Rows(counter).Item(2).ToString
                    SetIE(table.Rows(counter).Item(1).ToString, table.Rows(counter).Item(2).ToString, 1)
                    setFirefox(table.Rows(counter).Item(1).ToString, True)
                    setFirefoxJS(table.Rows(counter).Item(1).ToString)
                    lblHidedip.Text = table.Rows(counter).Item(1).ToString
                    lblCountry.Text = table.Rows(counter).Item(3).ToString
                    counter += 1
                Else
                    ' Nothing is hidden: the search animation stops and the real address shows again.
                    timer2.Stop()
                    progressBar1.Visible = False
                    lblsearching.Visible = False
                    lblrealIp.Visible = True
                    lblRealIptitle.Visible = True
                    MessageBox.Show("IPs not found in listing!", "empty")
                    Return
                End If
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub btnHideMyIP_MouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub btnHideMyIP_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub button1_MouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub button1_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the current user's Internet Settings: ProxyEnable takes num (1 in btnHideMyIP_Click)
    ''' and ProxyServer takes "host:port", so a row with host a and port 8080 is stored as "a:8080".
    ''' </summary>
    Public Sub SetIE(server As String, port As String, num As Integer)
        Dim SubKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        SubKey.SetValue("ProxyEnable", num)
        SubKey.SetValue("ProxyServer", server & ":" & port)
        SubKey.Close()
    End Sub

    ''' <summary>
    ''' Starts prog with no window; launch failures are swallowed. Command-line arguments are set
    ''' only when proxy is Nothing, which opens the clear page of the hideip chrome URL; with a
    ''' proxy the program starts with no arguments, and ssl is never read.
    ''' </summary>
    Private Sub mozillaSet(prog As String, Optional proxy As String = Nothing, Optional ssl As Boolean = True)
        Dim p As New Process()
        p.StartInfo.CreateNoWindow = True
        p.StartInfo.FileName = prog
        If proxy Is Nothing Then
            p.StartInfo.Arguments = "-silent -nosplash -chrome ""chrome://hideip/content/hideip.xul?clear"""
        End If
        p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        Try
            p.Start()
        Catch

        End Try
        p.Close()
    End Sub

    ''' <summary>
    ''' Tries to edit prefs.js directly and, only when that returns False, falls back to launching
    ''' firefox.exe through mozillaSet.
    ''' </summary>
    Public Sub setFirefox(Optional proxy As String = Nothing, Optional ssl As Boolean = True)
        If Not setFirefoxJS(proxy) Then
            mozillaSet("firefox.exe", proxy, ssl)
        End If
    End Sub


    ''' <summary>
    ''' Returns True once a profile's prefs.js has been rewritten, False when Firefox is running, no
    ''' profile folder exists, or an error occurs.
    ''' </summary>
    Private Function setFirefoxJS(Optional proxy As String = Nothing) As Boolean
        ' A running Firefox process makes this return False at once, which sends callers to the
        ' mozillaSet fallback.
        For Each p As Process In Process.GetProcesses
            If p.ProcessName = "firefox" Then Return False
        Next

        Try
            If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Mozilla\Firefox\Profiles") Then Return False
            Dim mozillas As String() = Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Mozilla\Firefox\Profiles")
            For Each mozilla As String In mozillas
                ' Profiles without prefs.js are skipped; only the first profile that has one is
                ' rewritten, because the loop returns after writing it.
                If (Not File.Exists(mozilla + "\prefs.js")) Then Continue For
                Dim sr As New StreamReader(mozilla + "\prefs.js")
                Dim output As String = ""
                While sr.Peek() <> -1
                    Dim st As String = sr.ReadLine()
                    ' Every existing network.proxy preference is dropped and all other lines are
                    ' kept, so a Nothing proxy leaves the file with no proxy settings at all.
                    If Not st.StartsWith("user_pref(""network.proxy.") Then output += st + vbCrLf
                End While
                sr.Close()

                If proxy IsNot Nothing Then
                    ' Points every protocol at the same server and port fields, not at the proxy
                    ' argument; network.proxy.type 1 selects Firefox's manual proxy configuration.
                    output += "user_pref(""network.proxy.no_proxies_on"", """");" + vbCrLf + "user_pref(""network.proxy.share_proxy_settings"", true);" + vbCrLf + "user_pref(""network.proxy.ftp"", """ + server + """);" + vbCrLf + "user_pref(""network.proxy.ftp_port"", " + port + ");" + vbCrLf + "user_pref(""network.proxy.gopher"",  """ + server + """);" + vbCrLf + "user_pref(""network.proxy.gopher_port"", " + port + ");" + vbCrLf + "user_pref(""network.proxy.http"",  """ + server + """);" + vbCrLf + "user_pref(""network.proxy.http_port"", " + port + ");" + vbCrLf + "user_pref(""network.proxy.socks"",  """ + server + """);" + vbCrLf + "user_pref(""network.proxy.socks_port"", " + port + ");" + vbCrLf + "user_pref(""network.proxy.ssl"",  """ + server + """);" + vbCrLf + "user_pref(""network.proxy.ssl_port"", " + port + ");" + vbCrLf + "user_pref(""network.proxy.type"", 1);" + vbCrLf

                End If
                Dim sw As New StreamWriter(mozilla + "\prefs.js")
                sw.Write(output)
                sw.Close()
                Return True
            Next
        Catch
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Builds a proxy auto-config function and writes it to the Opera profile path; write failures
    ''' are swallowed.
    ''' </summary>
    Public Sub setOpera(Optional proxy As String = Nothing, Optional ssl As Boolean = True)
        Dim output As String = ""
        If proxy Is Nothing Then
            output = "function FindProxyForURL(url, host){ return ""DIRECT""; }"
        ElseIf ssl Then
            output = "function FindProxyForURL(url, host){ return 'PROXY " + proxy + "'; }"
        Else
            output = "function FindProxyForURL(url, host){ if (url.substring(0, 5) == 'http:' || url.substring(0, 4) == 'ftp:' || url.substring(0, 7) == 'gopher:') return ""PROXY " + proxy + """; else return ""DIRECT""; }"
        End If
        Dim fileName As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Opera\Opera\profile"
        Try
            Dim sw As New StreamWriter(fileName)
            sw.Write(output)
            sw.Close()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs Expire before anything else, so an expired trial closes the form before the controls
    ''' are set up.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Expire()
        timer2.Enabled = False
        progressBar1.Visible = False
        lblsearching.Visible = False

        ' timer1 drives the start-up countdown; the Hide button and both group boxes stay disabled
        ' until timer1_Tick sees progressBar2 full.
        timer1.Enabled = True
        timer1.Start()

        lblfooter.Visible = False
        btnHideMyIP.Enabled = False
        groupBox1.Enabled = False
        groupBox2.Enabled = False
        lblhidedtitle.Visible = False
        lblHidedip.Visible = False
        lblCountry.Visible = False

    End Sub

    ''' <summary>
    ''' Each tick advances progressBar2 by one step; the tick that finds it full enables the
    ''' controls, stops the timer and looks up the public address once.
    ''' </summary>
    Private Sub timer1_Tick(sender As System.Object, e As System.EventArgs)
        If progressBar2.Value >= progressBar2.Maximum Then
            progressBar2.Visible = False
            lblwait.Visible = False
            timer1.Enabled = False
            timer1.Stop()
            lblfooter.Visible = True
            btnHideMyIP.Enabled = True
            groupBox1.Enabled = True
            groupBox2.Enabled = True
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim ipResponse As String = ""
                Dim request As WebRequest = WebRequest.Create("http://checkip.dyndns.org/")
                Using response As WebResponse = request.GetResponse()
                    Using reader As New StreamReader(response.GetResponseStream())
                        ipResponse = reader.ReadToEnd()
                    End Using
                End Using
                ' The address is the text between "Address: " (skipping its 9 characters) and the
                ' last "</body>"; if the slice cannot be taken, Substring throws and the Catch
                ' shows the reload message.
                Dim begin As Integer = ipResponse.IndexOf("Address: ") + 9
                Dim [end] As Integer = ipResponse.LastIndexOf("</body>")
                ipResponse = ipResponse.Substring(begin, [end] - begin)
                lblrealIp.Text = ipResponse
            Catch
                MessageBox.Show("Please reaload your application...!", "server slow")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Else
            progressBar2.PerformStep()
        End If
    End Sub

    ''' <summary>
    ''' Minimizing hides the window and shows the tray icon; restoring to Normal hides the icon
    ''' again.
    ''' </summary>
    Private Sub frmMain_Resize(sender As System.Object, e As System.EventArgs)
        If FormWindowState.Minimized = Me.WindowState Then
            notifyIcon1.Visible = True
            Me.Hide()
        ElseIf FormWindowState.Normal = Me.WindowState Then
            notifyIcon1.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Double-clicking the tray icon shows the window and restores its normal state, which in turn
    ''' hides the icon through frmMain_Resize.
    ''' </summary>
    Private Sub notifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Show()
        WindowState = FormWindowState.Normal
    End Sub
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs)

    End Sub
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs)


    End Sub
    Private Sub notifyIcon1_Click(sender As Object, e As EventArgs)

    End Sub
    Public usernameFromText As String
    Public passwordFromText As String
    Public today As String
    ''' <summary>
    ''' The trial file holds one line, "count,month/day/year". The count grows by one on the first
    ''' run of each new day, and a count of 7 closes the application.
    ''' </summary>
    Public Sub Expire()
        ' Month and day are not zero-padded, and the comparison further down is plain string
        ' equality with the stored date.
        today = System.DateTime.Now.Month.ToString + "/" + System.DateTime.Now.Day.ToString + "/" + System.DateTime.Now.Year.ToString
        If Not System.IO.File.Exists("C:\WINDOWS\system32\hidemyip.txt") Then
            Dim filename As String = "C:\WINDOWS\system32\hidemyip.txt"
            ' First run: the file is created with a count of 0 and today's date.
            If Not System.IO.File.Exists(filename) Then
                Using sw As System.IO.StreamWriter = System.IO.File.CreateText(filename)
                    sw.WriteLine("0," & today)
                End Using
            End If
        Else
            Dim line As String = System.IO.File.ReadAllText("C:\WINDOWS\system32\hidemyip.txt")
            Dim file As String = "C:\WINDOWS\system32\hidemyip.txt"
            Dim TheText As String = ""
            Dim objReader As System.IO.StreamReader = System.IO.File.OpenText(file)
            ' Only the first line is parsed; a missing comma or a non-numeric count throws, and
            ' nothing here catches it.
            Dim TheLine As String = objReader.ReadLine

            usernameFromText = TheLine.Split(",")(0)
            Dim expireday As Integer = Integer.Parse(TheLine.Split(",")(0))
            passwordFromText = TheLine.Split(",")(1)
            ' A count of exactly 7 ends the run: the form closes and the application exits.
            If expireday = 7 Then
                MessageBox.Show("Your trail version has been expired...", "Expired Info")
                Me.Close()
                Application.Exit()
                Return
            Else
                objReader.Close()
            End If
            ' On a new day the file is deleted and rewritten with the incremented count, so a file
            ' holding 6 with an earlier date becomes 7, and the next start exits.
            If Not (passwordFromText = today) Then
                System.IO.File.Delete("C:\WINDOWS\system32\hidemyip.txt")
                expireday += 1
                Dim fname As String = "C:\WINDOWS\system32\hidemyip.txt"

                If Not System.IO.File.Exists(fname) Then
                    Using sw As System.IO.StreamWriter = System.IO.File.CreateText(fname)
                        sw.WriteLine(expireday & "," & today)
                    End Using
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns the Internet Explorer proxy off but leaves the old "host:port" in ProxyServer, then
    ''' clears the Opera and Firefox settings.
    ''' </summary>
    Private Sub button1_Click(sender As System.Object, e As System.EventArgs)
        Dim SubKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        SubKey.SetValue("ProxyEnable", 0)
        SubKey.SetValue("ProxyServer", server & ":" & port)
        SubKey.Close()
        ' With no server, Opera's file says DIRECT and prefs.js is left with no proxy lines.
        server = Nothing
        setOpera(server, False)
        mozillaSet(server, port, False)
        If Not setFirefoxJS(server) Then
            mozillaSet("firefox.exe", server, False)
        End If

        MessageBox.Show("Your Real Is now Active...", "Your Real Is Now Active")

        lblfooter.Text = "You Are Not Using Now Hided My IP"

    End Sub
    ''' <summary>
    ''' Each tick steps progressBar1; once it is full, the timer stops and the real address, hidden
    ''' address, country and footer text are shown.
    ''' </summary>
    Private Sub timer2_Tick(sender As System.Object, e As System.EventArgs)

        If progressBar1.Value >= progressBar1.Maximum Then
            Me.Cursor = Cursors.Default
            timer2.Enabled = False
            timer2.Stop()
            lblRealIptitle.Visible = True
            lblhidedtitle.Visible = True
            lblsearching.Visible = False
            lblHidedip.Visible = True
            lblrealIp.Visible = True
            lblCountry.Visible = True
            lblfooter.Text = "You are now using Hide My Real IP..." + verision
        Else
            Me.Cursor = Cursors.WaitCursor
            progressBar1.PerformStep()
        End If

    End Sub

    Private Sub lblrealIp_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub notifyIcon1_DoubleClick(sender As Object, e As EventArgs)

        Show()
        WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Each trial-locked option shows the same notice and unchecks itself, so these boxes never
    ''' stay checked.
    ''' </summary>
    Private Sub chktime_Click(sender As Object, e As EventArgs)

        MessageBox.Show("This feature does not work in trail version..." & vbLf & " Purchase full version to use this feature...!", "Trail Info!")
        chktime.Checked = False
    End Sub

    Private Sub chkcookies_Click(sender As Object, e As EventArgs)
        MessageBox.Show("This feature does not work in trail version..." & vbLf & " Purchase full version to use this feature...!", "Trail Info!")
        chkcookies.Checked = False
    End Sub

    Private Sub chkStartup_Click(sender As Object, e As EventArgs)
        MessageBox.Show("This feature does not work in trail version..." & vbLf & " Purchase full version to use this feature...!", "Trail Info!")
        chkStartup.Checked = False
    End Sub

    Private Sub checkBox1_Click(sender As Object, e As EventArgs)
        MessageBox.Show("This feature does not work in trail version..." & vbLf & " Purchase full version to use this feature...!", "Trail Info!")
        checkBox1.Checked = False
    End Sub

    Private Sub label4_Click(sender As Object, e As EventArgs)
        Process.Start("http://www.fullversion-store.example")
    End Sub

    Private Sub frmMain_MinimumSizeChanged(sender As Object, e As EventArgs)

    End Sub


End Class
