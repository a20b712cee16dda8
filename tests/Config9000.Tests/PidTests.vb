Imports System.IO
Imports System.Reflection

' The PID panel's jobs as a user runs them: frmPID shown the way frmMain shows it (its dev is
' frmMain's Device, its lists in the working folder), frmGas as its edit dialog, frmMain's PID
' buttons, the device jobs against the instrument stand-in. Message boxes are answered as a user
' would (the answers queued by the test, else OK / No) and what they said is kept in said.
Public Class PidTests
    Implements IDisposable

    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "pidtest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly home As String = CurDir()
    Private ReadOnly said As New List(Of String)
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly clicker As New Windows.Forms.Timer With {.Interval = 50}
    Private gasDialog As Action(Of frmGas)
    Private f As frmMain
    Private p As frmPID
    Private dev As cls9000
    Private link As Instrument

    Public Sub New()
        g_ClsAppMessage = New General.AppMessage
        g_AppLog = New General.AppLog
        Directory.CreateDirectory(Path.Combine(dir, "log"))
        ' What Load and eVselect copy from the program's folder on first use.
        For Each ext As String In {"pgl", "pxl", "pul"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PIDlistDef." & ext), Path.Combine(dir, "PIDlist." & ext))
        Next
        ChDir(dir)
        g_ApplicationStartupPath = dir
        AddHandler clicker.Tick, AddressOf AnswerDialogs
        clicker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clicker.Stop()
        answers.Clear()
        If p IsNot Nothing Then p.Dispose()
        g_PIDForm = Nothing
        If link IsNot Nothing Then
            Run(f, "btnDisconnect_Click", New Object, EventArgs.Empty)
            link.Dispose()
        End If
        If f IsNot Nothing Then f.Dispose()
        ChDir(home)
        Directory.Delete(dir, True)
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If fm.GetType().Name = "MessageBoxForm" Then
                said.Add(CStr(Peek(fm, "msgbox_text")))
                Dim yesNo As Boolean = CType(Peek(fm, "msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNoCancel
                fm.DialogResult = If(answers.Count > 0, answers.Dequeue(), If(yesNo, DialogResult.No, DialogResult.OK))
            ElseIf TypeOf fm Is frmGas AndAlso fm.Visible AndAlso gasDialog IsNot Nothing Then
                Dim act As Action(Of frmGas) = gasDialog
                gasDialog = Nothing
                ' Run after this tick, so that the message boxes it raises are answered too. An
                ' action that sets the next gasDialog leaves the dialog open for that one.
                fm.BeginInvoke(New Action(Sub()
                                              act(CType(fm, frmGas))
                                              If fm.Visible AndAlso gasDialog Is Nothing Then fm.Close()
                                          End Sub))
            End If
        Next
    End Sub

    ' The PID panel at this level: frmMain's Load makes frmPID with its Device, PIDMode shows it.
    Private Sub Open(ByVal level As UserLevel, Optional ByVal withInstrument As Boolean = False)
        nUserLevel = level
        f = New frmMain
        g_MainForm = f
        dev = New cls9000
        GetType(frmMain).GetField("Device", AnyMember).SetValue(f, dev)
        If withInstrument Then
            SerialHost.SerialPatch.Apply()
            Instrument.PortSettings(f)
            f.CreateControl()
            link = New Instrument()
            Run(f, "autoConnect_", link.PortName)
        Else
            ' GM as the instrument reports it when no PID port is on (checkPID reads it at Load).
            dev.setResponse("GM,R,111000", 0)
        End If
        If level >= UserLevel.SuperUser Then
            ' Factory's working list (PIDlist.csv), as a Caution save leaves it: the default list.
            Using d As New frmPID("")
                d.DecryptFile(Path.Combine(dir, "PIDlist.pgl"), Path.Combine(dir, "PIDlist.csv"), cryptPassword)
            End Using
        End If
        p = New frmPID("")
        g_PIDForm = p
        p.dev = dev
        p.Show()
        Application.DoEvents()
    End Sub

    Private Shared Function Peek(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, AnyMember).GetValue(o)
    End Function

    Private Shared Function Run(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, AnyMember).Invoke(o, args)
    End Function

    Private Function Names(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(2).Value) <> "").Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    Private Function Gas(ByVal name As String) As DataGridViewRow
        Return p.gridGasTable.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = name)
    End Function

    Private Function DefaultGas() As String
        Return CStr(p.gridGasTable.Rows(p.FindGasTableItem(p.g_SelectedPID)).Cells(2).Value)
    End Function

    Private Sub SelectOnly(ByVal grid As DataGridView, ByVal row As DataGridViewRow)
        grid.ClearSelection()
        grid.CurrentCell = row.Cells(2)
        row.Selected = True
    End Sub

    ' Edit… on the context menu with the row selected; the dialog is filled and OK'd by fill.
    Private Sub EditGas(ByVal name As String, ByVal fill As Action(Of frmGas))
        SelectOnly(p.gridGasTable, Gas(name))
        gasDialog = fill
        Run(p, "mnuEdit_Click", p.mnuEdit, EventArgs.Empty)
    End Sub

    Private Function CsvLines(ByVal file As String) As String()
        Return IO.File.ReadAllLines(file)
    End Function

    <Fact>
    Public Sub PanelOpensWithTheDefaultListOfTheLamp()
        Open(UserLevel.Normal)
        Assert.Equal(10, Names(p.gridGasTable).Length)
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Equal({"Isobutylene", "Toluene", "Xylene"}, Names(p.gridUsual))
        Assert.Equal("Default 1.0", Trim(p.txtDataVersion.Text))
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub GasEditedInFrmGasAndSavedAsPglReopensWithTheEdit()
        Open(UserLevel.Normal)
        EditGas("Benzene", Sub(g)
                               g.txtPis002_1stAlm.Text = "0.8"
                               g.rdoPis002L_H.Checked = True
                               g.IDOK.PerformClick()
                           End Sub)
        Assert.True(p.g_edit_sts)
        Dim file As String = Path.Combine(dir, "edited.pgl")
        p.SavePglFile(file)
        p.ImportPID(file, DialogResult.No)
        Assert.Equal("0.8", CStr(Gas("Benzene").Cells(12).Value))
        Assert.Equal("L-H", CStr(Gas("Benzene").Cells(16).Value))
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub FrmGasRefusesABadValueAndAWrongAlarmOrder()
        Open(UserLevel.Normal)
        Dim closedBy As DialogResult
        EditGas("Benzene", Sub(g)
                               g.txtPis002_1stAlm.Text = "x"
                               g.IDOK.PerformClick()
                               closedBy = g.DialogResult
                               g.txtPis002_1stAlm.Text = "0.5"
                               g.rdoPis002L_LL.Checked = True
                               g.IDOK.PerformClick()
                           End Sub)
        Assert.Equal(DialogResult.None, closedBy)
        Assert.Equal("x " & g_ClsAppMessage.GetMessage("STRING_PID_018"), said(0))
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_022"), said(1))
        Assert.Equal("H-HH", CStr(Gas("Benzene").Cells(16).Value))
        Assert.False(p.g_edit_sts)
    End Sub

    ' At Factory an empty factor is refused and the dialog stays open; the good factor then closes it.
    <Fact>
    Public Sub FrmGasStaysOpenAfterAnErrorForTheCorrection()
        Open(UserLevel.SuperUser)
        EditGas("Benzene", Sub(g)
                               g.txtFactor.Text = ""
                               g.IDOK.PerformClick()
                               gasDialog = Sub(again)
                                               again.txtFactor.Text = "0.6"
                                               again.IDOK.PerformClick()
                                           End Sub
                           End Sub)
        Assert.Equal({" " & g_ClsAppMessage.GetMessage("STRING_PID_018")}, said.ToArray())
        Assert.Equal("0.6", CStr(Gas("Benzene").Cells(4).Value))
    End Sub

    ' Yes keeps the alarms of the gases already in the table; No takes everything from the file.
    <Fact>
    Public Sub CsvSavedAndImportedAtFactoryKeepsOrReplacesTheAlarms()
        Open(UserLevel.SuperUser)
        Dim csv As String = Path.Combine(dir, "list.csv")
        Assert.True(p.SaveCsvFile(csv, p.g_SelectedPID, p.g_ListVersion))
        Gas("Benzene").Cells(12).Value = "0.7"
        p.ImportPID(csv, DialogResult.Yes)
        Assert.Equal("0.7", CStr(Gas("Benzene").Cells(12).Value))
        Assert.Equal(10, Names(p.gridGasTable).Length)
        p.ImportPID(csv, DialogResult.No)
        Assert.Equal("0.5", CStr(Gas("Benzene").Cells(12).Value))
        Assert.Equal({"Isobutylene", "Toluene", "Xylene"}, Names(p.gridUsual))
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub CsvIsRefusedBelowFactory()
        Open(UserLevel.Normal)
        Dim csv As String = Path.Combine(dir, "list.csv")
        p.SaveCsvFile(csv, p.g_SelectedPID, p.g_ListVersion)
        p.ImportPID(csv, DialogResult.No)
        Assert.Equal({g_ClsAppMessage.GetMessage("STRING_PID_005")}, said.ToArray())
    End Sub

    ' Add ▶, Up ▲, Remove ◀ on the usual list; the order is kept in the saved file.
    <Fact>
    Public Sub UsualListAddMoveRemoveIsKeptInTheFile()
        Open(UserLevel.Normal)
        Gas("Benzene").Cells(17).Value = False
        SelectOnly(p.gridGasTable, Gas("Benzene"))
        p.btnAdd.PerformClick()
        Assert.True(CBool(Gas("Benzene").Cells(17).Value))
        SelectOnly(p.gridUsual, p.gridUsual.Rows(3))
        p.btnUp.PerformClick()
        p.btnUp.PerformClick()
        SelectOnly(p.gridUsual, p.gridUsual.Rows(3))
        p.btnRemove.PerformClick()
        Assert.Equal({"Isobutylene", "Benzene", "Toluene"}, Names(p.gridUsual))
        Dim file As String = Path.Combine(dir, "usual.pgl")
        p.SavePglFile(file)
        p.ImportPID(file, DialogResult.No)
        Assert.Equal({"Isobutylene", "Benzene", "Toluene"}, Names(p.gridUsual))
    End Sub

    <Fact>
    Public Sub LampSwitchOpensThatLampsList()
        Open(UserLevel.Normal)
        f.rdo100eV.Checked = True
        Assert.Equal("10.0 eV", p.g_eV)
        Assert.Equal(1, dev.eV_idx)
        Assert.Equal(6, Names(p.gridGasTable).Length)
        Assert.Equal("0.50", CStr(Gas("Benzene").Cells(12).Value))
        Assert.Equal("-", CStr(Gas("Benzene").Cells(7).Value))
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Empty(said)
    End Sub

    ' At the 10.0 eV lamp a ten-digit ppm alarm is cut to 100, when its box is left and when OK
    ' takes it as typed.
    <Fact>
    Public Sub TenDigitAlarmAtTheLowLampIsCutTo100()
        Open(UserLevel.Normal)
        f.rdo100eV.Checked = True
        p.editRowIndex = Gas("Benzene").Index
        For i As Integer = 0 To 17
            p.rowGasValues(i) = Gas("Benzene").Cells(i).Value
        Next
        Using g As New frmGas
            g.Show()
            g.txtPis002_2ndAlm.Text = "9999999999"
            Run(g, "txtPis002_Validating", g.txtPis002_2ndAlm, New ComponentModel.CancelEventArgs)
            Assert.Equal("100.0", g.txtPis002_2ndAlm.Text)
            g.txtPis002_1stAlm.Text = "9999999999"
            g.IDOK.PerformClick()
            Assert.Equal("100.0", CStr(p.rowGasValues(12)))
        End Using
        Assert.Empty(said)
    End Sub

    ' A list read from the instrument without a default gas (DefaultGasNo -1) takes Isobutylene.
    <Fact>
    Public Sub InstrumentListWithoutADefaultTakesIsobutylene()
        Open(UserLevel.Normal)
        p.Disp2Buf()
        Dim ln As cls9000.ResponseLN = dev.cmdLN(dev.eV_idx)
        ln.R.DefaultGasNo = -1
        dev.cmdLN(dev.eV_idx) = ln
        p.Buff2Disp()
        Assert.Equal("Isobutylene", DefaultGas())
    End Sub

    <Fact>
    Public Sub ContextMenuFollowsTheLevelAndTheRow()
        Open(UserLevel.Normal)
        SelectOnly(p.gridGasTable, Gas("Benzene"))
        Run(p, "ContextMenuStrip1_Opened", p.ContextMenuStrip1, EventArgs.Empty)
        Assert.False(p.mnuDelete.Enabled)
        Assert.True(p.mnuDefault.Enabled)
        Run(p, "mnuDefault_Click", p.mnuDefault, EventArgs.Empty)
        Assert.Equal("Benzene", DefaultGas())
        Run(p, "ContextMenuStrip1_Opened", p.ContextMenuStrip1, EventArgs.Empty)
        Assert.False(p.mnuDefault.Enabled)
    End Sub

    <Fact>
    Public Sub FactoryDeletesAGas()
        Open(UserLevel.SuperUser)
        SelectOnly(p.gridGasTable, Gas("Styrene"))
        Run(p, "mnuDelete_Click", p.mnuDelete, EventArgs.Empty)
        Assert.DoesNotContain("Styrene", Names(p.gridGasTable))
        Assert.Equal(9, Names(p.gridGasTable).Length)
        Assert.Equal({g_ClsAppMessage.GetMessage("STRING_PID_004")}, said.ToArray())
    End Sub

    ' A gas added in frmGas on the new row sorts into the table; the saved list keeps the
    ' default gas and the usual list on the same gases.
    <Fact>
    Public Sub FactoryAddsAGasThatKeepsDefaultAndUsualListInPlace()
        Open(UserLevel.SuperUser)
        Dim newRow As DataGridViewRow = p.gridGasTable.Rows(p.gridGasTable.NewRowIndex)
        SelectOnly(p.gridGasTable, newRow)
        gasDialog = Sub(g)
                        g.txtGasName.Text = "Acrolein"
                        g.txtFormula.Text = "C3H4O"
                        g.txtFactor.Text = "3.9"
                        g.IDOK.PerformClick()
                    End Sub
        Run(p, "mnuEdit_Click", p.mnuEdit, EventArgs.Empty)
        Assert.Contains("Acrolein", Names(p.gridGasTable))
        Dim file As String = Path.Combine(dir, "added.pgl")
        For i As Integer = 1 To 2
            p.SavePglFile(file)
            p.ImportPID(file, DialogResult.No)
        Next
        Assert.Equal(11, Names(p.gridGasTable).Length)
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Equal({"Isobutylene", "Toluene", "Xylene"}, Names(p.gridUsual))
        Assert.Empty(said)
    End Sub

    ' Unticking all keeps the usual list and the default gas; the version goes into the file.
    <Fact>
    Public Sub CheckAllAndDataVersion()
        Open(UserLevel.Normal)
        p.chkAll.Checked = False
        Dim ticked = p.gridGasTable.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells(17).Value)).Select(Function(r) CStr(r.Cells(2).Value))
        Assert.Equal({"Isobutylene", "Toluene", "Xylene"}, ticked.ToArray())
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_029"), said(0))
        p.chkAll.Checked = True
        Assert.Equal(10, ticked.Count())
        p.txtDataVersion.Text = " V2.0 "
        Run(p, "txtDataVersion_Validating", p.txtDataVersion, New ComponentModel.CancelEventArgs)
        Dim csv As String = Path.Combine(dir, "v.csv")
        p.SaveCsvFile(csv, p.g_SelectedPID, p.g_ListVersion)
        Assert.Equal("V2.0".PadRight(14), SplitCsv(CsvLines(csv)(0))(13))
    End Sub

    ' At Factory the new-row line is no gas: "Upload all" can be unticked and ticked again.
    <Fact>
    Public Sub CheckAllCountsTheGasesOnlyAtFactory()
        Open(UserLevel.SuperUser)
        p.chkAll.Checked = False
        Assert.StartsWith("3/10 ", p.lblItemCnt.Text)
        p.chkAll.Checked = True
        Assert.True(p.chkAll.Checked)
        Assert.StartsWith("10/10 ", p.lblItemCnt.Text)
    End Sub

    ' A gas failing the checks shows the warning mark, as a picture the grid can draw; Delete
    ' takes it off the count and Upload, after asking, leaves such a gas out.
    <Fact>
    Public Sub GasWithAWarningIsDrawnDeletedAndLeftOutOfTheUpload()
        Open(UserLevel.SuperUser, True)
        Dim csv As String = Path.Combine(dir, "bad.csv")
        IO.File.WriteAllLines(csv, {CsvHeader(0, "V1"), "Isobutylene,C4H8,1,VOC,5000,10000,-,-,400,1000,-,-,0,56.11",
            "Bad,C,0,VOC,5000,10000,-,-,400,1000,-,-,0,1", "Worse,C,0,VOC,5000,10000,-,-,400,1000,-,-,0,1"})
        p.ImportPID(csv, DialogResult.No)
        Assert.IsAssignableFrom(Of Drawing.Image)(Gas("Bad").Cells(0).FormattedValue)
        Assert.Equal(2, p.errCnt)
        SelectOnly(p.gridGasTable, Gas("Bad"))
        Run(p, "mnuDelete_Click", p.mnuDelete, EventArgs.Empty)
        Assert.Equal(1, p.errCnt)
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Assert.Contains(g_ClsAppMessage.GetMessage("STRING_PID_017"), said)
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_011"), said.Last())
        Assert.Equal({"Isobutylene"}, Names(p.gridGasTable))
    End Sub

    ' Download takes the instrument's default gas (its second) and version, not the shown list's.
    <Fact>
    Public Sub DownloadShowsTheInstrumentsDefaultGasAndVersion()
        Open(UserLevel.Normal, True)
        ' The check Load runs reads GM, GJ and G1 of the PID channel, all answered.
        Assert.True(f.checkPID())
        SelectOnly(p.gridGasTable, Gas("Toluene"))
        Run(p, "mnuDefault_Click", p.mnuDefault, EventArgs.Empty)
        Run(f, "btnDownloadPID_Click", f.btnDownloadPID, EventArgs.Empty)
        Assert.Equal("ISOBUTYLENE", DefaultGas())
        Assert.Equal("V1.0 20240115 ", p.g_ListVersion)
    End Sub

    ' Upload (with its read-back verify), then Download: the same list, usual order and default.
    <Fact>
    Public Sub UploadThenDownloadGivesBackTheSameList()
        Open(UserLevel.Normal, True)
        SelectOnly(p.gridUsual, p.gridUsual.Rows(2))
        p.btnUp.PerformClick()
        Dim before As String = Path.Combine(dir, "before.csv")
        p.SaveCsvFile(before, p.g_SelectedPID, p.g_ListVersion)
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_011"), said.Last())
        p.gridGasTable.Rows.Clear()
        Run(f, "btnDownloadPID_Click", f.btnDownloadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("String4"), said.Last())
        Dim after As String = Path.Combine(dir, "after.csv")
        p.SaveCsvFile(after, p.g_SelectedPID, p.g_ListVersion)
        Assert.Equal({"Isobutylene", "Xylene", "Toluene"}, Names(p.gridUsual))
        Assert.Equal("Isobutylene", DefaultGas())
        Assert.Equal(CsvLines(before).Skip(1), CsvLines(after).Skip(1))
    End Sub

    ' The program takes port 0 for a PID too, and the instrument refuses G1 there: Upload, whose
    ' read-back then fails, reports the failure, and Download stops with its warning.
    <Fact>
    Public Sub RefusedG1FailsUploadAndStopsDownload()
        Open(UserLevel.Normal, True)
        dev.cmdGJ.R.Ch(3).SensorType = cls9000.SensorType.PIF
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_012"), said.Last())
        Run(f, "btnDownloadPID_Click", f.btnDownloadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("String25"), said.Last())
        Assert.DoesNotContain("LN,R,", link.Log)
    End Sub

    ' The default gas, which is also the port's gas, left out of the upload (and of the usual-gas
    ' list): the first uploaded gas (1,3-Butadiene, under Z) stands in for it, for the port too.
    <Fact>
    Public Sub UploadWithoutTheDefaultGasTakesTheFirstUploadedOne()
        Open(UserLevel.Normal, True)
        Gas("Isobutylene").Cells(ColNumber.Upload).Value = False
        p.gridUsual.Rows.RemoveAt(0)
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_011"), said.Last())
        Assert.Contains("LS,W,01,1B,0000", link.Log)
    End Sub

    ' With no gas in the table no list is written after the erase: Upload reports the failure.
    <Fact>
    Public Sub UploadOfAnEmptyTableReportsTheFailure()
        Open(UserLevel.Normal, True)
        p.gridGasTable.Rows.Clear()
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("STRING_PID_012"), said.Last())
    End Sub

    <Fact>
    Public Sub EraseEmptiesTheInstrumentsList()
        Open(UserLevel.SuperUser, True)
        Run(f, "btnUploadPID_Click", f.btnUploadPID, EventArgs.Empty)
        Run(f, "btnErasePID_Click", f.btnErasePID, EventArgs.Empty)
        Assert.Equal(g_ClsAppMessage.GetMessage("String4"), said.Last())
        Run(f, "btnDownloadPID_Click", f.btnDownloadPID, EventArgs.Empty)
        Assert.Empty(Names(p.gridGasTable))
    End Sub

    ' ";" lines are skipped, 14 fields give H-HH types, short lines and nameless lines are
    ' dropped; a quoted comma stays in the name and is quoted again on save.
    <Fact>
    Public Sub CsvHeaderAndLineRules()
        Open(UserLevel.SuperUser)
        Dim csv As String = Path.Combine(dir, "rules.csv")
        IO.File.WriteAllLines(csv, {";comment", CsvHeader(0, "V9"), ";skipped", """1,3-Butadiene"",C4H6,0.85,,5000,10000,,,400,1000,,,0,54.09",
            "Isobutylene,C4H8,1,VOC,5000,10000,-,-,400,1000,-,-,0,56.11,L-LL,L-H", "Short,C,1,VOC,5000", ",C,1,VOC,5000,10000,-,-,400,1000,-,-,0,1"})
        p.ImportPID(csv, DialogResult.No)
        Assert.Equal({"1,3-Butadiene", "Isobutylene"}, Names(p.gridGasTable))
        Assert.Equal({"H-HH", "VOC", "400.0", "-"}, {Gas("1,3-Butadiene").Cells(16).Value, Gas("1,3-Butadiene").Cells(6).Value, Gas("1,3-Butadiene").Cells(12).Value, Gas("1,3-Butadiene").Cells(9).Value})
        Assert.Equal("L-LL", CStr(Gas("Isobutylene").Cells(11).Value))
        Assert.Equal("V9", p.g_ListVersion)
        p.SaveCsvFile(csv, p.g_SelectedPID, p.g_ListVersion)
        Assert.StartsWith("""1,3-Butadiene"",C4H6,0.85,VOC,", CsvLines(csv)(1))
        IO.File.WriteAllLines(csv, {"Name,Formula"})
        p.ImportPID(csv, DialogResult.No)
        Assert.Equal({g_ClsAppMessage.GetMessage("STRING_PID_006")}, said.ToArray())
    End Sub

    Private Shared Function CsvHeader(ByVal selected As Integer, ByVal version As String) As String
        Return frmPID.CsvHeader2 & "," & selected & "," & version & ",ppbAlarmType, ppmAlarmType"
    End Function

    ' The LI record: ppb as is ("L" up to 4000, "H" above); ppm per lamp, "L" with the fine
    ' scale up to the border and "H" with the coarse one above; alarm types H-HH 0, L-LL 1, L-H 2.
    <Fact>
    Public Sub LiRecordScalesPpmAndPpbPerLampAndCodesTheAlarmTypes()
        Open(UserLevel.SuperUser)
        Dim csv As String = Path.Combine(dir, "scale.csv")
        Dim expect As New Dictionary(Of String, String()) From {
            {"10.6 eV", {"12.5,401,-,-", "L000001F4,H00001388,H********,H********,1,L0000007D,H00000191,H********,H********,2"}},
            {"10.0 eV", {"2.5,11.5,-,-", "H********,H********,H********,H********,1,L000000FA,H00000073,H********,H********,2"}},
            {"11.7 eV", {"12.5,101,-,-", "H********,H********,H********,H********,1,L0000007D,H00000065,H********,H********,2"}}}
        Dim eV As Integer = 0
        For Each kv In expect
            p.g_eV = kv.Key
            dev.eV_idx = eV
            IO.File.WriteAllLines(csv, {CsvHeader(0, "V1"), "Isobutylene,C4H8,1,VOC,500,5000,-,-," & kv.Value(0) & ",0,56.11,L-LL,L-H"})
            p.ImportPID(csv, DialogResult.No)
            p.Disp2Buf()
            Assert.Equal("0064,C4H8      ,VOC,Isobutylene" & Space(37) & ",475B2E00," & kv.Value(1), dev.cmdLI(eV).R.Ary(0))
            eV += 1
        Next
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub ListEncryptedWithAnotherKeyIsNotOpened()
        Open(UserLevel.Normal)
        Dim file As String = Path.Combine(dir, "other.pgl")
        Assert.True(p.EncryptFile(Path.Combine(dir, "PIDlist.pxl"), file, "another key"))
        Assert.False(p.DecryptFile(file, Path.Combine(dir, "plain.csv"), cryptPassword))
        p.ImportPID(file, DialogResult.No)
        Assert.Equal({g_ClsAppMessage.GetMessage("STRING_PID_019")}, said.ToArray())
        Assert.False(IO.File.Exists(Path.Combine(dir, "tmp.tmp")))
    End Sub
End Class
