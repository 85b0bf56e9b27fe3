Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Threading

Module Program
    Private Const SW_RESTORE As Integer = 9
    Private instanceMutex As Mutex
    
    'Declare methods in Windows API
    <DllImport("user32.dll")> _
    Private Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    End Function

    <DllImport("user32.dll")> _
    Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")> _
    Private Function IsIconic(ByVal hWnd As IntPtr) As Integer
    End Function

    <STAThread()> _
    Sub Main(ByVal args As String())
        ' Only the first copy creates the named mutex, so of two copies started together one runs.
        Dim firstCopy As Boolean
        instanceMutex = New Mutex(True, "HidedMyRealIP", firstCopy)
        If Not firstCopy Then
            'Detect if the program has opened, restore the open one
            'and activate it if it is minimized.
            Dim hWnd As IntPtr = GetCurrentInstanceWindowHandle()
            If hWnd <> IntPtr.Zero Then
                ' A minimized window is restored first; bringing it to the front alone would leave
                ' it minimized.
                If IsIconic(hWnd) <> 0 Then
                    'Restore it if it is minimized
                    ShowWindow(hWnd, SW_RESTORE)
                End If
                'Bring the window of the program in front of all windows.
                SetForegroundWindow(hWnd)
            End If
            ' This message is shown even when no window of the other copy was found.
            MessageBox.Show("Another instance of the app is already running.")
        Else
            ' These settings must be applied before any form is created.
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            ' The first argument Form1 opens the tools form in place of the main window.
            If args.Length > 0 AndAlso args(0) = "Form1" Then
                Application.Run(New Form1())
            Else
                Application.Run(New frmMain())
            End If
        End If
    End Sub
    
    Private Function GetCurrentInstanceWindowHandle() As IntPtr
        Dim hWnd As IntPtr = IntPtr.Zero
        Dim current As Process = Process.GetCurrentProcess()
        Dim processes As Process() = Process.GetProcessesByName(current.ProcessName)
        For Each p As Process In processes
            ' Another process counts only if it runs from the same executable and already has a
            ' main window; a copy that is still starting may have none yet, so zero is returned.
            ' A process that runs elevated or under another user can't be read and is passed over.
            Try
                If p.Id <> current.Id AndAlso p.MainModule.FileName = current.MainModule.FileName AndAlso p.MainWindowHandle <> IntPtr.Zero Then
                    hWnd = p.MainWindowHandle
                    Exit For
                End If
            Catch ex As System.ComponentModel.Win32Exception
            End Try
        Next
        Return hWnd
    End Function

    'This is specified function that returns prior process object
    Function PriorProcess() As Process
        Dim curr As Process = Process.GetCurrentProcess()
        Dim procName As String = curr.ProcessName
        Dim ps() As Process = Process.GetProcessesByName(procName)
        Dim p As Process
        For Each p In ps
            ' The current process always appears in this list, so it is skipped.
            If p.Id <> curr.Id Then
                ' Only a process started from the same file counts as a copy, so another program
                ' with the same process name is ignored, as is one whose file can't be read.
                Try
                    If p.MainModule.FileName = curr.MainModule.FileName Then
                        Return p
                    End If
                Catch ex As System.ComponentModel.Win32Exception
                End Try
            End If
        Next
        Return Nothing
    End Function
    
End Module
