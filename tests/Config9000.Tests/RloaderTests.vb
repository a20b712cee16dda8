Imports System.IO
Imports System.Reflection

' The R-sensor loader: frmOXY (R1) and frmTOX (R2, R3) as frmMain joins them, against the instrument
' stand-in: choosing a sensor, LA read, an edited field written with LA write and the GM restart,
' Write file / Read file, and a NAK shown with its message.
Public Class RloaderTests
    Implements IDisposable

    Private ReadOnly f As frmMain
    Private ReadOnly R1 As frmOXY
    Private ReadOnly R2, R3 As frmTOX

    ' What frmMain's Load sets up for the link and the loader; its login dialog is not run.
    Public Sub New()
        SerialHost.SerialPatch.Apply()
        g_ClsAppMessage = New General.AppMessage
        g_AppLog = New General.AppLog
        g_PasswordType = enumPasswordTypes.enumFactory
        ' frmMain first, as in the program: its designer's eV radio reaches g_PIDForm when one exists.
        g_PIDForm = Nothing
        f = New frmMain
        g_PIDForm = New frmPID("")
        g_ConfigForm = New frmConfig
        Instrument.PortSettings(f)
        f.CreateControl()
        ' The R forms as Load makes them; they stay top-level here (the main form is not shown), so
        ' showing one runs its Load as in the program.
        R1 = New frmOXY("R1")
        R2 = New frmTOX("R2")
        R3 = New frmTOX("R3")
        For Each r As Form In New Form() {R1, R2, R3}
            GetType(frmMain).GetField(r.Text, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, r)
        Next
    End Sub

    ' Closes the port and hides the R forms; as in LinkTests the forms are not disposed (closing
    ' them asks questions) and the PID form is dropped.
    Public Sub Dispose() Implements IDisposable.Dispose
        Run("btnDisconnect_Click")
        R1.Hide() : R2.Hide() : R3.Hide()
        g_PIDForm = Nothing
    End Sub

    Private Sub Connect(ByVal link As Instrument)
        Run("autoConnect_", link.PortName)
        Assert.Equal("9000Series", f.StsLbl.Text)
    End Sub

    ' Calls one of frmMain's private members (a button handler when no arguments are given).
    Private Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        If args.Length = 0 Then args = New Object() {f, EventArgs.Empty}
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function

    <Fact>
    Public Sub LaReadShowsTheChosenSensor()
        Using link As New Instrument(), d As New ConfigTests.Dialogs
            Connect(link)
            f.rdoR2.Checked = True
            Run("btnLAR_Click")
            Assert.True(R2.Visible)
            Assert.False(R1.Visible OrElse R3.Visible)
            Assert.Contains("LA,R,1,3", link.Log)
            Assert.Equal("CO ", R2.txtR2nc_disp_name.Text)
            Assert.Equal("500", R2.txtR2ul_fs_denst.Text)
            Assert.Equal("SIM-CO-001", R2.txtR2uc_spec_number.Text)
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ' Only the edited field and the sum change in the instrument's record; GM switches R1 off and on.
    <Fact>
    Public Sub LaWriteStoresTheEditAndRestartsTheSensor()
        Using link As New Instrument(), d As New ConfigTests.Dialogs
            Connect(link)
            f.rdoR1.Checked = True
            Run("btnLAR_Click")
            Dim before() As Byte = LABuf.Take(1024).ToArray()
            Assert.Equal("195", R1.txtR1ul_1st_al_num.Text)
            R1.txtR1ul_1st_al_num.Text = "190"
            Run("btnLAW_Click")
            Assert.Equal({FormatMessage(g_ClsAppMessage.GetMessage("String17"), "R1", "", ""), g_ClsAppMessage.GetMessage("String46")}, d.Texts)
            Assert.Contains("GM,W,011110", link.Log)
            Assert.Contains("GM,W,111110", link.Log)
            R1.txtR1ul_1st_al_num.Text = ""
            Run("btnLAR_Click")
            Assert.Equal("190", R1.txtR1ul_1st_al_num.Text)
            Assert.Equal({44, 274}, Enumerable.Range(0, 1024).Where(Function(i) LABuf(i) <> before(i)))
        End Using
    End Sub

    ' GM not read (the instrument answers NAK): the restart writes no GM at all.
    <Fact>
    Public Sub GmRestartWritesNothingWithoutTheGmRead()
        Using link As New Instrument(), d As New ConfigTests.Dialogs
            Connect(link)
            link.Unplug()
            Dim requests As List(Of String) = link.Play(Function(t) Left(t, 5) & Chr(21))
            Assert.True(CBool(Run("GMRW", 0)))
            Assert.Equal({"GM,R,"}, requests)
        End Using
    End Sub

    ' A field that cannot be copied from the screen (blank here) is reported, and neither LA write
    ' (R1) nor Write file (R2) goes on with the half-copied record.
    <Fact>
    Public Sub BlankFieldStopsLaWriteAndWriteFile()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tox")
        Using link As New Instrument(), d As New ConfigTests.Dialogs With {.FilePath = file}
            Connect(link)
            f.rdoR1.Checked = True
            Run("btnLAR_Click")
            R1.txtR1ul_1st_al_num.Text = ""
            Run("btnLAW_Click")
            f.rdoR2.Checked = True
            Run("btnLAR_Click")
            R2.txtR2ul_twa_al_num.Text = ""
            Run("btnWriteFile_Click")
            Dim failed As String = g_ClsAppMessage.GetMessage("Message000")
            Assert.Equal({FormatMessage(g_ClsAppMessage.GetMessage("String17"), "R1", "", ""), failed, failed}, d.Texts)
            Assert.DoesNotContain("LA,W", link.Log)
            Assert.DoesNotContain("GM,W", link.Log)
            Assert.False(IO.File.Exists(file))
        End Using
    End Sub

    <Fact>
    Public Sub WriteFileThenReadFileRestoresTheRecord()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tox")
        Using link As New Instrument(), d As New ConfigTests.Dialogs With {.FilePath = file}
            Connect(link)
            f.rdoR3.Checked = True
            Run("btnLAR_Click")
            Dim image() As Byte = LABuf.Take(1024).ToArray()
            Run("btnWriteFile_Click")
            Dim saved() As Byte = IO.File.ReadAllBytes(file)
            Assert.Equal(2048, saved.Length)
            Assert.Equal(image, saved.Take(1024))
            R3.txtR2ul_twa_al_num.Text = "12"
            Run("btnReadFile_Click")
            Assert.Equal("10", R3.txtR2ul_twa_al_num.Text)
            Assert.Equal({g_ClsAppMessage.GetMessage("String4")}, d.Texts)
        End Using
        IO.File.Delete(file)
    End Sub

    ' The instrument has R1 to R3 only: it refuses LA,R for a fourth sensor with a NAK.
    <Fact>
    Public Sub NakIsShownWithItsMessage()
        Using link As New Instrument(), d As New ConfigTests.Dialogs
            Connect(link)
            Assert.False(f.LAR(f, EventArgs.Empty, 3))
            Assert.Contains("LA,R,3,0  =>  LA,R,<NAK>", link.Log)
            Assert.Equal({g_ClsAppMessage.GetMessage("String14")}, d.Texts)
        End Using
    End Sub
