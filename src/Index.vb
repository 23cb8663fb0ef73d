' Runs a LAN remote-control panel. On start it brings an already running copy to the front, checks
' the access right and lists the machine's IPv4 addresses. It then restores the last chosen
' address from the ini file. Starting the service launches an HTTP server on port 80 and the
' WebSocket handler, then shows a QR code that points a phone browser at remote.html. A timer
' mirrors connected clients into the list box, and stopping clears them and stops both servers.
' Media changes the system volume by simulating the volume keys.
Imports System.Diagnostics.CodeAnalysis
Imports Library
Imports System.Net
Imports System.Web
Imports AntdUI
Imports BKRemote2.Helper
Imports Library.Common
Imports Library.Common.CToast
Imports Library.Common.Win32
Imports Library.Common.Ini
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Microsoft.Win32

Public Class Index
    ''' <summary>
    ''' Holds the selected address as an untyped object; Nothing means no address is chosen yet, and
    ''' Button1_Click refuses to start in that case.
    ''' </summary>
    Private ChoseIp = Nothing
    Sub New()
        InitializeComponent()
        ' If another instance exists, its main window is brought to the front and restored (show
        ' command 9), and this form closes.
        Dim existProcess As Process = GetExistProcess()
        If existProcess IsNot Nothing Then
            SetForegroundWindow(existProcess.MainWindowHandle)
            ShowWindowAsync(existProcess.MainWindowHandle, 9) '0x00000009
            Me.Close()
        End If
        Auth.GetAuth("")
        ' Publishes this form through Helper.IndexForm so other code can reach it.
        Helper.IndexForm = Me
    End Sub

    Private Sub Index_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Trace.WriteLine(Auth.Auths)
        ' A result of 0 means the user lacks the remote right; Button1_Click repeats the same
        ' check on every start.
        If Auth.getAccess("ID_remote", False) = 0 Then
            CToast.Alert("您目前无权使用本工具，请在不坑盒子中登录后确认有权限后再使用。", "温馨提示")
            Close()
        End If

        Dim ipAddressList() As IPAddress = System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName())
        For Each address As IPAddress In ipAddressList
            If address.ToString.Contains(":") Then
            Else
                Me.Dropdown1.Items.add(address.ToString)
            End If
        Next
        ' Reads the address that Button1_Click saved. If none was stored, the default is returned
        ' and ChoseIp stays Nothing.
        Dim cacheIP As String = Ini.Gets("Remote", "ip", "", "", "")
        If cacheIP <> "" Then
            ChoseIp = cacheIP
            Me.Dropdown1.Text = ChoseIp
        End If
    End Sub

    ''' <summary>
    ''' Base processing runs first, and every hit test is then reported as the caption, so the form
    ''' can be dragged from any point.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Const WM_NCHITTEST As Integer = &H84
        Const HT_CAPTION As Integer = 2
        If m.Msg = WM_NCHITTEST Then
            m.Result = HT_CAPTION
        End If
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    <Reflection.Obfuscation(Feature:="virtualization")>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        If Auth.getAccess("ID_remote", False) = 0 Then
            CToast.Alert("您目前无权使用本工具，请在不坑盒子中登录后确认有权限后再使用。", "温馨提示")
            Close()
        End If


        If ChoseIp Is Nothing Then
            MessageBox.Show("请先选择局域网内ip，要和手机相同网段", "有些小问题")
            Return
        End If

        Me.Dropdown1.Enabled = False
        Me.Button1.Enabled = False
        Me.Button2.Enabled = True

        Dim webport As Integer = 80

        Dim webUrl As String = "http://" & ChoseIp.ToString & ":" & webport & "/remote.html?ip=" & ChoseIp.ToString & "&port=44886&rand=" &
                                   Now.Millisecond
        ' Both servers start before the QR code is shown and before the address is saved for the
        ' next launch.
        HttpServer.Start(webport)
        WebSocketHandler.Start(Me)
        Me.PictureBox1.Image = QR.MakeImage(webUrl)
        Success("创建遥控服务成功")
        Ini.Sets("Remote", "ip", ChoseIp.ToString, "", True)
    End Sub

    Private Shared Function GetExistProcess() As Process
        Dim current As Process = Process.GetCurrentProcess()
        Dim processes() As Process = Process.GetProcessesByName(current.ProcessName)
        ' 不同进程过滤
        For Each proc As Process In processes
            ' The path test compares this assembly with the current process's own main module, not
            ' with proc, so any other same-named process is returned.
            If proc.Id <> current.Id _
            AndAlso Assembly.GetExecutingAssembly().Location = current.MainModule.FileName _
            Then
                Return proc

            End If
        Next
        Return Nothing
    End Function


    Private Sub Dropdown1_SelectedValueChanged(sender As Object, e As Object) Handles Dropdown1.SelectedValueChanged
        Trace.WriteLine(e.value)
        ' e is typed Object, so value is read late-bound; the text and ChoseIp are kept in step.
        Me.Dropdown1.Text = e.value
        ChoseIp = e.value
    End Sub

    ''' <summary>
    ''' Undoes Button1_Click: it re-enables selection, clears the client list and stops both
    ''' servers.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dropdown1.Enabled = True
        Me.Button1.Enabled = True
        Me.Button2.Enabled = False
        WebSocketHandler.Connects.Clear()
        HttpServer.Stops()
        WebSocketHandler.Stops(Me)
        Me.PictureBox1.Image = My.Resources.remoteQR
        Success("停止遥控服务成功")

    End Sub

    Private Sub ReshLists()


        ' The list is cleared first, so it empties once the last client disconnects.
        Me.ListBox1.Items.Clear()
        If WebSocketHandler.Connects.Count > 0 Then
            For Each client As String In WebSocketHandler.Connects
                Me.ListBox1.Items.Add(client)
            Next
        End If
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Timer1 polls WebSocketHandler.Connects, so the list box lags connections by up to one
        ' tick.
        ReshLists()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' NetWorkForm is created once and reused. Services stop before this form hides, and hiding
        ' does not raise FormClosed.
        If NetWorkForm Is Nothing Then
            NetWorkForm = New NetWork
        End If
        NetWorkForm.Show()
        WebSocketHandler.Connects.Clear()
        HttpServer.Stops()
        WebSocketHandler.Stops(Me)
        Me.Hide()
    End Sub

    Private Sub Index_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing this form ends the whole application, including any open NetWork form.
        Application.Exit()
    End Sub

    Private Sub closeButton_Click(sender As Object, e As EventArgs) Handles closeButton.Click
        Close()
    End Sub
