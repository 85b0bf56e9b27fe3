' Windows Forms window that points web browsers at a proxy host and port, stores proxy addresses
' in a MySQL table, shows the machine's public IP, and keeps a per-day use counter in a text file.
' The paired combo boxes set the shared server and port fields, and each browser button reads
' those fields: Internet Explorer through the per-user registry, Firefox by rewriting a profile's
' prefs.js, Opera by writing a proxy script, and Chrome by launching it with a proxy argument.
' Database work goes through the obj helper as SQL text built from escaped values, and results
' come back as a DataSet.
Imports System
Imports Microsoft.Win32
Imports System.IO
Imports System.Data
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Public Class Form1

#Region "Common code"
    ''' <summary>
    ''' Field layout of the WinInet per-connection option list, declared for passing to
    ''' InternetSetOption by reference as a class.
    ''' </summary>
    Private Class INTERNET_PER_CONN_OPTION_LIST
        Public dwSize As Integer
        Public pszConnection As IntPtr
        Public dwOptionCount As Integer
        Public dwOptionError As Integer
        Public pOptions As IntPtr
    End Class


    Private Const ERROR_INSUFFICIENT_BUFFER As Integer = 122
    Private Const ERROR_BUFFER_TOO_SMALL As Integer = 603
    Private Const INTERNET_OPTION_SETTINGS_CHANGED As Integer = 39
    Private Const INTERNET_OPEN_TYPE_DIRECT As Integer = 1
    Private Const INTERNET_OPTION_PROXY As Integer = 38
    Private Const INTERNET_OPTION_REFRESH As Integer = 37
    Private m_country As String
    Private m_server As String
    Private m_port As Integer
    Private m_open As Boolean
    Private m_premium As Boolean
    Private m_apparent As String
    Private m_subloc As String
    Private m_ssl As Boolean = True
    ''' <summary>
    ''' Default proxy target, used until a combo box selection overwrites it; both fields are
    ''' strings so they can be joined as "host:port".
    ''' </summary>
    Public port As String = "3128"
    Public server As String = "186.233.178.129"

    Public command As String
    Public dsdata As New DataSet
    Public obj As New Conn_string
    Public table As DataTable
    Public value As Integer
    Public [date] As String
    Public today As String
    Public realIp As String = ""
    Public usernameFromText As String
    Public passwordFromText As String

    ' Have to import proper function (INTERNET_OPTION_PROXY_SETTINGS) and structures to work with
    ' internet settings declared in WinInet.dll
    <DllImport("wininet.dll")> _
    Private Shared Function InternetSetOption(ByVal hInternet As IntPtr, ByVal dwOption As Integer, ByVal lpBuffer As INTERNET_PER_CONN_OPTION_LIST, ByVal dwBufferLength As Integer) As Boolean
    End Function
    ' To retrieve the proper error code
    <DllImport("kernel32.dll")> _
    Private Shared Function GetLastError() As Integer
    End Function

    Private Declare Auto Function RasEnumEntries Lib "rasapi32.dll" (ByVal lpStrNull As String, ByVal lpszPhonebook As String, ByVal lpRasEntryName As IntPtr, ByRef lpCb As Integer, ByRef lpCEntries As Integer) As Integer

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' comboBox1 and comboBox2 hold four entries each and are matched by index, so hosts and
        ' ports must be added in the same order to stay paired.
        comboBox1.Items.Add("190.1.137.130")
        comboBox1.Items.Add("122.72.2.180")

        comboBox1.Items.Add("201.161.7.178")
        comboBox1.Items.Add("186.202.16.129")
        comboBox2.Items.Add("8080")
        comboBox2.Items.Add("80")
        comboBox2.Items.Add("8080")
        comboBox2.Items.Add("3128")
        ' Selecting index 0 also fires the SelectedIndexChanged handlers when they are wired,
        ' which copies the first pair into server and port.
        comboBox1.SelectedIndex = 0
        comboBox2.SelectedIndex = 0

    End Sub


    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Writes the current user's WinInet proxy settings; ProxyEnable 1 turns the proxy on and
        ' ProxyServer takes the "host:port" string.
        Dim my_reg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        my_reg.SetValue("ProxyEnable", 1)
        my_reg.SetValue("ProxyServer", server & ":" & port)
        my_reg.Close()
        MessageBox.Show("IExplorer Browser ip has been changed successfully!")
    End Sub

    'Firefox code
    Private Sub mozillaSet(ByVal prog As String, Optional ByVal proxy As String = Nothing, Optional ByVal ssl As Boolean = True)
        ' Launches the named browser with either the clear command or a proxy argument; the ssl
        ' parameter is not read here.
        Dim proc As New Process()
        proc.StartInfo.CreateNoWindow = True
        proc.StartInfo.FileName = prog
        If proxy Is Nothing Then
            proc.StartInfo.Arguments = "-silent -nosplash -chrome ""chrome://hideip/content/hideip.xul?clear"""
        Else
            ' A proxy "host:port" goes to the browser as its proxy server.
            proc.StartInfo.Arguments = "--proxy-server=" + proxy
        End If
        proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' A failure to start, such as the executable not being found on the path, is swallowed, so
        ' callers get no signal.
        Try
            proc.Start()
        Catch
        End Try
        ' Close only releases this Process object's handle; the started browser keeps running.
        proc.Close()
    End Sub
    Public Sub setFirefox(Optional ByVal proxy As String = Nothing, Optional ByVal ssl As Boolean = True)
        ' Editing prefs.js is tried first; launching Firefox is the fallback when that edit
        ' returns False.
        If Not setFirefoxJS(proxy) Then
            mozillaSet("firefox.exe", proxy, ssl)
        End If
    End Sub
    Private Function setFirefoxJS(Optional ByVal proxy As String = Nothing) As Boolean
        Dim processList() As Process
        processList = Process.GetProcesses()
        Dim i As Integer = 0
        ' A running Firefox instance makes the function give up before touching any profile file.
        While i < processList.Length
            If processList(i).ProcessName = "firefox" Then
                Return False
            End If
            i = i + 1
        End While

        Try
            If Not System.IO.Directory.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Mozilla\Firefox\Profiles") Then
                Return False
            End If
            Dim profs() As String = System.IO.Directory.GetDirectories(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Mozilla\Firefox\Profiles")
            ' Only the first profile folder that has a prefs.js is rewritten, because the loop
            ' returns True right after writing it.
            For Each profile As String In profs
                If Not System.IO.File.Exists(profile + "\prefs.js") Then
                    Continue For
                End If
                Dim reader As New System.IO.StreamReader(profile + "\prefs.js")
                Dim prefs As String = ""
                While reader.Peek <> -1
                    Dim line As String = reader.ReadLine
                    ' Every existing network.proxy line is dropped, so with proxy Nothing the
                    ' rewrite leaves no proxy prefs and Firefox falls back to its defaults.
                    If Not line.StartsWith("user_pref(""network.proxy.") Then
                        prefs += line & vbCrLf
                    End If
                End While
                reader.Close()
                If Not proxy Is Nothing Then
                    ' The proxy argument only decides whether these lines are added; the host and
                    ' port written come from the server and port fields. Type 1 selects manual
                    ' proxy configuration.
                    prefs += "user_pref(""network.proxy.no_proxies_on"", """");" + vbCrLf + _
                            "user_pref(""network.proxy.share_proxy_settings"", true);" + vbCrLf + _
                            "user_pref(""network.proxy.ftp"", """ + server + """);" + vbCrLf + _
                            "user_pref(""network.proxy.ftp_port"", " + port + ");" + vbCrLf + _
                            "user_pref(""network.proxy.gopher"",  """ + server + """);" + vbCrLf + _
                            "user_pref(""network.proxy.gopher_port"", " + port + ");" + vbCrLf + _
                            "user_pref(""network.proxy.http"",  """ + server + """);" + vbCrLf + _
                            "user_pref(""network.proxy.http_port"", " + port + ");" + vbCrLf + _
                            "user_pref(""network.proxy.socks"",  """ + server + """);" + vbCrLf + _
                            "user_pref(""network.proxy.socks_port"", " + port + ");" + vbCrLf + _
                            "user_pref(""network.proxy.ssl"",  """ + server + """);" + vbCrLf + _
                            "user_pref(""network.proxy.ssl_port"", " + port + ");" + vbCrLf + _
                            "user_pref(""network.proxy.type"", 1);" + vbCrLf

                End If
                Dim writer As New System.IO.StreamWriter(profile + "\prefs.js")
                writer.Write(prefs)
                writer.Close()
                Return True
            Next
        Catch
        End Try
        Return False
    End Function

    'firefox code 
    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' False means Firefox runs, no profile has a prefs.js, or the file could not be written.
        If Me.setFirefoxJS(server) Then
            MessageBox.Show("Firefox Browser ip has been changed successfully!")
        Else
            MessageBox.Show("Firefox Browser ip could not be changed!")
        End If
    End Sub

    ' Opera Code
    Public Sub setOpera(Optional ByVal proxy As String = Nothing, Optional ByVal ssl As Boolean = True)
        ' Builds a proxy auto-config function: Nothing gives DIRECT for all URLs, ssl True sends
        ' every URL through the proxy, and ssl False proxies only http, ftp and gopher URLs,
        ' letting others such as https go direct.
        Dim prog_proxy As String = ""
        If proxy Is Nothing Then
            prog_proxy = "function FindProxyForURL(url, host){ return ""DIRECT""; }"
        ElseIf ssl Then
            prog_proxy = "function FindProxyForURL(url, host){ return 'PROXY " + proxy + "'; }"
        Else
            ' The substring lengths 5, 4 and 7 match the lengths of "http:", "ftp:" and "gopher:".
            prog_proxy = "function FindProxyForURL(url, host){ if (url.substring(0, 5) == 'http:' || url.substring(0, 4) == 'ftp:' || url.substring(0, 7) == 'gopher:') return ""PROXY " + proxy + """; else return ""DIRECT""; }"
        End If
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Opera\Opera\profile"
        Try
            ' The script replaces the whole file at the profile path; write errors are ignored, so
            ' callers cannot tell whether it worked.
            Dim writer As New System.IO.StreamWriter(path)
            writer.Write(prog_proxy)
            writer.Close()
        Catch
        End Try
        
    End Sub
    Private Sub button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The host comes from comboBox1's selection but the port from the shared port field.
        setOpera(comboBox1.SelectedItem.ToString + ":" + port, True)
        MessageBox.Show("Opera Browser ip has been changed successfully!")
    End Sub


    'Chrome Code
    Private Sub button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mozillaSet("chrome.exe", server + ":" + port, True)
        MessageBox.Show("Chrome Browser ip has been changed successfully!")
    End Sub


    Private Sub comboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps both boxes on the same index so the host and port stay a pair; the other box's
        ' handler then runs too and assigns the same values again.
        comboBox2.SelectedIndex = comboBox1.SelectedIndex
        server = comboBox1.SelectedItem.ToString()
        port = comboBox2.SelectedItem.ToString()
    End Sub

    Private Sub comboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        comboBox1.SelectedIndex = comboBox2.SelectedIndex
        port = comboBox2.SelectedItem.ToString()
        server = comboBox1.SelectedItem.ToString()
    End Sub

    Private Sub button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each text box value is escaped before being placed in quotes; speed and working are
        ' fixed as 'High' and 'TRUE' for every row added.
        command = "insert into tbl_iplisting(ipaddress,portaddress,country,speed,working)values('" + MySqlHelper.EscapeString(textBox1.Text) + "','" + MySqlHelper.EscapeString(textBox2.Text) + "','" + MySqlHelper.EscapeString(textBox3.Text) + "','High','TRUE')"
        obj.GenralUpdate_Mehod(command)
        MessageBox.Show("Success")
        textBox1.Text = ""
        textBox2.Text = ""
        textBox3.Text = ""
        textBox1.Focus()
    End Sub

    Private Sub button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As String = ""
        ' The response page is expected to contain "Address: " followed by the IP and then
        ' "</body>".
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create("http://checkip.dyndns.org/")
        Using resp As System.Net.WebResponse = req.GetResponse()
            Using sr As New System.IO.StreamReader(resp.GetResponseStream())
                result = sr.ReadToEnd()
            End Using
        End Using
        ' Adding 9 skips the nine characters of "Address: "; if the marker is missing, IndexOf
        ' gives -1 and the start becomes 8, and if "</body>" is missing Substring throws.
        Dim startIndex As Integer = result.IndexOf("Address: ") + 9
        Dim endIndex As Integer = result.LastIndexOf("</body>")
        result = result.Substring(startIndex, endIndex - startIndex)
        MessageBox.Show(result)
    End Sub

    Private Sub button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim my_reg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        ' Turns the proxy off while leaving the stored ProxyServer value in place.
        my_reg.SetValue("ProxyEnable", 0)
        my_reg.SetValue("ProxyServer", server & ":" & port)
        my_reg.Close()
        MessageBox.Show("IExplorer Browser ip has been changed successfully!")
    End Sub

    Private Sub button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        ' Each pass selects the next host and queries every row whose address differs from it, but
        ' table is replaced on each pass, so only the final host's result fills comboBox4.
        While i <= comboBox1.Items.Count - 1
            ' Changing SelectedIndex here also runs the selection handler when it is wired, so
            ' server and port follow the loop.
            comboBox1.SelectedIndex = i
            command = "select * from tbl_iplisting where ipaddress!='" + MySqlHelper.EscapeString(comboBox1.SelectedItem.ToString) + "'"
            dsdata = obj.GenralSearch_Method(command)
            table = dsdata.Tables(0)
            i += 1
        End While
        Dim dr As DataRow
        ' comboBox4 is not cleared first, so repeated clicks add the addresses again.
        For Each dr In table.Rows
            comboBox4.Items.Add(dr.Item("ipaddress"))
           
        Next
    End Sub
    ''' <summary>
    ''' Fetches the public IP into the realIp field for later use, with no message shown.
    ''' </summary>
    Public Sub getRealIp()
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create("http://checkip.dyndns.org/")
        Using resp As System.Net.WebResponse = req.GetResponse()
            Using sr As New System.IO.StreamReader(resp.GetResponseStream())
                realIp = sr.ReadToEnd()
            End Using
        End Using
        ' This uses the same parsing as button6. The result stays in the realIp field instead
        ' of being shown.
        Dim startIndex As Integer = realIp.IndexOf("Address: ") + 9
        Dim endIndex As Integer = realIp.LastIndexOf("</body>")
        realIp = realIp.Substring(startIndex, endIndex - startIndex)
    End Sub


    Private Sub button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        getRealIp()
        ' ssl False gives Opera the script that proxies only http, ftp and gopher URLs.
        setOpera(server + ":" + port, False)
    End Sub


    'Chrome mozilla
    Private Sub button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mozillaSet("chrome.exe", server + ":" + port, False)
    End Sub

    Private Sub button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Builds the date as month/day/year without zero padding, the same form the counter file
        ' stores and compares against.
        today = DateTime.Now.Month.ToString & "/" & DateTime.Now.Day.ToString & "/" & DateTime.Now.Year.ToString
        ' The file holds one line "count,date". For example, "3" plus an earlier date, read on a
        ' later day, is rewritten as "4" plus today's date.
        If File.Exists("C:\WINDOWS\system32\lanlanex.txt") Then

            Dim input2 As String = File.ReadAllText("C:\WINDOWS\system32\lanlanex.txt")
            Dim filePath As String = "C:\WINDOWS\system32\lanlanex.txt"
            Dim sLine0 As String = ""
            Dim objReader As StreamReader = File.OpenText(filePath)
            sLine0 = objReader.ReadLine()
            ' usernameFromText gets field 0, the same count text that is parsed into value on the
            ' next line.
            usernameFromText = sLine0.Split(","c)(0)
            ' Int32.Parse throws if the first field is not a whole number.
            Dim value As Integer = Int32.Parse(sLine0.Split(","c)(0))
            passwordFromText = sLine0.Split(","c)(1)
            ' A count of 15 stops here without updating the file, so each later click shows the
            ' same message.
            If value = 15 Then
                MessageBox.Show("Your trail version has been expired...")
                Exit Sub
            End If

            objReader.Close()
            ' The count rises at most once per calendar day, because a second click on the same
            ' day finds today's date already stored.
            If passwordFromText <> today Then
                ' The file is deleted first so the Not File.Exists test below passes and the file
                ' is recreated with the new line.
                File.Delete("C:\WINDOWS\system32\lanlanex.txt")
                value = value + 1
                Dim path As String = "C:\WINDOWS\system32\lanlanex.txt"
                If Not File.Exists(path) Then

                    ' Create a file to write to. 
                    Using sw As StreamWriter = File.CreateText(path)
                        sw.WriteLine(value & "," & today)
                    End Using
                End If
            End If
            Exit Sub

        End If

        Dim path1 As String = "C:\WINDOWS\system32\lanlanex.txt"

        ' First run: no counter file yet, so one is created with a count of 0 and today's date.
        If Not File.Exists(path1) Then

            ' Create a file to write to. 
            Using sw As StreamWriter = File.CreateText(path1)
                sw.WriteLine("0" & "," & today)
            End Using
        End If

    End Sub

    Private Sub button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
