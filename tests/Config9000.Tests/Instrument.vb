Imports System.IO
Imports System.Text
Imports Microsoft.Win32

' Plugs in the instrument for a test: a socat pseudo-terminal pair and the instrument stand-in
' (stubs/Device9000) on one end; PortName is the other end, which the stand-in registers as a CP210x
' port in the registry of this process (a private MONO_REGISTRY_PATH shared with it). Log is what
' the stand-in has printed (one line per request). Dispose unplugs: it stops the stand-in (SIGTERM,
' so it removes its registry entries) and socat.
' With New Instrument(False) no stand-in is started: the test plays the instrument on DeviceEnd
' (Play answers there, also after Unplug).
Public Class Instrument
    Implements IDisposable

    Public Shared ReadOnly RegistryPath As String = PrivateRegistry()
    Public ReadOnly PortName As String
    Public ReadOnly DeviceEnd As String
    Private ReadOnly m_Dir As String = Path.Combine(Path.GetTempPath(), "link" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Socat As Process
    Private ReadOnly m_Device As Process
    Private ReadOnly m_Log As New StringBuilder
    Private m_Played As FileStream

    Public Sub New(Optional ByVal withDevice As Boolean = True)
        Directory.CreateDirectory(m_Dir)
        DeviceEnd = Path.Combine(m_Dir, "dev9000")
        PortName = Path.Combine(m_Dir, "ttyUSB9000")
        m_Socat = Start("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", DeviceEnd, PortName))
        WaitFor(Function() File.Exists(PortName) AndAlso File.Exists(DeviceEnd), "socat link")
        If Not withDevice Then Exit Sub
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                             "../../../../../stubs/Device9000/bin/Debug/net48/Device9000.exe"))
        m_Device = Start("mono", String.Format("""{0}"" ""{1}"" ""{2}""", exe, DeviceEnd, PortName))
        WaitFor(Function() Registered(), "instrument stand-in")
    End Sub

    ''' <summary>The port settings frmMain's Load gives its combo boxes (921600 baud, Even, 8, One, None, EOT).</summary>
    Public Shared Sub PortSettings(ByVal f As frmMain)
        f.cmbParity.Items.AddRange(New Object() {"None", "Odd", "Even", "Mark", "Space"})
        f.cmbParity.SelectedItem = "Even"
        f.cmbStopBit.Items.AddRange(New Object() {"None", "One", "Two", "OnePointFive"})
        f.cmbStopBit.SelectedItem = "One"
        f.cmbHandshake.Items.AddRange(New Object() {"None", "Xon/Xoff", "RTS", "RTS Xon/Xoff"})
        f.cmbHandshake.SelectedItem = "None"
        f.cmbDelim.SelectedIndex = 1
        g_BaudRate = 921600
        g_DataBits = 8
    End Sub

    Public ReadOnly Property Log As String
        Get
            SyncLock m_Log
                Return m_Log.ToString()
            End SyncLock
        End Get
    End Property

    ' Unplugs the instrument (the stand-in removes its registry entries as it stops).
    Public Sub Unplug()
        If m_Device Is Nothing OrElse m_Device.HasExited Then Exit Sub
        Process.Start("kill", m_Device.Id.ToString()).WaitForExit()
        If Not m_Device.WaitForExit(5000) Then m_Device.Kill()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unplug()
        If Not m_Socat.HasExited Then m_Socat.Kill()
        m_Socat.WaitForExit()
        If m_Played IsNot Nothing Then m_Played.Dispose()
        Directory.Delete(m_Dir, True)
    End Sub

    ' Plays the instrument on DeviceEnd: each request's text (from the command to before ETX) is
    ' added to the list returned and answered with reply(text), framed with ETX and its sum; a
    ' reply that ends in EOT goes out as it is, after STX and the address.
    Public Function Play(ByVal reply As Func(Of String, String)) As List(Of String)
        Dim requests As New List(Of String)
        Dim port As New FileStream(DeviceEnd, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        m_Played = port
        Dim answer As New Threading.Thread(
            Sub()
                Try
                    Do
                        Dim request As New List(Of Byte)
                        Do
                            Dim b As Integer = port.ReadByte()
                            If b < 0 Then Exit Sub
                            request.Add(CByte(b))
                        Loop Until request.Last() = 4
                        Dim text As String = Encoding.ASCII.GetString(request.ToArray(), 5, request.IndexOf(3) - 5)
                        SyncLock requests
                            requests.Add(text)
                        End SyncLock
                        Dim frame As String = Encoding.ASCII.GetString(request.ToArray(), 0, 5) & reply(text)
                        If Not frame.EndsWith(Chr(4)) Then
                            frame &= Chr(3)
                            frame &= ((-frame.Sum(Function(c) AscW(c))) And &HFF).ToString("X2") & Chr(4)
                        End If
                        port.Write(Encoding.ASCII.GetBytes(frame), 0, frame.Length)
                        port.Flush()
                    Loop
                Catch ex As Exception
                    ' The link is gone (Dispose).
                End Try
            End Sub) With {.IsBackground = True}
        answer.Start()
        Return requests
    End Function

    Private Function Start(ByVal exe As String, ByVal args As String) As Process
        Dim psi As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("MONO_REGISTRY_PATH") = RegistryPath
        Dim p As Process = Process.Start(psi)
        Dim add As DataReceivedEventHandler = Sub(s, e)
                                                  If e.Data Is Nothing Then Exit Sub
                                                  SyncLock m_Log
                                                      m_Log.AppendLine(e.Data)
                                                  End SyncLock
                                              End Sub
        AddHandler p.OutputDataReceived, add
        AddHandler p.ErrorDataReceived, add
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    ' True when some CP210x instance's Device Parameters name this link's port.
    Private Function Registered() As Boolean
        Using usb As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\USB\VID_10C4&PID_EA60")
            If usb Is Nothing Then Return False
            For Each instance As String In usb.GetSubKeyNames()
                Using params As RegistryKey = usb.OpenSubKey(instance & "\Device Parameters")
                    If params IsNot Nothing AndAlso CStr(params.GetValue("PortName")) = PortName Then Return True
                End Using
            Next
        End Using
        Return False
    End Function

    Private Sub WaitFor(ByVal ready As Func(Of Boolean), ByVal what As String)
        Dim limit As Date = Now.AddSeconds(15)
        While Not ready()
            If Now > limit Then Throw New TimeoutException(what & " did not start: " & Log)
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ' Mono reads MONO_REGISTRY_PATH once, at the first registry access of the process; this runs
    ' before the tests that plug in an instrument touch the registry.
    Private Shared Function PrivateRegistry() As String
        Dim dir As String = Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH")
        If String.IsNullOrEmpty(dir) Then
            dir = Path.Combine(Path.GetTempPath(), "registry" & Guid.NewGuid().ToString("N"))
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", dir)
            Dim remove As EventHandler = Sub()
                                             If Directory.Exists(dir) Then Directory.Delete(dir, True)
                                         End Sub
            ' The test runner unloads the tests' domain before the process ends.
            AddHandler AppDomain.CurrentDomain.DomainUnload, remove
            AddHandler AppDomain.CurrentDomain.ProcessExit, remove
        End If
        Return dir
    End Function
End Class