End Class

''' <summary>
''' Each volume method sends a key-down and then a key-up for one multimedia key with the extended
''' flag, and Windows applies the volume change.
''' </summary>
Public Class Media
    Private Const APPCOMMAND_VOLUME_MUTE As Integer = 8
    Private Const APPCOMMAND_VOLUME_UP As Integer = 10
    Private Const APPCOMMAND_VOLUME_DOWN As Integer = 9
    Private Const WM_APPCOMMAND As Integer = &H319
    Private Const KEYEVENTF_EXTENDEDKEY As UInteger = &H1
    Private Const KEYEVENTF_KEYUP As UInteger = &H2

    ' 定义一些虚拟键码
    Private Const VK_VOLUME_UP As Byte = &HAF
    Private Const VK_VOLUME_DOWN As Byte = &HAE
    Private Const VK_VOLUME_MUTE As Byte = &HAD

    ' 导入Windows API函数
    Private Declare Function SendMessageW Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    <DllImport("user32.dll")> Private Shared Sub keybd_event(ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As UInteger, ByVal dwExtraInfo As UIntPtr)
    End Sub

    ' 增加音量
    Public Shared Sub VolumeUp()
        keybd_event(VK_VOLUME_UP, 0, KEYEVENTF_EXTENDEDKEY, UIntPtr.Zero)
        keybd_event(VK_VOLUME_UP, 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, UIntPtr.Zero)
    End Sub

    ' 减少音量
    Public Shared Sub VolumeDown()
        keybd_event(VK_VOLUME_DOWN, 0, KEYEVENTF_EXTENDEDKEY, UIntPtr.Zero)
        keybd_event(VK_VOLUME_DOWN, 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, UIntPtr.Zero)
    End Sub

    ' 静音
    Public Shared Sub VolumeMute()
        keybd_event(VK_VOLUME_MUTE, 0, KEYEVENTF_EXTENDEDKEY, UIntPtr.Zero)
        keybd_event(VK_VOLUME_MUTE, 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, UIntPtr.Zero)
    End Sub


    ''' <summary>
    ''' Returns the process handle of another same-named instance, not its window handle. If none is
    ''' found, Nothing becomes IntPtr.Zero.
    ''' </summary>
    Private Shared Function GetHandle() As IntPtr
        ' 获取当前进程
        Dim current As Process = Process.GetCurrentProcess()
        Dim processes() As Process = Process.GetProcessesByName(current.ProcessName)
        ' 不同进程过滤
        For Each proc As Process In processes
            If proc.Id <> current.Id _
            AndAlso Assembly.GetExecutingAssembly().Location = current.MainModule.FileName _
            Then
                Return proc.Handle
            End If
        Next
        Return Nothing
    End Function

End Class