End Class

' The byte layout the loader rests on: LARset* unpacks LABuf into the record, LAWset* packs it back.
Public Class RloaderLayoutTests

    ' A record image: varied bytes below spread, then the record size and the 16-bit byte sum of
    ' everything before the sum, little-endian; the rest of the 1024 bytes is 0. Bytes below 61
    ' keep floats, dates and names displayable.
    Private Shared Function RecordImage(ByVal size As Integer, ByVal spread As Integer) As Byte()
        Dim b(1023) As Byte, sum As Integer = 0
        For i As Integer = 0 To size - 5
            b(i) = CByte((i * 37 + 11) Mod spread)
        Next
        b(size - 4) = CByte(size And &HFF) : b(size - 3) = CByte(size >> 8)
        For i As Integer = 0 To size - 3
            sum += b(i)
        Next
        b(size - 2) = CByte(sum And &HFF) : b(size - 1) = CByte((sum >> 8) And &HFF)
        Return b
    End Function

    Private Shared Sub LoadImage(ByVal img() As Byte)
        ReDim LABuf(2047)
        Array.Copy(img, LABuf, img.Length)
    End Sub

    <Fact>
    Public Sub OxyUnpackPackGivesTheSameImage()
        Dim img = RecordImage(276, 251)
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(img)
            f.LARsetOxy()
            f.LAWsetOxy()
        End Using
        Assert.Equal(276, LABuf_p)
        Assert.Equal(img, LABuf.Take(1024).ToArray())
    End Sub

    ' The TOX record's bytes add up past 65535: the stored sum keeps the low 16 bits.
    <Fact>
    Public Sub ToxUnpackPackGivesTheSameImage()
        Dim img = RecordImage(804, 251)
        Using f As New frmTOX("R3")
            f.initRedimTOX(f.m_toxic)
            LoadImage(img)
            f.LARsetTox()
            f.LAWsetTox()
        End Using
        Assert.Equal(804, LABuf_p)
        Assert.Equal(img, LABuf.Take(1024).ToArray())
    End Sub

    ' binDate shows a date as two decimal digits a byte; disp2Buf reads the text back the same way.
    <Fact>
    Public Sub DateTextRoundTripsThroughTheForm()
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(RecordImage(276, 61))
            f.LARsetOxy()
            f.m_oxygen.st_span.st_span_date.uc_adj_date = New Byte() {24, 3, 15, 10, 30, 0}
            f.Buff2DispR1(False)
            Assert.Equal("240315103000", f.txtR1uc_adj_dateSpan.Text)
            f.txtR1uc_adj_dateSpan.Text = "991231235959"
            f.disp2BufR1()
            Assert.Equal(New Byte() {99, 12, 31, 23, 59, 59}, f.m_oxygen.st_span.st_span_date.uc_adj_date)
        End Using
    End Sub

    ' A name longer than its 10-byte field is cut to the field, so every later field keeps its place.
    <Fact>
    Public Sub TextLongerThanItsFieldIsCut()
        Dim before() As Byte
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(RecordImage(276, 61))
            f.LARsetOxy()
            f.Buff2DispR1(False)
            f.disp2BufR1()
            f.LAWsetOxy()
            before = LABuf.Take(272).ToArray()
            f.txtR1nc_name.Text = "OXYGEN-SENSOR"
            f.disp2BufR1()
            f.LAWsetOxy()
        End Using
        Assert.Equal(276, LABuf_p)
        Assert.Equal("OXYGEN-SEN", Text.Encoding.ASCII.GetString(LABuf, 7, 10))
        Assert.Equal(before.Skip(17), LABuf.Skip(17).Take(255))
    End Sub

End Class
