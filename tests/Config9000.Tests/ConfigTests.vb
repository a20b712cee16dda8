Imports System.Reflection

' The configuration form (frmConfig) and the rules Write All rests on: frmMain.WriteCheck's
' refusals, ChControl's range and alarm-order checks, and ReorderPos.
Public Class ConfigTests

    ' Replies of an instrument as Read All stores them: O2, CO, H2S R-sensors, CH4 (NCF) on ch3,
    ' a PID on ch4, ch5 unused.
    Friend Shared ReadOnly Replies() As String = {
        "GM,R,111110",
        "GJ,R, O2    OXYGEN    25.0    25.0     0.1     0.1vol%vol%000, CO        CO     500     500       1       1ppm ppm 000,H2S       H2S    30.0    30.0     0.1     0.1ppm ppm 000,CH4   METHANE   100.0     100     0.5       1vol%%LEL101,VOC ISOBUTYLE    6000   100.0       1     0.1ppm ppm 108,---                 0       0       0       0        000",
        "UG,R,0,1,2,3,4,5", "UZ,R,011111", "US,R,111111", "LQ,R,000000,111111",
        "A7,R,00,01,L     195,L     180,L       0,L       0",
        "A7,R,01,00,H      25,H      50,H     200,H      25",
        "B9,R,00,L0,L250", "B9,R,01,H0,H500",
        "S4,R,01,0,H0,H500,H0,H500", "SA,R,01,H     100,H     100",
        "L9,R,3,0000,CH4,METHANE,,,,,0000ABE0,0000ABE0,0000ABE0,01", "LK,R,03,00",
        "IN,R,SN0001", "HN,R,HOST"}

    ' Answers OK to every message box shown while it runs and keeps their texts; a file dialog
    ' gets FilePath and OK; the login gets Password and OK, or Cancel while Password is Nothing.
    ' The R-loader and password tests use it too.
    Friend Class Dialogs
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Public FilePath As String
        Public Password As String
        Private WithEvents tmr As New Timer With {.Interval = 100, .Enabled = True}
        Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
            For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                Select Case d.GetType().Name
                    Case "MessageBoxForm"
                        Texts.Add(CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
                    Case "DialogForm"
                        If Not d.Visible Then Continue For
                        CType(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), FileDialog).FileName = FilePath
                    Case "frmPassword"
                        Dim login As frmPassword = CType(d, frmPassword)
                        login.txtPassword.Text = Password
                        If Password Is Nothing Then login.IDCANCEL.PerformClick() Else login.IDOK.PerformClick()
                        Continue For
                    Case Else
                        Continue For
                End Select
                d.DialogResult = DialogResult.OK
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            tmr.Dispose()
        End Sub
    End Class

    Friend Shared Function Msg(ByVal key As String) As String
        Return g_ClsAppMessage.GetMessage(key)
    End Function

    ' A frmConfig showing the replies above, joined to the globals as frmMain joins it.
    Private Shared Function LoadedForm() As frmConfig
        If g_ClsAppMessage Is Nothing Then g_ClsAppMessage = New General.AppMessage()
        Dim dev As New cls9000()
        For Each r As String In Replies
            dev.setResponse(r, 0)
        Next
        g_ConfigForm = New frmConfig()
        g_ConfigForm.dev = dev
        g_ConfigForm.devMaster = New cls9000()
        g_ConfigForm.Buff2Disp(True)
        g_ConfigForm.Show()
        g_ConfigForm.Buff2Disp(False)
        Return g_ConfigForm
    End Function

    <Fact>
    Public Sub ChannelsStayDisabledUntilLoaded()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            Assert.True(f.ChControl2.Enabled)
            Assert.Equal("SN0001", f.txtSerialNo.Text)
            f.Buff2Disp(True)
            Assert.False(f.ChControl2.Enabled)
            Assert.Equal("", f.txtSerialNo.Text)
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ' ChControl's nudPos_Validating passes its new value and the old one in Tag.
    <Fact>
    Public Sub ReorderPosKeepsPositionsAPermutation()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            f.ChControl5.nudPos.Value = 2
            f.ReorderPos(f.ChControl5, 2, f.ChControl5.nudPos.Tag)
            Dim pos = {f.ChControl1, f.ChControl2, f.ChControl3, f.ChControl4, f.ChControl5, f.ChControl6}.Select(Function(c) CInt(c.nudPos.Value))
            Assert.Equal({1, 5, 3, 4, 2, 6}, pos)
            Assert.Equal(5, CInt(f.ChControl2.nudPos.Tag))
            ' A control never loaded has no old position: nothing moves.
            f.ReorderPos(f.ChControl1, 3, Nothing)
            Assert.Equal(3, CInt(f.ChControl3.nudPos.Value))
        End Using
    End Sub

    ' CO (0..500 ppm, B9 limits H0..H500), peak pattern: the alarm must not be below the warning.
    <Fact>
    Public Sub AlarmOrderFollowsThePattern()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            Dim c As ChControl = f.ChControl2
            Assert.True(c.rdoH_HH.Checked)
            c.txtWarning.Text = "60"
            c.check1st2nd()
            Assert.False(c.valid1st2nd)
            c.rdoL_LL.Checked = True
            c.check1st2nd()
            Assert.True(c.valid1st2nd)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmOutsideFullScaleIsPutBack()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            Dim c As ChControl = f.ChControl2
            Dim validate As MethodInfo = GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance)
            c.txtAlarm.Focus()
            c.txtAlarm.Text = "600"
            Dim e As New System.ComponentModel.CancelEventArgs()
            validate.Invoke(c.txtAlarm, {e})
            Assert.True(e.Cancel)
            Assert.Equal("50", c.txtAlarm.Text)
            c.txtAlarm.Text = "120"
            e = New System.ComponentModel.CancelEventArgs()
            validate.Invoke(c.txtAlarm, {e})
            Assert.False(e.Cancel)
            Assert.Equal("120", c.txtAlarm.Text)
        End Using
    End Sub

    ' A warning entered beside a non-numeric alarm ("********") is taken; the order check waits.
    <Fact>
    Public Sub WarningBesideAPlaceholderAlarmIsTaken()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            Dim c As ChControl = f.ChControl2
            c.txtAlarm.Text = "********"
            c.txtWarning.Text = "30"
            Dim e As New System.ComponentModel.CancelEventArgs()
            GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c.txtWarning, {e})
            Assert.False(e.Cancel)
            Assert.Equal("30", c.txtWarning.Text)
        End Using
    End Sub

    ' A channel that GM switches off is hidden even with a gas of its own.
    <Fact>
    Public Sub ChannelOffInGmIsHidden()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            f.dev.setResponse("GM,R,111100", 0)
            f.Buff2Disp(False)
            Assert.True(f.ChControl4.grpCh.Visible)
            Assert.False(f.ChControl5.grpCh.Visible)
        End Using
    End Sub

    ' A gas chosen for the NCF channel is sent at once (LK,W); a reply that cannot be read (here
    ' without ETX, the test playing the instrument) is reported.
    <Fact>
    Public Sub GasSelectionReplyWithoutEtxIsReported()
        Using p As New Program
            p.Link.Unplug()
            p.Link.Play(Function(t) Left(t, 5) & Chr(6) & "00" & Chr(4))
            For Each r As String In Replies
                p.Form.dev.setResponse(r, 0)
            Next
            p.Form.dev.setResponse("L9,R,3,0001,C3H8,PROPANE,,,,,0000ABE0,0000ABE0,0000ABE0,00", 0)
            p.Form.Buff2Disp(False)
            p.Form.ChControl4.cmbLK.SelectedIndex = 1
            Assert.Equal({Msg("String28"), Msg("Message000")}, p.Dialogs.Texts)
        End Using
    End Sub

    ' WriteCheck refuses Write All, with its message, for a blank serial number, alarms in the
    ' wrong order and a station entry that cannot be sent (red); otherwise it lets it pass.
    <Fact>
    Public Sub WriteCheckRefusals()
        Using d As New Dialogs, f As frmConfig = LoadedForm()
            g_PIDForm = Nothing
            Dim main As New frmMain()
            GetType(frmMain).GetField("Device", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(main, f.dev)
            Dim check As Func(Of Boolean) = Function() CBool(GetType(frmMain).GetMethod("WriteCheck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, Nothing))
            Assert.True(check())
            f.txtSerialNo.Text = " "
            Assert.False(check())
            f.txtSerialNo.Text = "SN0001"
            f.ChControl2.txtWarning.Text = "60"
            f.ChControl2.check1st2nd()
            Assert.False(check())
            f.ChControl2.txtWarning.Text = "25"
            f.ChControl2.check1st2nd()
            f.dgvStation(1, 5).Value = "longer than sixteen"
            Assert.Equal(System.Drawing.Color.Red, f.dgvStation(1, 5).Style.BackColor)
            Assert.False(check())
            Assert.Equal({Msg("String45"), Msg("String49"), Msg("String34")}, d.Texts)
            main.Dispose()
        End Using
    End Sub
    
    ' The program as frmMain's Load joins it (without its login and port watch), connected to the
    ' instrument stand-in as autoConnect does it.
    Private Class Program
        Implements IDisposable
        Public ReadOnly Link As New Instrument()
        Public ReadOnly Main As frmMain
        Public ReadOnly Form As frmConfig
        Public ReadOnly Dialogs As New Dialogs
        Public ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "cfg" & Guid.NewGuid().ToString("N"))

        Public Sub New()
            SerialHost.SerialPatch.Apply()
            IO.Directory.CreateDirectory(IO.Path.Combine(Dir, "log"))
            g_ApplicationStartupPath = Dir
            g_ClsAppMessage = New General.AppMessage
            g_AppLog = New General.AppLog
            ' As Load does, the main form is made before the PID form.
            g_PIDForm = Nothing
            Main = New frmMain
            g_MainForm = Main
            g_PIDForm = New frmPID("")
            Instrument.PortSettings(Main)
            Main.CreateControl()
            ' Load sizes the dump lines (ReDim Dumps.Adrs(16), Dumps.HexStr(16)).
            Dim fd As FieldInfo = GetType(frmMain).GetField("Dumps", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim dumps As ValueType = CType(fd.GetValue(Main), ValueType)
            dumps.GetType().GetField("Adrs").SetValue(dumps, New Long(16) {})
            dumps.GetType().GetField("HexStr").SetValue(dumps, New String(16) {})
            fd.SetValue(Main, dumps)
            Dim dev As New cls9000, master As New cls9000
            GetType(frmMain).GetField("Device", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Main, dev)
            GetType(frmMain).GetField("DeviceMaster", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Main, master)
            Form = New frmConfig
            g_ConfigForm = Form
            Form.dev = dev
            Form.devMaster = master
            Form.Buff2Disp(True)
            Form.Show()
            Run("autoConnect_", Link.PortName)
        End Sub

        Public Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
            Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Main, args)
        End Function

        Public Sub ReadAll()
            Main.btnReadAll_Click(Nothing, EventArgs.Empty)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Run("btnDisconnect_Click", New Object, EventArgs.Empty)
            Dialogs.Dispose()
            Form.Dispose()
            Main.Dispose()
            g_PIDForm.Dispose()
            g_PIDForm = Nothing
            Link.Dispose()
            IO.Directory.Delete(Dir, True)
        End Sub
    End Class

    ' Read All fills the form, the HF / CP / G6 tab included, and, with the record box ticked,
    ' writes the CSV record under log.
    <Fact>
    Public Sub ReadAllFillsTheForm()
        Using p As New Program
            p.Main.chkReadRecord.Checked = True
            p.Main.ConfigSend("HF,W,1,012C")
            p.Main.ConfigSend("G6,W,1,2,3")
            p.ReadAll()
            Assert.Empty(p.Dialogs.Texts)
            Assert.Equal("SIM9000-0001", p.Form.txtSerialNo.Text)
            Dim boxes = {p.Form.txtHF0, p.Form.txtHF1, p.Form.txtCP0, p.Form.txtCP1, p.Form.txtG6_0, p.Form.txtG6_1, p.Form.txtG6_2}
            Assert.Equal({"0", "300", "0", "0", "1", "2", "3"}, boxes.Select(Function(t) t.Text))
            Assert.True(p.Form.ChControl2.Enabled)
            Assert.Equal("50", p.Form.ChControl2.txtAlarm.Text)
            Dim csv As String = IO.Directory.GetFiles(IO.Path.Combine(p.Dir, "log"), "*.csv").Single()
            Assert.Contains("A7,W,01,00,H      25,H      50,", IO.File.ReadAllText(csv))
        End Using
    End Sub

    <Fact>
    Public Sub AlarmChangedIsWrittenAndReadsBack()
        Using p As New Program
            p.ReadAll()
            p.Form.ChControl2.txtAlarm.Text = "80"
            p.Run("btnWriteAll_Click", Nothing, EventArgs.Empty)
            Assert.Contains("A7,W,01,00,H      25,H      80,", p.Link.Log)
            p.Form.Buff2Disp(True)
            p.ReadAll()
            Assert.Equal("80", p.Form.ChControl2.txtAlarm.Text)
        End Using
    End Sub

    ' Write File All, then Read File All of that file; Compare lists a setting changed since.
    <Fact>
    Public Sub FileRoundTripAndCompare()
        Using p As New Program
            p.ReadAll()
            p.Dialogs.FilePath = IO.Path.Combine(p.Dir, "cfg.seq")
            p.Run("btnWriteFileAll_Click", Nothing, EventArgs.Empty)
            p.Form.Buff2Disp(True)
            p.Run("btnReadFileAll_Click", Nothing, EventArgs.Empty)
            Assert.Equal("50", p.Form.ChControl2.txtAlarm.Text)
            Assert.True(p.Form.btnCompare.Enabled)
            p.Form.ChControl2.txtAlarm.Text = "70"
            p.Dialogs.Texts.Clear()
            p.Form.btnCompare.PerformClick()
            Assert.Equal("A7,W,01,00,H      25,H      50,H     200,H      25  ->  A7,W,01,00,H      25,H      70,H     200,H      25", Trim(p.Dialogs.Texts.Single()).Trim(vbCr, vbLf))
        End Using
    End Sub

    Private Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Read Station fills the grid and lets Write All send the table.
    <Fact>
    Public Sub ReadStationSetsItsFlag()
        Using p As New Program
            p.ReadAll()
            Click(p.Form.btnReadStation)
            Assert.True(p.Form.readStationFlag)
            Assert.False(p.Form.readUserFlag)
            Assert.Contains("XS,R,7F", p.Link.Log)
            Assert.Empty(p.Dialogs.Texts)
        End Using
    End Sub

    ' The action buttons send their commands; each acknowledged one reports completion.
    <Fact>
    Public Sub ActionButtonsSendTheirCommands()
        Using p As New Program
            p.ReadAll()
            For Each b As Button In {p.Form.btnSetDate, p.Form.btnAir, p.Form.btnSpan, p.Form.btnBump, p.Form.btnClearLog}
                Click(b)
            Next
            For Each c As String In {"SH,W,", "SZ,W,111110", "S2,W,111110", "D2,W,111110", "XC,W,", "XC,C,"}
                Assert.Contains(c, p.Link.Log)
            Next
            Assert.Equal(Enumerable.Repeat(Msg("String4"), 5), p.Dialogs.Texts)
            p.Form.txtHF1.Text = "300"
            Click(p.Form.btnHFW1)
            p.Form.txtHF1.Text = ""
            Click(p.Form.btnHFR1)
            Assert.Equal("300", p.Form.txtHF1.Text)
            ' A value the box cannot hold is refused and nothing is sent.
            p.Dialogs.Texts.Clear()
            p.Form.txtHF0.Text = "70000"
            Click(p.Form.btnHFW0)
            p.Form.txtG6_1.Text = "abc"
            Click(p.Form.btnG6W)
            Assert.DoesNotContain("HF,W,0", p.Link.Log)
            Assert.DoesNotContain("G6,W", p.Link.Log)
            Assert.Equal({"70000 " & Msg("STRING_PID_018"), "abc " & Msg("STRING_PID_018")}, p.Dialogs.Texts)
        End Using
    End Sub

    ' Sensor activate sends SN and reads the sensors again; the FRAM dump (EF,R) writes its file.
    <Fact>
    Public Sub SensorActivateAndFramDump()
        Using p As New Program
            p.ReadAll()
            Click(p.Form.btnSensorActivate)
            Assert.Contains("SN,W,111110", p.Link.Log)
            Click(p.Form.btnFRAM)
            Assert.Contains("EF,R,01FF", p.Link.Log)
            Dim dump As String = IO.Directory.GetFiles(IO.Path.Combine(p.Dir, "log"), "*_EFDump.dat").Single()
            ' The stand-in's flash starts with its identification; the dump lists it as text.
            Assert.Contains("9000Series SIM90", IO.File.ReadAllText(dump))
        End Using
    End Sub

    ' Restore factory settings and reset alarms with the instrument gone: the first command gets
    ' no reply, which is shown once and fails the job.
    <Fact>
    Public Sub RestoreWithoutReplyFails()
        Using p As New Program
            p.Link.Unplug()
            Assert.False(p.Main.FBR())
            Assert.False(p.Main.AJR())
            Assert.Equal({Msg("String14"), Msg("String14")}, p.Dialogs.Texts)
        End Using
    End Sub

    ' Power off asks first, then sends RO,W.
    <Fact>
    Public Sub PowerOffReachesTheInstrument()
        Using p As New Program
            Click(p.Main.btnPoffConfig)
            Assert.Equal({Msg("String33")}, p.Dialogs.Texts)
            Assert.Contains("RO,W,", p.Link.Log)
        End Using
    End Sub

    ' A flash dump record (EP,R, 531 bytes) lands in the image file.
    <Fact>
    Public Sub FlashRecordsAreWritten()
        Using p As New Program
            Dim file As String = IO.Path.Combine(p.Dir, "ep.bin")
            p.Main.InitializeBinary(file, 2048)
            Assert.True(p.Main.EPR(file, 0, 1))
            Assert.Contains("EP,R,0001", p.Link.Log)
            ' An image file that is not there is reported, and the wait cursor goes.
            Assert.False(p.Main.EPR(IO.Path.Combine(p.Dir, "none.bin"), 0, 1))
            Assert.Equal(Msg("Message000"), p.Dialogs.Texts.Last())
            Assert.False(Application.UseWaitCursor)
        End Using
    End Sub

    ' A reply that lacks ETX (its sum "00" then checks) ends Write All and Read All with the error
    ' message: no completion is reported, and Read All leaves Write All off.
    <Fact>
    Public Sub ReplyWithoutEtxEndsWriteAllAndReadAllWithTheError()
        Using p As New Program
            p.ReadAll()
            p.Link.Unplug()
            p.Link.Play(Function(t) If(t.StartsWith("D5,R,"), "D5,R,0", Left(t, 5) & Chr(6) & "00" & Chr(4)))
            p.Run("btnWriteAll_Click", Nothing, EventArgs.Empty)
            Assert.Equal(Msg("Message000"), p.Dialogs.Texts.Last())
            p.Dialogs.Texts.Clear()
            p.ReadAll()
            Assert.Equal({Msg("Message000")}, p.Dialogs.Texts)
            Assert.False(g_ReadAll)
        End Using
    End Sub
End Class
