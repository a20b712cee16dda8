' Stand-in for the 9000-series gas detector: the serial link, the USB port registration and the log.
' Usage: mono Device9000.exe <ptyPath> <portName> [<usbInstance, default 0001>]
' It opens <ptyPath> (one end of a socat pty pair) as a file, answers each framed request from the
' instrument state (Instrument9000.vb), and prints one line per request and reply on stdout.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

Module Device9000
    Private Const USBKEY As String = "SYSTEM\CurrentControlSet\Enum\USB\VID_10C4&PID_EA60"
    Private Const COMMKEY As String = "HARDWARE\DEVICEMAP\SERIALCOMM"
    Private ReadOnly Latin As Encoding = Encoding.GetEncoding(28591)
    Private m_Port As String
    Private m_Instance As String = "0001"
    Private m_CommValue As String
    Private m_Registered As Integer = 0
    Private m_Log As New Object

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: mono Device9000.exe <ptyPath> <portName> [<usbInstance>]")
            Return 2
        End If
        m_Port = args(1)
        If args.Length > 2 Then m_Instance = args(2)
        m_CommValue = "\Device\Silabser" & Math.Max(0, CInt(Val(m_Instance)) - 1)
        Dim dev As New Instrument9000()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Unregister()
        AddHandler Console.CancelKeyPress, Sub(s, e) Unregister()
        WatchSignals()
        WatchStdin()
        Register()
        Log("Device9000 on " & args(0) & ", registered as " & m_Port & " (USB\VID_10C4&PID_EA60\" & m_Instance & ")")
        Dim buf(4095) As Byte
        Dim pend As New List(Of Byte)
        Dim lastErr As String = ""
        Do
            Dim rd As FileStream = Nothing, wr As FileStream = Nothing
            Try
                rd = New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                wr = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                lastErr = ""
                Do
                    Dim n As Integer = rd.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    For i As Integer = 0 To n - 1 : pend.Add(buf(i)) : Next
                    Dim frame As Byte()
                    Do
                        frame = TakeFrame(pend)
                        If frame Is Nothing Then Exit Do
                        Dim rep As Byte() = Answer(dev, frame)
                        wr.Write(rep, 0, rep.Length)
                        wr.Flush()
                        ' Power off: the instrument, and with it its USB port, goes away.
                        If Latin.GetString(frame, 5, 5) = "RO,W," Then Log("powered off") : Unregister() : Environment.Exit(0)
                    Loop
                Loop
                Log("pty closed, waiting for it to come back")
            Catch ex As Exception
                If ex.Message <> lastErr Then Log("pty: " & ex.Message)
                lastErr = ex.Message
            Finally
                If rd IsNot Nothing Then rd.Dispose()
                If wr IsNot Nothing Then wr.Dispose()
            End Try
            pend.Clear()
            Thread.Sleep(500)
        Loop
    End Function

    ''' <summary>Cuts one request STX ADDR text ETX SUM DELIM off the front of the buffer (bytes before STX are dropped).</summary>
    Private Function TakeFrame(ByVal pend As List(Of Byte)) As Byte()
        Dim s As Integer = pend.IndexOf(2)
        If s < 0 Then pend.Clear() : Return Nothing
        If s > 0 Then pend.RemoveRange(0, s)
        Dim e As Integer = pend.IndexOf(3)
        If e < 0 OrElse pend.Count < e + 4 Then Return Nothing
        Dim f As Byte() = pend.GetRange(0, e + 4).ToArray()
        ' a missing delimiter must not swallow the next request's STX
        pend.RemoveRange(0, If(f(e + 3) = 2, e + 3, e + 4))
        Return f
    End Function

    Private Function Answer(ByVal dev As Instrument9000, ByVal f As Byte()) As Byte()
        Dim e As Integer = f.Length - 4
        Dim addr As String = Latin.GetString(f, 1, Math.Min(4, e - 1))
        Dim text As String = Latin.GetString(f, 1 + addr.Length, e - 1 - addr.Length)
        Dim head As String = Left(text, 5)
        Dim sumOK As Boolean = (Latin.GetString(f, e + 1, 2) = SumHex(f, e + 1))
        Dim reply As String
        Dim bin As Byte() = Nothing
        If Not sumOK Then
            reply = head & Chr(21)
        Else
            Try
                reply = dev.Reply(text, bin)
            Catch ex As Exception
                reply = Nothing
                Log("error in " & head & ": " & ex.Message)
            End Try
            If reply Is Nothing Then reply = head & Chr(21)
        End If
        Dim out As Byte()
        If bin IsNot Nothing Then
            ' EP,R: header + 512 raw bytes + ETX + SUM + EOT (531 bytes)
            Dim hd As Byte() = Latin.GetBytes(Chr(2) & addr & reply)
            out = New Byte(hd.Length + bin.Length + 3) {}
            hd.CopyTo(out, 0)
            bin.CopyTo(out, hd.Length)
        Else
            out = Latin.GetBytes(Chr(2) & addr & reply & Chr(3) & "...")
        End If
        Dim n As Integer = out.Length
        out(n - 4) = 3
        Dim sm As Byte() = Latin.GetBytes(SumHex(out, n - 3))
        out(n - 3) = sm(0) : out(n - 2) = sm(1)
        out(n - 1) = 4
        Log(Show(text) & If(sumOK, "", " (bad sum " & Latin.GetString(f, e + 1, 2) & ")") & "  =>  " &
            If(bin Is Nothing, Show(reply), reply & " + " & bin.Length & " bytes") & Instrument9000.Label(head))
        Return out
    End Function

    ''' <summary>(-sum of bytes 0..count-1) mod 256 as 2 upper-case hex digits.</summary>
    Friend Function SumHex(ByVal b As Byte(), ByVal count As Integer) As String
        Dim t As Integer = 0
        For i As Integer = 0 To count - 1 : t += b(i) : Next
        Return ((256 - (t And 255)) And 255).ToString("X2")
    End Function

    Private Function Show(ByVal s As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In s
            Select Case AscW(c)
                Case 6 : sb.Append("<ACK>")
                Case 21 : sb.Append("<NAK>")
                Case 26 : sb.Append("<SUB>")
                Case Is < 32, Is > 126 : sb.Append("[" & AscW(c).ToString("X2") & "]")
                Case Else : sb.Append(c)
            End Select
        Next
        If sb.Length > 120 Then Return sb.ToString(0, 100) & "...(" & s.Length & " chars)"
        Return sb.ToString()
    End Function

    Friend Sub Log(ByVal s As String)
        SyncLock m_Log
            Console.WriteLine(Now.ToString("HH:mm:ss.fff") & "  " & s)
            Console.Out.Flush()
        End SyncLock
    End Sub

    Private Sub Register()
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(COMMKEY)
            k.SetValue(m_CommValue, m_Port)
        End Using
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(USBKEY & "\" & m_Instance & "\Device Parameters")
            k.SetValue("PortName", m_Port)
        End Using
        m_Registered = 1
    End Sub

    Private Sub Unregister()
        If Interlocked.Exchange(m_Registered, 0) = 0 Then Return
        Try
            Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(COMMKEY, True)
                If k IsNot Nothing Then k.DeleteValue(m_CommValue, False)
            End Using
            Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(USBKEY, True)
                If k IsNot Nothing Then
                    k.DeleteSubKeyTree(m_Instance, False)
                    If k.SubKeyCount = 0 Then Registry.LocalMachine.DeleteSubKeyTree(USBKEY, False)
                End If
            End Using
            Log("port " & m_Port & " unregistered")
        Catch ex As Exception
            Console.Error.WriteLine("unregister: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Mono runs no ProcessExit on SIGTERM: wait for SIGTERM/SIGINT with Mono.Posix's UnixSignal (late bound).</summary>
    Private Sub WatchSignals()
        Try
            Dim asm = Reflection.Assembly.Load("Mono.Posix, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756")
            Dim tSig As Type = asm.GetType("Mono.Unix.UnixSignal")
            Dim tNum As Type = asm.GetType("Mono.Unix.Native.Signum")
            Dim sigs As Array = Array.CreateInstance(tSig, 2)
            sigs.SetValue(Activator.CreateInstance(tSig, [Enum].Parse(tNum, "SIGTERM")), 0)
            sigs.SetValue(Activator.CreateInstance(tSig, [Enum].Parse(tNum, "SIGINT")), 1)
            Dim t As New Thread(Sub()
                                    tSig.GetMethod("WaitAny", New Type() {sigs.GetType()}).Invoke(Nothing, New Object() {sigs})
                                    Log("signal received, stopping")
                                    Unregister()
                                    Environment.Exit(0)
                                End Sub)
            t.IsBackground = True
            t.Start()
        Catch ex As Exception
            Log("no signal watch (" & ex.Message & ")")
        End Try
    End Sub

    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr

    ''' <summary>When stdin is a pipe, its end (the parent closed it) stops the stand-in.</summary>
    Private Sub WatchStdin()
        Dim target As String = ""
        Try
            Dim b(255) As Byte
            Dim n As Integer = readlink("/proc/self/fd/0", b, New IntPtr(256)).ToInt32()
            If n > 0 Then target = Latin.GetString(b, 0, n)
        Catch
        End Try
        If Not target.StartsWith("pipe:") Then Return
        Dim t As New Thread(Sub()
                                Dim s As Stream = Console.OpenStandardInput()
                                Dim b(255) As Byte
                                Do While s.Read(b, 0, b.Length) > 0
                                Loop
                                Log("stdin closed, stopping")
                                Unregister()
                                Environment.Exit(0)
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub
End Module
