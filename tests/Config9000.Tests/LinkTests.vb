Imports System.IO
Imports System.Reflection

' The serial link as frmMain drives it, with the instrument stand-in plugged in: finding the port
' (WMI and registry), opening it and identifying the instrument (RC,R), a framed command with its
' checked reply, a NAK reply and a reply whose checksum is wrong. SerialHost's patch gives Mono's
' SerialPort what Windows' driver gives it (DataReceived, no modem-line errors on a pty).
Public Class LinkTests
    Implements IDisposable

    Private ReadOnly f As frmMain

    ' What frmMain's Load sets up for the link; its login dialog and port watch thread are not run.
    Public Sub New()
        SerialHost.SerialPatch.Apply()
        g_ClsAppMessage = New General.AppMessage
        g_AppLog = New General.AppLog
        ' As in the program, the form is made before the PID form (its designer's eV buttons ask
        ' the PID form to switch lists when there is one).
        g_PIDForm = Nothing
        f = New frmMain
        g_PIDForm = New frmPID("")
        g_ConfigForm = New frmConfig
        Instrument.PortSettings(f)
        ' Replies are handed to the form's thread with BeginInvoke, which needs its window.
        f.CreateControl()
    End Sub

    ' Closes the port. The forms are left undisposed (closing them asks questions in message boxes);
    ' the PID form is dropped so that a frmMain made later does not call it from its designer.
    Public Sub Dispose() Implements IDisposable.Dispose
        Run("btnDisconnect_Click", New Object, EventArgs.Empty)
        g_PIDForm = Nothing
    End Sub

    <Fact>
    Public Sub FindsConnectsAndIdentifiesTheInstrument()
        Using link As New Instrument()
            Dim args() As Object = {Nothing}
            Assert.Equal(1, Run("GetCommPort", args))
            Assert.Equal(link.PortName, args(0))
            Run("autoConnect_", args(0))
            Assert.Equal("9000Series", f.StsLbl.Text)
            Assert.Contains("RC,R,", link.Log)
            ' Unplugged, the port is no longer found (the port watch then disconnects).
            link.Unplug()
            Assert.Equal(0, Run("GetCommPort", args))
            Assert.Null(args(0))
        End Using
    End Sub

    <Fact>
    Public Sub FramedCommandGetsItsCheckedReply()
        Using link As New Instrument()
            Run("autoConnect_", link.PortName)
            Dim reply As String = f.ConfigSend("GM,R,")
            Assert.StartsWith(Chr(2) & f.txtAddress.Text & "GM,R,", reply)
            Assert.False(Field("resFail"))
            Assert.Contains("GM,R,", link.Log)
        End Using
    End Sub

    <Fact>
    Public Sub NakReplyGivesNothing()
        Using link As New Instrument()
            Run("autoConnect_", link.PortName)
            Assert.Equal("", f.ConfigSend("ZZ,R,"))
            Assert.Equal("ZZ,R," & Chr(&H15), Mid(Field("RecStr"), 6, 6))
        End Using
    End Sub

    ' The test plays the instrument here: it answers GM,R with a reply whose sum is one off.
    <Fact>
    Public Sub WrongSumIsFlagged()
        Using link As New Instrument(False), dev As New FileStream(link.DeviceEnd, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            g_PortName = link.PortName
            Run("btnConnect_Click", New Object, EventArgs.Empty)
            Dim answer As New Threading.Thread(
                Sub()
                    Dim request As New List(Of Byte)
                    Do
                        request.Add(CByte(dev.ReadByte()))
                    Loop Until request.Last() = 4
                    Dim frame As New List(Of Byte)(request.Take(5))
                    frame.AddRange(Text.Encoding.ASCII.GetBytes("GM,R,111110" & Chr(3)))
                    Dim sum As Integer = (-frame.Sum(Function(b) CInt(b)) + 1) And &HFF
                    frame.AddRange(Text.Encoding.ASCII.GetBytes(sum.ToString("X2") & Chr(4)))
                    dev.Write(frame.ToArray(), 0, frame.Count)
                    dev.Flush()
                End Sub)
            answer.Start()
            Assert.Equal("", f.ConfigSend("GM,R,"))
            Assert.True(Field("resp"))
            Assert.True(Field("resFail"))
            answer.Join()
        End Using
    End Sub

    Private Function Field(ByVal name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    ' Calls one of frmMain's private members (ByRef arguments come back in args).
    Private Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function
End Class
