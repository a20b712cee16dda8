' Stand-in for what Windows' serial driver gives System.IO.Ports.SerialPort and Mono's does not:
' - on a pseudo-terminal the modem-line and break ioctls fail (ENOTTY), so Mono's internal
'   SerialPortStream.SetSignal, GetSignals and SetBreakState throw IOException and SerialPort.Open
'   fails; here those exceptions are swallowed (no modem lines, as on a plain cable);
' - Mono's SerialPort never raises DataReceived; here each opened port gets a background thread
'   that, while the port is open and bytes are waiting, calls the port's internal
'   OnDataReceived(SerialDataReceivedEventArgs), which raises the event as Windows would;
' - a pseudo-terminal that already has the settings Open asks for refuses them again ("Invalid
'   argument"), so a port closed and opened again would fail; here each Open first sets another
'   speed, as a newly plugged-in adapter would have.
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports HarmonyLib

Public Class SerialPatch
    Private Shared s_Applied As Boolean
    Private Shared s_OnDataReceived As MethodInfo
    Private Shared s_Chars As Object

    ''' <summary>Patches SerialPort in this process; calling it again does nothing.</summary>
    Public Shared Sub Apply()
        SyncLock GetType(SerialPatch)
            If s_Applied Then Exit Sub
            Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
            s_OnDataReceived = GetType(SerialPort).GetMethod("OnDataReceived", flags, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing)
            s_Chars = GetType(SerialDataReceivedEventArgs).GetConstructor(flags, Nothing, New Type() {GetType(SerialData)}, Nothing) _
                .Invoke(New Object() {SerialData.Chars})

            Dim harmony As New Harmony("SerialHost.SerialPatch")
            Dim stream As Type = GetType(SerialPort).Assembly.GetType("System.IO.Ports.SerialPortStream")
            Dim swallow As New HarmonyMethod(GetType(SerialPatch).GetMethod("Swallow", BindingFlags.Static Or BindingFlags.NonPublic))
            For Each name As String In New String() {"SetSignal", "GetSignals", "SetBreakState"}
                harmony.Patch(stream.GetMethod(name, flags), finalizer:=swallow)
            Next
            harmony.Patch(GetType(SerialPort).GetMethod("Open"), _
                          prefix:=New HarmonyMethod(GetType(SerialPatch).GetMethod("Opening", BindingFlags.Static Or BindingFlags.NonPublic)), _
                          postfix:=New HarmonyMethod(GetType(SerialPatch).GetMethod("Opened", BindingFlags.Static Or BindingFlags.NonPublic)))
            s_Applied = True
        End SyncLock
    End Sub

    Private Shared Function Swallow(ByVal __exception As Exception) As Exception
        If TypeOf __exception Is IOException Then Return Nothing
        Return __exception
    End Function

    Private Shared Sub Opening(ByVal __instance As SerialPort)
        Try
            Dim psi As New ProcessStartInfo("stty", "-F " & __instance.PortName & " 38400") With {.UseShellExecute = False, .RedirectStandardError = True}
            Using p As Process = Process.Start(psi)
                p.WaitForExit()
            End Using
        Catch ex As Exception
            ' Not a terminal: Open reports it.
        End Try
    End Sub

    Private Shared Sub Opened(ByVal __instance As SerialPort)
        Dim reader As New Thread(Sub() Watch(__instance))
        reader.IsBackground = True
        reader.Name = "DataReceived " & __instance.PortName
        reader.Start()
    End Sub

    Private Shared Sub Watch(ByVal port As SerialPort)
        Try
            While port.IsOpen
                If port.BytesToRead > 0 Then s_OnDataReceived.Invoke(port, New Object() {s_Chars})
                Thread.Sleep(5)
            End While
        Catch ex As Exception
            ' The port was closed or disposed while being watched.
        End Try
    End Sub
End Class
