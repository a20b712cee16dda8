Imports System.IO
Imports System.Reflection

' The debug terminal of frmMain (the tabs Ctrl+Shift+D shows with /DE) and the port watch, against
' the instrument stand-in: a raw send with [hh] escapes, the repeat modes, a .seq command script,
' the command log of /LOG, and unplug/replug.
Public Class DebugTests
    Implements IDisposable

    Private ReadOnly f As frmMain
    Private ReadOnly logDir As String = Path.Combine(Directory.GetCurrentDirectory(), "log")

    ' What frmMain's Load sets up for the link and the debug terminal (as LinkTests, with /DE).
    Public Sub New()
        SerialHost.SerialPatch.Apply()
        g_ClsAppMessage = New General.AppMessage
        g_AppLog = New General.AppLog
        g_dev = True
        g_ApplicationStartupPath = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(logDir)
        ' Load makes the forms in this order (a PID form made first would be asked to switch lamps).
        g_PIDForm = Nothing
        f = New frmMain
        g_PIDForm = New frmPID("")
        g_ConfigForm = New frmConfig With {.dev = New cls9000, .devMaster = New cls9000}
        Instrument.PortSettings(f)
        ' Replies and log lines are handed to the form's thread with BeginInvoke, which needs its window.
        Assert.NotEqual(IntPtr.Zero, f.Handle)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        g_EnableComCheck = False
        g_log = False
        g_dev = False
        Run("btnDisconnect_Click", New Object, EventArgs.Empty)
        f.Dispose()
        g_PIDForm.Dispose()
        g_PIDForm = Nothing
        g_ConfigForm.Dispose()
    End Sub

    <Fact>
    Public Sub RawSendDecodesEscapes()
        Using link As New Instrument()
            Run("autoConnect_", link.PortName)
            f.txtCommand2.Text = "[02]" & f.txtAddress.Text & "GM,R,[03]" & SumOf("GM,R,") & "[04]"
            Run("btnSend2_Click", New Object, EventArgs.Empty)
            WaitUntil(Function() Field("resp"))
            Assert.Contains("GM,R,111110", Text.Encoding.ASCII.GetString(Field("RecvBuf")))
            Pump()
            Assert.Contains(f.lstLog.Items.Cast(Of String), Function(s) s.Contains(" < [STX]" & f.txtAddress.Text & "GM,R,111110"))
        End Using
    End Sub

    ' Repeat every nudRepeat_msec ms until Send once; resend on each reply up to nudMaxCount sends.
    <Fact>
    Public Sub RepeatModesResend()
        Using link As New Instrument()
            Run("autoConnect_", link.PortName)
            f.txtCommand.Text = "GM,R,"
            Dim sent As Func(Of Integer) = Function() link.Log.Split(ChrW(10)).Count(Function(l) l.Contains("GM,R,  =>"))
            f.nudRepeat_msec.Value = 200
            Run("btnSend_Click", New Object, EventArgs.Empty)
            f.rdoRepeat.Checked = True
            WaitUntil(Function() sent() >= 4)
            f.rdoNoRepeat.Checked = True
            Pump(500)
            Dim n As Integer = sent()
            Pump(600)
            Assert.Equal(n, sent())

            f.nudMaxCount.Value = 3
            f.rdoRepeatRcv.Checked = True
            Run("btnSend_Click", New Object, EventArgs.Empty)
            Pump(1500)
            Assert.Equal(n + 3, sent())
            ' The resends ran on the form's thread, so the reply timer goes on counting down.
            WaitUntil(Function() CInt(f.tmrTimer.Tag) = 0)
        End Using
    End Sub

    ' A script with a comment, a delay, a blank line and three commands, in step mode (each line
    ' is confirmed).
    <Fact>
    Public Sub SeqScriptRunsStepByStep()
        Dim seq As String = Path.GetTempFileName()
        File.WriteAllLines(seq, {"; identify", "RC,R,", "300", "", "GM,R,", "XX,R,"})
        Using link As New Instrument(), d As New ConfigTests.Dialogs
            Run("autoConnect_", link.PortName)
            f.chkStep.Checked = True
            f.rdoCmd.Checked = True
            Dim t0 As Date = Now
            Run("seqFileRead", seq)
            Pump()
            Assert.True((Now - t0).TotalMilliseconds >= 300)
            Assert.Equal(6, d.Texts.Count)
            Dim lines() As String = link.Log.Split(ChrW(10)).Where(Function(l) l.Contains("  =>  ")).ToArray()
            Assert.Equal({"RC,R,", "GM,R,", "XX,R,"}, lines.Skip(lines.Length - 3).Select(Function(l) l.Substring(14, 5)))
            Dim items = f.lstLog.Items.Cast(Of String).ToList()
            Assert.Contains(items, Function(s) s.EndsWith(" | ; identify"))
            Assert.Contains(items, Function(s) s.EndsWith(" - 300ms sleep"))
            Assert.Contains(items, Function(s) s.Contains("XX,R,[NAK]"))
        End Using
        File.Delete(seq)
    End Sub

    <Fact>
    Public Sub CommandLogHoldsTheExchange()
        g_dev = False
        g_log = True
        Dim logFile As String = Path.Combine(logDir, "Config9000Command" & Now.ToString("yyyyMMdd") & ".log")
        If File.Exists(logFile) Then File.Delete(logFile)
        Using link As New Instrument()
            Run("autoConnect_", link.PortName)
            Dim text As String = File.ReadAllText(logFile)
            Assert.Contains(" > [STX]" & f.txtAddress.Text & "RC,R,[ETX]" & SumOf("RC,R,") & "[EOT]", text)
            Assert.Contains(" < [STX]" & f.txtAddress.Text & "RC,R,9000Series[ETX]", text)
        End Using
    End Sub

    ' After a raw send the instrument ignores, the next send waits out the longest timeouts too
    ' (59 s here) and then goes; a guard closes the port after 70 s.
    <Fact>
    Public Sub SendAfterAnUnansweredOneWaitsOutTheTimeout()
        Using link As New Instrument(), guard As New Timer With {.Interval = 70000}
            Run("autoConnect_", link.PortName)
            AddHandler guard.Tick, Sub() Run("btnCOMClose_Click", New Object, EventArgs.Empty)
            guard.Start()
            f.nudTimeout.Value = 59
            f.txtCommand2.Text = "HELLO"
            Run("btnSend2_Click", New Object, EventArgs.Empty)
            f.txtCommand.Text = "GM,R,"
            Run("btnSend_Click", New Object, EventArgs.Empty)
            WaitUntil(Function() link.Log.Contains("GM,R,  =>"))
        End Using
    End Sub

    ' Without its folder the command log reports the failure at once; of old it retried until the
    ' folder came back (after 5 s here).
    <Fact>
    Public Sub CommandLogWithoutItsFolderIsReported()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "nolog" & Guid.NewGuid().ToString("N"))
        g_ApplicationStartupPath = dir
        Dim back As New Threading.Thread(Sub()
                                             Threading.Thread.Sleep(5000)
                                             Directory.CreateDirectory(Path.Combine(dir, "log"))
                                         End Sub)
        back.Start()
        Using d As New ConfigTests.Dialogs
            f.SetSerialLog("GM,R,", " > ")
            Assert.Equal({ConfigTests.Msg("Message000")}, d.Texts)
        End Using
        back.Join()
        Directory.Delete(dir, True)
    End Sub

    ' The port watch thread of Load: plugged in it connects, unplugged it disconnects and enables
    ' Connect, plugged in again it reconnects.
    <Fact>
    Public Sub PortWatchFollowsUnplugAndReplug()
        Dim watch As New Threading.Thread(Sub() Run("ComCheckStart"))
        watch.IsBackground = True
        g_EnableComCheck = True
        watch.Start()
        Try
            Using link As New Instrument()
                WaitUntil(Function() f.StsLbl.Text = "9000Series", 15)
                Assert.False(f.btnConnect.Enabled)
                link.Unplug()
                WaitUntil(Function() f.StsLbl.Text <> "9000Series")
                Assert.True(f.btnConnect.Enabled)
                Assert.False(f.btnDisconnect.Enabled)
            End Using
            Using link As New Instrument()
                WaitUntil(Function() f.StsLbl.Text = "9000Series", 15)
                Assert.Contains("RC,R,  =>  RC,R,9000Series", link.Log)
            End Using
        Finally
            g_EnableComCheck = False
            watch.Abort()
            watch.Join(5000)
        End Try
    End Sub

    Private Function SumOf(ByVal cmd As String) As String
        Dim frame As String = Chr(2) & f.txtAddress.Text & cmd & Chr(3)
        Return ((-frame.Sum(Function(c) AscW(c))) And &HFF).ToString("X2")
    End Function

    ' Pumps the form's messages (replies and log lines come through BeginInvoke).
    Private Sub Pump(Optional ByVal ms As Integer = 100)
        Dim limit As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until Now > limit
    End Sub

    Friend Shared Sub WaitUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 5)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > limit Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Function Field(ByVal name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    Private Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function
End Class
