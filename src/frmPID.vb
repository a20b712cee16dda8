' Edits the PID gas list for one lamp at a time (g_eV: 10.6, 10.0 or 11.7 eV) in gridGasTable,
' with a favourites copy in gridUsual. Lists are read from plain CSV, encrypted CSV, a four-field
' free list or the instrument buffers (Buff2Disp). They are written out through SaveCsvFile,
' SavePglFile or Disp2Buf. AddGridRow gives each row an id from seqId, and UsualDown, defSelId,
' SelectF, g_PortSelectedPID and the gridUsual Tags all hold these ids. Each loader therefore
' resets them before adding rows, and setUsual runs after a load. nUserLevel decides which files
' are read and what may be edited.
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports Config9000.General

Public Class frmPID

#Region "定数"
    ''' <summary>
    ''' Buff2Disp loads the instrument's list only when its count is at most this. A larger count
    ''' leaves the table with no gases.
    ''' </summary>
    Friend Const PidMaxGasCnt As Integer = 999        'ガス成分表の最大数
    ''' <summary>
    ''' Disp2Buf always writes this many group slots, one per letter A to Z. Slots that stay empty
    ''' are written as a blank code with zero counts.
    ''' </summary>
    Friend Const maxGrpCnt As Integer = 26            'PIDグループの最大数
    ''' <summary>
    ''' EnableControls disables Add when a selection would push the favourites past this count.
    ''' Disp2Buf always writes this many four-digit favourites slots, padding unused ones with
    ''' "0000".
    ''' </summary>
    Friend Const maxUsualCnt As Integer = 30          '常用リストの最大数
    ''' <summary>
    ''' Marks an alarm value as unused. CheckCellValue accepts it only for STEL and TWA, and turns a
    ''' blank STEL or TWA into it. ppmFormat passes it through unchanged, and valuePID and
    ''' valuePIDppb encode it as "H********".
    ''' </summary>
    Friend Const DisableVal As String = "-"
    Friend Const DisableCmdVal As String = "*****"
    ''' <summary>
    ''' The exact first data line of a four-field free list. OpenDataFile sends such a file to
    ''' OpenFreeCsvFile, where field 2 is skipped and field 3 becomes the factor.
    ''' </summary>
    Friend Const CsvHeader As String = "Gas name,Formula,CAS number,Factor"
    ''' <summary>
    ''' Prefix of the full list header. SaveCsvFile appends the default gas position and the list
    ''' version to it, so after splitting, header fields 12 and 13 hold those two values.
    ''' </summary>
    Friend Const CsvHeader2 As String = "Gas name,Formula,Factor,Short name,1st Alarm,2nd Alarm,STEL,TWA,1st Alarm,2nd Alarm,STEL,TWA"
    ''' <summary>
    ''' Full-scale caps used by CheckCellValue. A ppb value above PpbFs becomes PpbFs, and a ppm
    ''' value above PpmFs (10.6 eV), PpmFs10 (10.0 eV) or PpmFs11 (11.7 eV) is cut to that cap.
    ''' </summary>
    Friend Const PpbFs As Long = 40000        '40000ppbまで
    Friend Const PpmFs As Long = 4000        '4000ppmまで
    Friend Const PpmFs10 As Long = 100        '100ppmまで
    Friend Const PpmFs11 As Long = 1000        '1000ppmまで
    ''' <summary>
    ''' Above this ppb value, CheckCellValue rounds to tens and valuePIDppb uses the "H" prefix.
    ''' </summary>
    Friend Const ppbRangeBorder106 As Long = 4000    '境界値
    ''' <summary>
    ''' ppm border for 10.6 eV. At or below it, values keep one decimal and are encoded as "L" with
    ''' one implied decimal. Above it, values are whole numbers sent as "H".
    ''' </summary>
    Friend Const ppmRangeBorder As Long = 400       '境界値
    ''' <summary>
    ''' ppm border for 10.0 eV. At or below it, values keep two decimals. Above it, values keep one
    ''' decimal, capped at PpmFs10. This constant also serves as the multiplier of 10 when ppb
    ''' values are rounded to tens.
    ''' </summary>
    Friend Const ppmRangeBorder10 As Long = 10       '境界値
    ''' <summary>
    ''' ppm border for 11.7 eV. At or below it, values keep one decimal. Above it, values are whole
    ''' numbers capped at PpmFs11.
    ''' </summary>
    Friend Const ppmRangeBorder11 As Long = 100       '境界値
#End Region

#Region "変数定義"
    ''' <summary>
    ''' One port's pick in instrument terms. ListNo is the letter group (A gives 2, Z gives 27),
    ''' ListInNo is the 1-based place inside that group, and rno is the row id, where -1 or 0 means
    ''' none.
    ''' </summary>
    Public Structure Resdata
        Dim ListNo As Byte
        Dim ListInNo As UInt16
        Dim rno As Long
    End Structure
#End Region

#Region "フィールド"
    Private com_port As String
    ''' <summary>
    ''' Next row id that AddGridRow will hand out. Every loader resets it to 1, so ids run 1, 2, 3…
    ''' in the order rows were read, before sorting.
    ''' </summary>
    Private seqId As Long = 1
    ''' <summary>
    ''' Row id of the default gas, or -1 when none is set. SetDefSel moves it, and gridRowFormatting
    ''' paints the matching row pink.
    ''' </summary>
    Private defSelId As Long
    ''' <summary>
    ''' Holds one entry per port 0 to 2. Only rno is kept on load, and Disp2Buf fills ListNo and
    ''' ListInNo while it groups the uploaded gases.
    ''' </summary>
    Public SelectF(2) As Resdata
    Public SelectB(2) As Resdata
#End Region

#Region "定数、変数"
    ''' <summary>
    ''' Cleared by OpenDataFile and set by ImportPID when alarm settings are carried over. While it
    ''' is set, eVselect asks to save before switching and titles show the STRING_PID_024 marker.
    ''' </summary>
    Friend g_edit_sts As Boolean = False 'データ変更ステータス
    Friend TitleStr As String
    ''' <summary>
    ''' Lamp label compared as an exact string throughout. eVselect replaces it with the pressed
    ''' button's Text, so button captions must match these three strings.
    ''' </summary>
    Friend g_eV As String = "10.6 eV"
    ''' <summary>
    ''' The lamp button currently shown in lime. eVselect clears its colour before highlighting the
    ''' newly pressed one.
    ''' </summary>
    Friend g_frombtn As New RadioButton
    Private Const ISOBUTYLENE As String = "Isobutylene"
    ''' <summary>
    ''' Filled with the edited row's cell values before frmGas is shown, then written back into that
    ''' row (and its favourites copy) when the dialog returns OK.
    ''' </summary>
    Public editRowIndex As Integer '選択した行番号
    Public rowGasValues(ColNumber.Count - 1) As Object '選択された行の各列の値
    ''' <summary>
    ''' Splitter distance captured at load. cntnRight_SplitterMoved snaps the right splitter back to
    ''' it.
    ''' </summary>
    Friend PANEL_WIDTH As Integer
    ''' <summary>
    ''' Its meaning depends on the step. After a file header it is the default's 1-based data
    ''' position. After Buff2Disp's read it is the instrument number + 1. After SetDefSel it is a
    ''' row id. After Disp2Buf it is a 1-based index among uploaded gases.
    ''' </summary>
    Public g_SelectedPID As Integer
    ''' <summary>
    ''' Row id chosen for each of the three ports. gridRowFormatting shows "@" on that row when the
    ''' port's lamp matches dev.eV_idx.
    ''' </summary>
    Public g_PortSelectedPID(2) As Integer
    Public g_ListVersion As String = ""
    Public g_SerialNo As String = ""
    Friend Shared ReadOnly WarningIcon As Bitmap = SystemIcons.Warning.ToBitmap() ' Column 0's warning mark, as a Bitmap the image column can draw.
#End Region

#Region "機器パラメータ"
    ''' <summary>
    ''' Holds row ids in favourites order, with 0 for an empty slot.
    ''' </summary>
    Public UsualDown(maxUsualCnt - 1) As Integer    '通常リスト
    Public LastDown(6) As Integer                  '最終接続リスト
    ''' <summary>
    ''' Rises and falls only when CheckValues flips a row's valid flag. mnuDelete lowers it when a
    ''' row with the warning icon is removed, and loaders reset it to 0.
    ''' </summary>
    Public errCnt As Integer                      '[999]以降の成分数（これ以降の成分はデータを送らない）
    Public commFlag As Boolean                    '送信可能フラグ（最後に読み込んだファイルが[自由ガス](0)の場合は送らない）
#End Region

#Region "TG3400のPGLファイルからの追加 "
    Public defSelNum As Integer
    Public iblNum As Integer
    Public liwCnt As Integer
    Public liwStr() As String
    Public lnwStr As String
    Public luwStr As String
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Suppresses chkAll_CheckedChanged while DispItemCnt syncs the check box to the counts.
    ''' Without it, the sync would retick or untick every row.
    ''' </summary>
    Private m_doNot As Boolean = False
    Private m_PasswordType As String
#End Region

#Region "フォームオブジェクト"
    ''' <summary>
    ''' The value is stored before InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New(Value As String)
        m_PasswordType = Value
        Me.InitializeComponent()
    End Sub
#End Region

#Region "プロパティ"
    Private m_dev As cls9000
    ''' <summary>
    ''' Buff2Disp, Disp2Buf, the context menu and gridRowFormatting read the instrument buffers
    ''' through this. It must be assigned before the grid paints rows.
    ''' </summary>
    Public Property dev() As cls9000
        Get
            Return m_dev
        End Get
        Set(ByVal value As cls9000)
            m_dev = value
        End Set
    End Property
#End Region

#Region "グリッド操作"
    ''' <summary>
    ''' Used to stop Isobutylene leaving the favourites. The match is exact text on the gas name
    ''' cell.
    ''' </summary>
    Private Function IsIncludeIsobutylene(ByRef rows As DataGridViewSelectedRowCollection) As Boolean

        Dim ret As Boolean = False
        For Each row As DataGridViewRow In rows
            If row.Cells(ColNumber.GasName).Value = ISOBUTYLENE Then
                ret = True
                Exit For
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' True when row 0 is among the selected rows. In that case Up has nowhere to move the block.
    ''' </summary>
    Private Function IsIncludeTop(ByRef gdv As DataGridView) As Boolean

        Dim ret As Boolean = False
        For Each row As DataGridViewRow In gdv.SelectedRows
            If row.Index = 0 Then
                ret = True
                Exit For
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' True when the last row is selected. In that case btnDown_Click would have no row below to
    ''' swap with.
    ''' </summary>
    Private Function IsIncludeBottom(ByRef gdv As DataGridView) As Boolean

        Dim ret As Boolean = False
        For Each row As DataGridViewRow In gdv.SelectedRows
            If row.Index = (gdv.Rows.Count - 1) Then
                ret = True
                Exit For
            End If
        Next
        Return ret
    End Function

    '
    'Gridへの行追加
    '
    Private Function AddGridRow() As DataGridViewRow

        ' Turns off unstructured error handling here, so a failure propagates to the caller's Try.
        On Error GoTo 0

        ' Rows.Add raises RowsAdded first, which blanks the icon and runs EnableControls before
        ' the defaults below are filled in.
        Dim index As Integer = gridGasTable.Rows.Add()
        Dim row As DataGridViewRow = gridGasTable.Rows(index)

        ' Default Value
        row.Cells(ColNumber.Factor).Value = 1
        row.Cells(ColNumber.ShortName).Value = "VOC"
        row.Cells(ColNumber.Upload).Value = True

        ' Alarm defaults follow the lamp. A g_eV outside the three labels leaves the alarm cells
        ' blank.
        Select Case g_eV
            Case "10.6 eV"
                InitAlarmValue(row)
            Case "10.0 eV"
                InitAlarmValue_10eV(row)
            Case "11.7 eV"
                InitAlarmValue_11eV(row)
        End Select

        ' valid starts True, so the first failing CheckValues switches it off and adds exactly one
        ' to errCnt. seqId is advanced only after being used, which keeps ids unique within a
        ' load.
        Dim work As New stTag
        work.id = seqId
        work.valid = True
        work.num = 0
        row.Tag = work
        seqId += 1
        Return row

    End Function

    ''' <summary>
    ''' Main-form upload and export need real data in the table. Favourites Add, Remove, Up and Down
    ''' follow the two grids' selections.
    ''' </summary>
    Private Sub EnableControls()

        Dim enabledb As Boolean
        ' The new-row placeholder counts in Rows.Count. A table holding only that empty line is
        ' treated as having no data.
        If gridGasTable.Rows.Count = 0 Then
            enabledb = False
        ElseIf gridGasTable.Rows.Count = 1 Then
            enabledb = Not IsEmptyRow(gridGasTable.Rows(0))
        Else
            enabledb = True
        End If
        ' The main form's buttons are touched only while g_button is True.
        If g_button Then
            g_MainForm.btnUploadPID.Enabled = enabledb
            g_MainForm.btnExportPID.Enabled = enabledb
        End If

        ' Add stays off when it would overflow the favourites. For example, 28 favourites plus 3
        ' selected rows gives 31, which is over 30, so Add is disabled.
        If gridGasTable.SelectedRows.Count = 0 Then
            enabledb = False
        ElseIf gridGasTable.SelectedRows.Count + gridUsual.Rows.Count > maxUsualCnt Then
            enabledb = False
        Else
            enabledb = True
        End If
        btnAdd.Enabled = enabledb
        If gridUsual.SelectedRows.Count = 0 Then
            btnRemove.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = False
        Else
            ' Remove is blocked while Isobutylene is selected. Up and Down are blocked when the
            ' selection touches the top or bottom row, which the move loops rely on.
            btnRemove.Enabled = Not IsIncludeIsobutylene(gridUsual.SelectedRows)
            btnUp.Enabled = Not IsIncludeTop(gridUsual)
            btnDown.Enabled = Not IsIncludeBottom(gridUsual)
        End If

    End Sub

#End Region

#Region "メニュー処理"
    ''' <summary>
    ''' Seizo closes without a prompt. Every other level is asked through Caution, and Cancel keeps
    ''' the form open with DialogResult Cancel.
    ''' </summary>
    Private Sub frmPID_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If nUserLevel = UserLevel.Seizo Then
            Return
        End If
        'PIDに変更があった場合の対応
        Dim tcancel As Boolean = False
        ' tcancel comes back True only when the user picked Cancel. Both Yes (after saving) and No
        ' let the form close with DialogResult Ignore.
        Caution(tcancel)
        If tcancel = True Then
            e.Cancel = True
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
        End If

    End Sub

    ''' <summary>
    ''' Yes saves the current lamp's list: SuperUser and above save plain CSV, other levels save the
    ''' encrypted file. No discards the changes. cancel is True only for Cancel.
    ''' </summary>
    Private Sub Caution(ByRef cancel As Boolean)
        '非修正値がある場合の保存確認
        Dim msg As String = g_ClsAppMessage.GetMessage("STRING_PID_021") & "(" & g_eV & ")" & g_ClsAppMessage.GetMessage("STRING_PID_031")
        ' The prompt names the lamp, so the user knows which list is being saved.
        Dim result As DialogResult = MessageBox.Show(msg, "PID", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Cancel Then
            cancel = True
        Else
            cancel = False
            If result = Windows.Forms.DialogResult.Yes Then
                ' The file name follows g_eV, so Caution must run before g_eV changes. eVselect
                ' calls it first for that reason.
                If nUserLevel >= UserLevel.SuperUser Then
                    Select Case g_eV
                        Case "10.6 eV"
                            ' Save PIDlist.csv
                            SaveCsvFile(g_ApplicationStartupPath & "\PIDlist.csv", g_SelectedPID, g_ListVersion)

                        Case "10.0 eV"
                            ' Save PIDlistX.csv
                            SaveCsvFile(g_ApplicationStartupPath & "\PIDlistX.csv", g_SelectedPID, g_ListVersion)

                        Case "11.7 eV"
                            ' Save PIDlistU.csv
                            SaveCsvFile(g_ApplicationStartupPath & "\PIDlistU.csv", g_SelectedPID, g_ListVersion)

                    End Select

                Else
                    ' Encrypted files go beside the application data path: .pgl for 10.6 eV, .pxl
                    ' for 10.0 eV and .pul for 11.7 eV.
                    Select Case g_eV
                        Case "10.6 eV"
                            SavePglFile(g_ApplicationStartupPath & "\PIDlist.pgl")
                        Case "10.0 eV"
                            SavePglFile(g_ApplicationStartupPath & "\PIDlist.pxl")
                        Case "11.7 eV"
                            SavePglFile(g_ApplicationStartupPath & "\PIDlist.pul")
                    End Select
                End If
            End If
        End If
    End Sub


#End Region

#Region "フォームイベント"

    ''' <summary>
    ''' Applies the level's editing rights, prepares both grids, loads the 10.6 eV list for this
    ''' level, then rebuilds favourites and button states. Any failure is logged and shown as
    ''' Message000.
    ''' </summary>
    Private Sub frmPID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim fname As String

        Cursor.Current = Cursors.Default

        Try

            ' Seizo is read-only: favourites buttons, select-all, version and the context menu
            ' are all disabled.
            If nUserLevel >= UserLevel.SuperUser Then
                cntnRight.Panel1.Enabled = True
                gridGasTable.AllowUserToAddRows = True
                gridGasTable.AllowUserToDeleteRows = True
            ElseIf nUserLevel >= UserLevel.Seizo Then
                cntnRight.Panel1.Enabled = False
                gridGasTable.AllowUserToAddRows = False
                gridGasTable.AllowUserToDeleteRows = False
                chkAll.Enabled = False
                txtDataVersion.Enabled = False
                ContextMenuStrip1.Items.Clear()
            Else
                ' Levels below Seizo keep the favourites panel but cannot add or delete rows in
                ' the gas table.
                cntnRight.Panel1.Enabled = True
                gridGasTable.AllowUserToAddRows = False
                gridGasTable.AllowUserToDeleteRows = False
            End If

            ' Recorded before any drag, so later splitter moves can be measured against it.
            PANEL_WIDTH = cntnRight.SplitterDistance
            ' Pushes the left splitter to the container's full width.
            cntnLeft.SplitterDistance = cntnLeft.Width
            ' Breaks header texts after "]" so bracketed units go on their own line. The Upload
            ' check box column keeps its header.
            For Each c As DataGridViewColumn In gridGasTable.Columns
                If c.Index <> ColNumber.Upload Then 'CheckBox
                    c.HeaderText = Replace(c.HeaderText, "]", "]" & vbCrLf)
                End If
            Next

            ' gridUsual gets clones of every column except Upload. btnAdd_Click copies cells by
            ' position, so positions match the gas table up to that column.
            gridUsual.Columns.Clear()
            For Each c As DataGridViewColumn In gridGasTable.Columns
                If c.Index <> ColNumber.Upload Then 'CheckBox
                    gridUsual.Columns.Add(c.Clone)
                End If
            Next

            ' SuperUser and above prefer the editable PIDlist.csv and fall back to the bundled
            ' default. Seizo always uses the bundled default. Other levels use their own
            ' PIDlist.pgl, which is copied from the default on first use.
            If nUserLevel >= UserLevel.SuperUser Then
                fname = g_ApplicationStartupPath & "\PIDlist.csv"
                If Not (File.Exists(fname)) Then
                    fname = Application.StartupPath & "\PIDlistDef.pgl"
                End If
            ElseIf nUserLevel = UserLevel.Seizo Then
                fname = Application.StartupPath & "\PIDlistDef.pgl"
            Else
                fname = g_ApplicationStartupPath & "\PIDlist.pgl"
                If Not (File.Exists(fname)) Then
                    File.Copy(Application.StartupPath & "\PIDlistDef.pgl", fname)
                End If
            End If
            ' The load fills UsualDown with row ids. setUsual must run after it to turn those ids
            ' into favourites rows.
            OpenDataFile(fname)
            txtDataVersion.Text = g_ListVersion
            setUsual()
            EnableControls()

            ' g_frombtn starts at the main form's 10.6 eV button, matching the initial g_eV.
            g_frombtn = g_MainForm.rdo106eV
            g_MainForm.checkPID()

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Looks for a USB serial port by a fixed VID/PID text and returns its COM name through pt. It
    ''' returns True if any match had a PortName value; with several matches, the last one found
    ''' wins. WMI or registry errors are swallowed and give False.
    ''' </summary>
    Private Function GetCommPort(ByRef pt As String) As Boolean

        Dim j As Integer
        Dim c As Integer
        Dim busNo As String = ""
        Dim retc As Boolean = False
        Dim s As String = ""
        Dim work As String

        Try
            ' WMI's Win32_USBControllerDevice links USB controllers to devices. Dependent holds
            ' the device's object path, upper-cased here.
            Dim mOC As New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_USBControllerDevice")
            For Each obj As System.Management.ManagementObject In mOC.Get()
                work = CStr(obj("Dependent")).ToUpper
                j = InStr(work, "VID_10C4&PID_EA60")
                If j <> 0 Then
                    ' The instance id is what follows the VID/PID text. One separator character is
                    ' skipped after it, and the final character of the path is dropped.
                    busNo = Mid(work, j + Len("VID_10C4&PID_EA60") + 1)
                    busNo = Mid(busNo, 1, Len(busNo) - 1)
                    ' The device's Device Parameters key under HKLM's USB enum tree holds the
                    ' assigned PortName.
                    s = "SYSTEM\CurrentControlSet\Enum\USB\VID_10C4&PID_EA60\" & busNo & "\Device Parameters"
                    Dim rKey As RegistryKey = _
                        Microsoft.Win32.Registry.LocalMachine.OpenSubKey(s)
                    If Not (rKey Is Nothing) Then
                        Dim names() As String = rKey.GetValueNames
                        For c = 0 To names.GetUpperBound(0)
                            If names(c) = "PortName" Then
                                pt = CStr(rKey.GetValue(names(c)))
                                retc = True
                            End If
                        Next
                        rKey.Close()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        ' Returns retc, so pt is left unchanged when nothing matched.
        GetCommPort = retc

    End Function

#End Region

#Region "Import/Export"
    ' fname に暗号化した CSV ファイルを保存
    Friend Sub SavePglFile(ByVal fname As String)

        ' Writes the plain list to "tmp.tmp" in the current directory, encrypts that into fname,
        ' then deletes the temporary file on every path. A failed encryption also deletes fname
        ' and shows STRING_PID_020.
        Dim ret As Boolean

        '最初にCSVファイルを作成
        ret = SaveCsvFile("tmp.tmp", g_SelectedPID, g_ListVersion)
        ' ret is False when SaveCsvFile has already reported a failure. The temporary file is
        ' still deleted, and STRING_PID_020 follows.
        If ret Then
            '正常終了の場合暗号化
            Try
                ' EncryptFile returns False only if the copy loop throws. Failures opening files
                ' or deriving the key arrive here as exceptions instead.
                ret = EncryptFile("tmp.tmp", fname, cryptPassword)
                If Not ret Then
                    '暗号化失敗なのでファイル削除
                    FileIO.FileSystem.DeleteFile(fname)
                    MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_020"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                '暗号化時エラー
                '暗号化失敗なのでファイル削除
                FileIO.FileSystem.DeleteFile(fname)
                g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                'CSVファイル削除
                FileIO.FileSystem.DeleteFile("tmp.tmp")
            End Try
        Else
            'CSVファイル作成に失敗した場合
            'CSVファイル削除
            FileIO.FileSystem.DeleteFile("tmp.tmp")
            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_020"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ' fname にCSVファイルを保存
    Friend Function SaveCsvFile(ByVal fname As String, ByVal SelectedPID As Integer, ByVal DataVersion As String, _
                                Optional ByVal AllSave As Boolean = True) As Boolean
        ' Writes in two passes. The first finds the default gas's 1-based position among the rows
        ' to be written, for the header. The second writes one 16-field line per non-empty row, or
        ' only rows with Upload ticked when AllSave is False. It returns True on success; on
        ' failure it logs, shows Message000 and returns False.
        Dim strData(15) As String
        Dim cnt As Integer
        Dim retc As Boolean = False

        Try
            ' FileMode.Create replaces any existing file. Encoding.Default writes in the system's
            ' ANSI code page, which OpenDataFile also reads with.
            Dim FS As New System.IO.FileStream(fname, System.IO.FileMode.Create)
            Dim csvWriter As New StreamWriter(FS, System.Text.Encoding.Default)
            ' The header holds the default gas as its data line number in this file.
            For Each row As DataGridViewRow In gridGasTable.Rows
                ' Example: rows A (written), an empty row, then C (the default) give C position 2.
                ' If no written row has defSelId, the SelectedPID passed in is written unchanged.
                If Not IsEmptyRow(row) AndAlso (AllSave OrElse row.Cells(ColNumber.Upload).Value = True) Then
                    cnt += 1
                    If CType(row.Tag, stTag).id = defSelId Then SelectedPID = cnt
                End If
            Next
            ' Header fields 12 and 13 are the default position and the version. OpenDataFile and
            ' OpenPglFile read them back from those indexes.
            csvWriter.WriteLine(CsvHeader2 & "," & _
                                  SelectedPID & "," & DataVersion & ",ppbAlarmType, ppmAlarmType")
            cnt = 0
            ' Only rows that pass the same test as the counting pass are written, so the header
            ' position matches a data line.
            For Each row As DataGridViewRow In gridGasTable.Rows
                cnt += 1
                If Not IsEmptyRow(row) Then
                    If AllSave = True OrElse row.Cells(ColNumber.Upload).Value = True Then
                        ' Field order: 0–11 match CsvHeader2, 12 is the favourites position, 13 is
                        ' the molecular weight, and 14–15 are the ppb and ppm alarm types.
                        ' OpenCsvFile reads them in that order.
                        strData(0) = escComma(row.Cells(ColNumber.GasName).Value)
                        strData(1) = escComma(row.Cells(ColNumber.Formula).Value)
                        strData(2) = escComma(row.Cells(ColNumber.Factor).Value)
                        strData(3) = escComma(row.Cells(ColNumber.ShortName).Value)
                        strData(4) = escComma(row.Cells(ColNumber.ppb1stAlarm).Value)
                        strData(5) = escComma(row.Cells(ColNumber.ppb2ndAlarm).Value)
                        strData(6) = escComma(row.Cells(ColNumber.ppbStel).Value)
                        strData(7) = escComma(row.Cells(ColNumber.ppbTwa).Value)
                        strData(8) = escComma(row.Cells(ColNumber.ppm1stAlarm).Value)
                        strData(9) = escComma(row.Cells(ColNumber.ppm2ndAlarm).Value)
                        strData(10) = escComma(row.Cells(ColNumber.ppmStel).Value)
                        strData(11) = escComma(row.Cells(ColNumber.ppmTwa).Value)
                        ' FindUsualItem is given the row id. Adding 1 turns its -1 into 0.
                        strData(12) = FindUsualItem(CType(row.Tag, stTag).id) + 1
                        strData(13) = escComma(row.Cells(ColNumber.MolecularWeight).Value)
                        strData(14) = escComma(row.Cells(ColNumber.ppbAlarmType).Value)
                        strData(15) = escComma(row.Cells(ColNumber.ppmAlarmType).Value)
                        csvWriter.WriteLine(String.Join(",", strData))
                    End If
                End If
            Next
            ' Closing the writer flushes it and closes the underlying FileStream.
            csvWriter.Close()
            retc = True
        Catch ex As Exception
            retc = False
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return retc
    End Function

    ''' <summary>
    ''' Trims the value. A value containing a comma has its quotes doubled and is wrapped in quotes,
    ''' so a,"b" becomes "a,""b""". A value without a comma is written as it is, even if it holds
    ''' quotes.
    ''' </summary>
    Private Function escComma(ByVal work As String) As String

        Dim ret As String = Trim(work)
        If ret Is Nothing Then
            Return ""
        Else
            If ret.IndexOf(",") >= 0 Then
                ret = ret.Replace("""", """""")
                ret = """" & ret & """"
            End If
            Return ret
        End If

    End Function

    ''' <summary>
    ''' Clears the edit flag and sets the title to "TitleStr - path", which eVselect later searches
    ''' for the level's own file. It then chooses a reader from the extension or the first
    ''' non-comment line. Any exception is logged and shown as Message000.
    ''' </summary>
    Private Sub OpenDataFile(ByVal fname As String)

        Dim strData() As String
        Dim sr As StreamReader
        Dim cLine As String
        Dim cntLine As Integer

        '2007.8 変更管理へ
        g_edit_sts = False
        ' With g_edit_sts just cleared, the IIf adds no marker, leaving a space before the path.
        Text = TitleStr & " - " & IIf(g_edit_sts = True, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & fname & " "

        Try
            ' The reader is opened even for encrypted files. Their first "line" is ciphertext and
            ' is ignored once the extension test matches.
            sr = New StreamReader(fname, System.Text.Encoding.Default)
            cLine = ""
            cntLine = 0
            Do While Not sr.EndOfStream
                cLine = sr.ReadLine()
                cntLine += 1
                ' Lines starting with ";" are comments. An empty line makes cLine(0) throw, which
                ' the Catch reports.
                If Not CStr(cLine(0)) = ";" Then Exit Do
            Loop
            ' InStr results are combined with integer Or, so any non-zero position counts. The
            ' extension text is matched anywhere in the upper-cased path.
            If (InStr(fname.ToUpper, ".PGL", CompareMethod.Binary) Or _
                     InStr(fname.ToUpper, ".PXL", CompareMethod.Binary) Or _
                     InStr(fname.ToUpper, ".PUL", CompareMethod.Binary)) Then
                'VERSION 6.3.16
                sr.Close()
                OpenPglFile(fname)
                '
            ElseIf (InStr(cLine, CsvHeader2, CompareMethod.Binary) = 1) Then
                ' Plain CSV files load only for SuperUser and above. Other levels get STRING_PID_005.
                If nUserLevel >= UserLevel.SuperUser Then
                    ' Header field 12 is the default gas's data position and field 13 is the
                    ' version, as SaveCsvFile writes them.
                    strData = mdlMain.SplitCsv(cLine)
                    '暗号化対象外
                    'VERSION 6.3.16
                    g_SelectedPID = CInt(strData(12))
                    g_ListVersion = strData(13)
                    txtDataVersion.Text = g_ListVersion
                    OpenCsvFile(sr, cntLine)
                Else
                    MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_005"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf cLine = CsvHeader Then
                If nUserLevel >= UserLevel.SuperUser Then
                    OpenFreeCsvFile(sr, cntLine)
                Else
                    MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_005"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_006"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' OpenCsvFile and OpenFreeCsvFile close the same reader, and closing it again here
            ' does nothing more.
            If sr IsNot Nothing Then sr.Close()
        End Try
    End Sub


#End Region

#Region "ユーティリティ"
    ''' <summary>
    ''' A row is empty when every cell other than Icon and Upload converts to "", as the new-row
    ''' placeholder does. If reading a cell throws, the row is treated as empty.
    ''' </summary>
    Private Function IsEmptyRow(ByRef row As DataGridViewRow) As Boolean
        Try
            For Each c As DataGridViewCell In row.Cells
                If c.ColumnIndex <> ColNumber.Icon AndAlso c.ColumnIndex <> ColNumber.Upload Then
                    ' CStr of Nothing gives "", so unset cells count as empty.
                    If CStr(c.Value) <> "" Then Return False
                End If
            Next
        Catch ex As Exception
        End Try
        Return True
    End Function

    ' 登録時の値チェック
    ' 戻り値
    '   True : エラーなし / False : エラーあり
    Public Function CheckCellValue(ByVal columnIndex As Integer, ByRef value As Object) As Boolean

        ' Checks and normalises one cell value. value is ByRef, so the caller receives the cleaned
        ' value. The result is True when the value is accepted, possibly rewritten, and False when
        ' it is rejected. Columns without a Case pass unchecked.
        Dim retc As Boolean = True
        Dim ppbFsInt As Long
        Dim ppmFsInt As Long
        Dim changeValue As Single

        ' 仮
        Select Case columnIndex
            ' The gas name is required, must make InNonAsciiChar return below 0, and may have at
            ' most 48 characters (the width Disp2Buf pads to). Its first letter is upper-cased,
            ' which Disp2Buf's A–Z grouping relies on.
            Case ColNumber.GasName
                ' ガス名
                ' 必須
                If value = "" Then
                    retc = False
                ElseIf InNonAsciiChar(value) >= 0 Then
                    retc = False
                ElseIf Len(value) > 48 Then
                    retc = False
                Else
                    ' "benzene" becomes "Benzene". The rest of the name is left as typed.
                    Dim s As String = CStr(value)
                    If s.Length = 1 Then
                        value = Char.ToUpper(s(0))
                    Else
                        value = Char.ToUpper(s(0)) & s.Substring(1)
                    End If
                End If

            Case ColNumber.Formula
                ' 化学式
                If value = "" Then
                ElseIf InNonAsciiChar(value) >= 0 Then
                    retc = False
                ElseIf Len(value) > 10 Then
                    retc = False
                End If

            ' The factor must be numeric, above zero, and at most 65530 once multiplied by 100,
            ' because Disp2Buf sends factor × 100 as four hex digits. For example, 655.3 gives
            ' 65530 and is accepted, while 655.31 gives 65531 and is rejected.
            Case ColNumber.Factor
                ' 補正係数
                If Not IsNumeric(value) Then
                    retc = False
                ElseIf CInt(CSng(value) * 100) > 65530 Then
                    retc = False
                ElseIf value <= 0 Then
                    retc = False
                End If

            ' A blank short name becomes "VOC", the same default AddGridRow sets. Any other text
            ' is upper-cased.
            Case ColNumber.ShortName
                ' 略称
                If Trim(CStr(value)) = "" Then
                    value = "VOC"
                Else
                    value = CStr(value).ToUpper '2007.2.6

                End If


            ' ppb alarms exist only at 10.6 eV. For any other lamp every ppb cell is forced to
            ' "-". The 1st and 2nd alarms may not be "-" or blank, while a blank STEL or TWA
            ' becomes "-".
            Case ColNumber.ppbStel, ColNumber.ppbTwa, ColNumber.ppb1stAlarm, ColNumber.ppb2ndAlarm
                ' ppb
                If g_eV = "10.6 eV" Then
                    If CStr(value) = DisableVal Then
                        If columnIndex = ColNumber.ppb1stAlarm _
                        Or columnIndex = ColNumber.ppb2ndAlarm Then
                            retc = False
                        End If
                    ElseIf CStr(value) = "" Then
                        If columnIndex = ColNumber.ppb1stAlarm _
                        Or columnIndex = ColNumber.ppb2ndAlarm Then
                            retc = False
                        Else
                            value = DisableVal
                        End If
                    ElseIf IsNumeric(value) Then
                        ' Whole numbers are capped at 40000. Above 4000 they are rounded to tens:
                        ' 12347 becomes CUInt(1234.7) = 1235, times 10 gives 12350. CUInt rounds
                        ' halves to even, so 12345 gives 12340.
                        ppbFsInt = CLng(value)
                        If ppbFsInt > PpbFs Then
                            ppbFsInt = PpbFs
                        End If
                        ' Values at or below ppbRangeBorder106 stay exact. valuePIDppb sends them
                        ' with the "L" prefix.
                        If ppbFsInt > ppbRangeBorder106 Then
                            ppbFsInt = CUInt(ppbFsInt / 10) * ppmRangeBorder10
                        End If
                        value = ppbFsInt
                    Else
                        retc = False
                    End If
                Else
                    value = DisableVal
                End If


            ' The ppm rules for "-" and blank match the ppb ones. Numeric handling depends on the
            ' lamp's border and cap, and each result is cut to at most five characters after
            ' formatting.
            Case ColNumber.ppmStel, ColNumber.ppmTwa, ColNumber.ppm1stAlarm, ColNumber.ppm2ndAlarm
                ' ppm
                If CStr(value) = DisableVal Then
                    If columnIndex = ColNumber.ppm1stAlarm _
                    Or columnIndex = ColNumber.ppm2ndAlarm Then
                        retc = False
                    End If
                ElseIf CStr(value) = "" Then
                    If columnIndex = ColNumber.ppm1stAlarm _
                    Or columnIndex = ColNumber.ppm2ndAlarm Then
                        retc = False
                    Else
                        value = DisableVal
                    End If
                ElseIf IsNumeric(value) Then
                    If g_eV = "10.6 eV" Then
                        ' 10.6 eV: 12.34 gives CInt(123.4) = 123, stored as "12.3". 5000 is above
                        ' 400, so it becomes CLng(5000), capped to 4000.
                        If CDbl(value) <= ppmRangeBorder Then
                            changeValue = CInt(value * 10) / 10
                            value = Trim(Strings.Right(Format(changeValue, "0.0"), 5))
                        Else
                            ppmFsInt = CLng(value)
                            If ppmFsInt > PpmFs Then
                                ppmFsInt = PpmFs
                            End If
                            value = ppmFsInt
                        End If
                    ElseIf g_eV = "10.0 eV" Then
                        ' 10.0 eV: 5.678 gives CInt(567.8) = 568, stored as "5.68". 150 is above
                        ' 10, so it is clipped to 100 and stored as "100.0".
                        If CDbl(value) <= ppmRangeBorder10 Then
                            changeValue = CInt(value * 100) / 100
                            value = Trim(Strings.Right(Format(changeValue, "0.00"), 5))

                        Else
                            ' Math.Min clips before rounding. The check on the next line is a
                            ' second guard on the same cap.
                            changeValue = CInt(Math.Min(CDbl(value), PpmFs10) * 10) / 10
                            If changeValue > PpmFs10 Then changeValue = PpmFs10
                            value = Trim(Strings.Right(Format(changeValue, "0.0"), 5))
                        End If
                    Else
                        ' Any lamp other than 10.6 and 10.0 uses the 11.7 eV rules: one decimal up
                        ' to 100, whole numbers above it up to 1000.
                        If CDbl(value) <= ppmRangeBorder11 Then
                            changeValue = CInt(value * 10) / 10
                            value = Trim(Strings.Right(Format(changeValue, "0.0"), 5))
                        Else
                            ppmFsInt = CLng(value)
                            If ppmFsInt > PpmFs11 Then
                                ppmFsInt = PpmFs11
                            End If
                            value = ppmFsInt
                        End If
                    End If
                Else
                    retc = False
                End If

            ' Molecular weight has no check.
            Case ColNumber.MolecularWeight
                ' 分子量

        End Select

        ' retc stays True unless a Case rejected the value. A rewritten value still counts as
        ' accepted.
        Return retc

    End Function

    ' 登録時の行単位の値チェック
    ' 戻り値
    '   True : エラーなし / False : エラーあり
    Public Function CheckValues(ByRef row As DataGridViewRow, Optional ByVal emptyRes As Boolean = True) As Boolean

        ' An empty row returns emptyRes without touching its tag, icon or errCnt. Loaders pass the
        ' default True. Disp2Buf passes False so that empty rows are never uploaded.
        If IsEmptyRow(row) Then
            Return emptyRes
        End If

        Dim retc As Boolean = True
        ' c.Value is a property passed ByRef, so VB copies the normalised value back into the cell
        ' after each check.
        For Each c As DataGridViewCell In row.Cells
            If CheckCellValue(c.ColumnIndex, c.Value) = False Then
                retc = False
            End If
        Next

        ' The icon and errCnt change only when the valid flag flips. Calling this repeatedly on
        ' the same row, as Disp2Buf does, never counts the row twice.
        Dim work As stTag = CType(row.Tag, stTag)
        If work.valid = True And retc = False Then
            work.valid = False
            row.Cells(ColNumber.Icon).Value = WarningIcon
            errCnt += 1

        ElseIf work.valid = False And retc = True Then
            work.valid = True
            row.Cells(ColNumber.Icon).Value = My.Resources.Empty
            errCnt -= 1
        End If
        row.Tag = work
        Return retc
    End Function

    ' 全行数と登録不可行数を表示
    Friend Sub DispItemCnt()
        ' Counts rows with Upload ticked against all data rows. For example, 12 of 15 ticked shows
        ' "12/15 …" and leaves chkAll unticked.
        Dim cnt As Integer = 0
        Dim rowCnt As Integer = gridGasTable.RowCount - IIf(gridGasTable.AllowUserToAddRows, 1, 0) ' the new-row line is no gas
        For Each row As Object In gridGasTable.Rows
            If row.Cells(ColNumber.Upload).Value = True Then
                cnt += 1
            End If
        Next
        lblItemCnt.Text = CStr(cnt) & "/" & CStr(rowCnt) & " " & g_ClsAppMessage.GetMessage("STRING_PID_007")
        ' m_doNot makes chkAll_CheckedChanged return at once. Without it, syncing the box would
        ' retick or untick every row.
        m_doNot = True
        If cnt < rowCnt Then
            chkAll.Checked = False
        Else
            chkAll.Checked = True
        End If
        m_doNot = False
    End Sub

    ' 登録不可行数を表示
    Private Sub DispErrCnt()
        ' Shows the count kept by CheckValues and mnuDelete.
        lblErrCnt.Text = CStr(errCnt) & " " & g_ClsAppMessage.GetMessage("STRING_PID_008")
    End Sub

    ''' <summary>
    ''' Decrypts fname into "tmp.tmp" in the current directory, reads it like a plain full list, and
    ''' always deletes the temporary file. This path has no user-level check, so every level can
    ''' open encrypted lists. A free-list header is rejected here with STRING_PID_006.
    ''' </summary>
    Private Sub OpenPglFile(ByVal fname As String)
        Dim ret As Boolean = False
        Dim sr As StreamReader
        Dim cLine As String
        Dim cntLine As Integer
        Dim strData() As String

        'PGLを一度TMP.TMPに復号後、読み込む
        ret = DecryptFile(fname, "tmp.tmp", cryptPassword)
        ' ret is False when the copy loop in DecryptFile threw. That case is reported as
        ' STRING_PID_019.
        If ret Then
            Try
                sr = New StreamReader("tmp.tmp", System.Text.Encoding.Default)
                cLine = ""
                cntLine = 0
                Do While Not sr.EndOfStream
                    cLine = sr.ReadLine()
                    cntLine += 1
                    If Not CStr(cLine(0)) = ";" Then Exit Do
                Loop
                ' The header must start with CsvHeader2. Fields 12 and 13 then give the default
                ' position and the version, as in OpenDataFile.
                If (InStr(cLine, CsvHeader2, CompareMethod.Binary) = 1) Then
                    strData = mdlMain.SplitCsv(cLine)
                    g_SelectedPID = CInt(strData(12))
                    g_ListVersion = strData(13)
                    txtDataVersion.Text = g_ListVersion
                    OpenCsvFile(sr, cntLine)
                Else
                    MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_006"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                'これだけ無条件で実行
                'TMP.TMP削除
                If sr IsNot Nothing Then sr.Close()
                ' Deleting the decrypted text in Finally keeps the plain list from staying on disk
                ' after a failed read.
                FileIO.FileSystem.DeleteFile("tmp.tmp")
            End Try
        Else
            'TMP.TMP削除
            FileIO.FileSystem.DeleteFile("tmp.tmp")
            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_019"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub OpenCsvFile(ByRef StreamReader As StreamReader, ByRef line As Integer)
        Dim row As DataGridViewRow
        Dim strData() As String
        Dim work As New stTag
        Dim cLine As String
        Dim i As Integer

        Try

            ' Ids, errors, default and port picks are reset together. Stale ids from the previous
            ' list would otherwise match new rows.
            seqId = 1
            errCnt = 0
            defSelId = -1
            SelectF(0).rno = -1
            SelectF(1).rno = -1
            SelectF(2).rno = -1

            ' The grid and the favourites slots are cleared before reading. Field 12 of each line
            ' then refills UsualDown with the new ids.
            gridGasTable.Rows.Clear()
            For i = 0 To maxUsualCnt - 1
                UsualDown(i) = 0
            Next
            ' This raises chkAll_CheckedChanged only if the box was unticked. The grid is already
            ' cleared at that point.
            chkAll.Checked = True
            For i = 0 To 2
                g_PortSelectedPID(i) = 0
            Next

            ' Comment lines are skipped but still counted in line.
            While Not StreamReader.EndOfStream
                cLine = StreamReader.ReadLine()
                line += 1
                If Not CStr(cLine(0)) = ";" Then
                    strData = mdlMain.SplitCsv(cLine)
                    ' Lines with 13 fields or fewer, or with no gas name, are skipped without a
                    ' message.
                    If strData.Length > 13 And strData(0) <> "" Then

                        'ADD 2007.9.25 管理
                        row = AddGridRow()

                        row.Cells(ColNumber.GasName).Value = Trim(strData(0))
                        row.Cells(ColNumber.Formula).Value = Trim(strData(1))
                        ' CSngComma parses the factor, and Format keeps two decimals, so "1.5" is
                        ' shown as "1.50".
                        row.Cells(ColNumber.Factor).Value = Format(CSngComma(strData(2)), "0.00")
                        row.Cells(ColNumber.ShortName).Value = strData(3)
                        row.Cells(ColNumber.ppb1stAlarm).Value = strData(4)
                        row.Cells(ColNumber.ppb2ndAlarm).Value = strData(5)
                        row.Cells(ColNumber.ppbStel).Value = strData(6)
                        row.Cells(ColNumber.ppbTwa).Value = strData(7)
                        ' ppm texts are formatted with the lamp's decimals, so what is shown
                        ' matches CheckCellValue's output.
                        row.Cells(ColNumber.ppm1stAlarm).Value = ppmFormat(strData(8))
                        row.Cells(ColNumber.ppm2ndAlarm).Value = ppmFormat(strData(9))
                        row.Cells(ColNumber.ppmStel).Value = ppmFormat(strData(10))
                        row.Cells(ColNumber.ppmTwa).Value = ppmFormat(strData(11))
                        ' Field 12 is the favourites position, and the row id is stored in
                        ' that slot. A position above 30 throws and ends the load.
                        If CDbl(strData(12)) > 0 Then
                            UsualDown(CInt(CDbl(strData(12)) - 1)) = CType(row.Tag, stTag).id
                        End If
                        If strData.Length >= 14 AndAlso IsNumeric(strData(13)) Then
                            row.Cells(ColNumber.MolecularWeight).Value = CSngComma(strData(13))
                        End If

                        ' Exactly 14 fields means the line has no alarm types, so both are set to
                        ' "H-HH". Longer lines take fields 14 and 15.
                        If strData.Length = 14 Then
                            'Initial default value
                            InitAlarmType(row)

                        Else
                            row.Cells(ColNumber.ppbAlarmType).Value = strData(14)
                            row.Cells(ColNumber.ppmAlarmType).Value = strData(15)
                        End If


                        ' CheckValues may already have set valid, icon and errCnt. The returned
                        ' value is stored again into the tag here.
                        work = CType(row.Tag, stTag)
                        work.valid = CheckValues(row)
                        row.Tag = work
                        ' A positive header default picks the row at that data position. A zero
                        ' default falls back to the row named Isobutylene.
                        If g_SelectedPID > 0 Then
                            If (line - 1) = g_SelectedPID Then
                                SetDefSel(row)
                            End If
                        Else
                            If strData(0) = ISOBUTYLENE Then
                                SetDefSel(row)
                            End If
                        End If
                    End If

                End If
            End While
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs even after a failed line, so the counts and sort reflect the rows read so
            ' far. Sorting by name changes row order, but the ids keep each row's identity.
            StreamReader.Close()
            DispItemCnt()
            DispErrCnt() '999追加時のエラー処理
            gridGasTable.Sort(gridGasTable.Columns(ColNumber.GasName), System.ComponentModel.ListSortDirection.Ascending)
        End Try

    End Sub

    ''' <summary>
    ''' Formats a ppm text with the lamp's decimals but does not clip it. For example, at 10.6 eV
    ''' "12.34" becomes "12.3" and "450" becomes "450"; at 10.0 eV "5" becomes "5.00". "-" passes
    ''' through unchanged.
    ''' </summary>
    Private Function ppmFormat(ByVal Dat As String) As String
        Dim changeValue As Single
        Dim str As String = ""
        If Dat = DisableVal Then
            str = Dat
        Else
            changeValue = CSngComma(Dat)
            ' The borders match CheckCellValue's: 400 for 10.6 eV, 10 for 10.0 eV and 100 for any
            ' other lamp.
            If g_eV = "10.6 eV" Then
                If changeValue <= ppmRangeBorder Then
                    str = Format(changeValue, "0.0")
                Else
                    str = Format(changeValue, "0")
                End If
            ElseIf g_eV = "10.0 eV" Then
                If changeValue <= ppmRangeBorder10 Then
                    str = Format(changeValue, "0.00")
                Else
                    str = Format(changeValue, "0.0")
                End If
            Else
                If changeValue <= ppmRangeBorder11 Then
                    str = Format(changeValue, "0.0")
                Else
                    str = Format(changeValue, "0")
                End If
            End If
        End If
        Return str
    End Function

#Region "Set Alarm Values"

    ''' <summary>
    ''' Used for file lines that carry no alarm types.
    ''' </summary>
    Private Sub InitAlarmType(ByRef row As DataGridViewRow)
        row.Cells(ColNumber.ppbAlarmType).Value = "H-HH"
        row.Cells(ColNumber.ppmAlarmType).Value = "H-HH"
    End Sub

    ''' <summary>
    ''' 10.6 eV defaults: ppb alarms 5000 and 10000, ppm alarms 400.0 and 1000, STEL and TWA
    ''' disabled.
    ''' </summary>
    Private Sub InitAlarmValue(ByRef row As DataGridViewRow)

        row.Cells(ColNumber.ppb1stAlarm).Value = 5000
        row.Cells(ColNumber.ppb2ndAlarm).Value = 10000
        row.Cells(ColNumber.ppbStel).Value = DisableVal
        row.Cells(ColNumber.ppbTwa).Value = DisableVal
        row.Cells(ColNumber.ppm1stAlarm).Value = 400.0
        row.Cells(ColNumber.ppm2ndAlarm).Value = 1000
        row.Cells(ColNumber.ppmStel).Value = DisableVal
        row.Cells(ColNumber.ppmTwa).Value = DisableVal

    End Sub
    ''' <summary>
    ''' No ppb alarms at 10.0 eV, matching CheckCellValue, which forces ppb cells to "-" for this
    ''' lamp. The ppm defaults of 5 and 10 lie inside its two-decimal band.
    ''' </summary>
    Private Sub InitAlarmValue_10eV(ByRef row As DataGridViewRow)

        row.Cells(ColNumber.ppb1stAlarm).Value = DisableVal
        row.Cells(ColNumber.ppb2ndAlarm).Value = DisableVal
        row.Cells(ColNumber.ppbStel).Value = DisableVal
        row.Cells(ColNumber.ppbTwa).Value = DisableVal
        row.Cells(ColNumber.ppm1stAlarm).Value = 5.0
        row.Cells(ColNumber.ppm2ndAlarm).Value = 10.0
        row.Cells(ColNumber.ppmStel).Value = DisableVal
        row.Cells(ColNumber.ppmTwa).Value = DisableVal

    End Sub
    ''' <summary>
    ''' 11.7 eV uses the 10.6 eV ppm defaults but no ppb alarms.
    ''' </summary>
    Private Sub InitAlarmValue_11eV(ByRef row As DataGridViewRow)

        row.Cells(ColNumber.ppb1stAlarm).Value = DisableVal
        row.Cells(ColNumber.ppb2ndAlarm).Value = DisableVal
        row.Cells(ColNumber.ppbStel).Value = DisableVal
        row.Cells(ColNumber.ppbTwa).Value = DisableVal
        row.Cells(ColNumber.ppm1stAlarm).Value = 400
        row.Cells(ColNumber.ppm2ndAlarm).Value = 1000
        row.Cells(ColNumber.ppmStel).Value = DisableVal
        row.Cells(ColNumber.ppmTwa).Value = DisableVal

    End Sub
#End Region

    ''' <summary>
    ''' Moves the default to this row, ticks its Upload box and makes g_SelectedPID the row id.
    ''' </summary>
    Private Sub SetDefSel(ByRef row As DataGridViewRow)
        ' The old default row is looked up before defSelId changes. Looking it up afterwards would
        ' find the new row, and the old row would stay pink.
        Dim index As Integer = FindGasTableItem(defSelId)
        Dim work As stTag = CType(row.Tag, stTag)
        defSelId = work.id
        If index >= 0 Then
            gridRowFormatting(gridGasTable.Rows(index))
        End If
        ' The old row is repainted first, after defSelId has moved, so it gets normal colours and
        ' the new row turns pink.
        gridRowFormatting(row)
        row.Cells(ColNumber.Upload).Value = True
        g_SelectedPID = CInt(defSelId)
    End Sub

    ''' <summary>
    ''' Gives port findx this row. The old row is looked up by the old rno before it is replaced,
    ''' then both rows are repainted so "@" moves. Upload is ticked because a port's gas must be
    ''' sent.
    ''' </summary>
    Private Sub SetSelectF(ByRef row As DataGridViewRow, ByVal findx As Integer)
        Dim index As Integer = FindGasTableItem(SelectF(findx).rno)
        Dim work As stTag = CType(row.Tag, stTag)
        SelectF(findx).rno = work.id
        g_PortSelectedPID(findx) = CInt(SelectF(findx).rno)
        If index >= 0 Then
            gridRowFormatting(gridGasTable.Rows(index))
        End If
        gridRowFormatting(row)
        row.Cells(ColNumber.Upload).Value = True
    End Sub

    ''' <summary>
    ''' Reads a four-field free list: name, formula, an unused third field and factor. Every other
    ''' cell keeps AddGridRow's defaults. Isobutylene is always present afterwards and made the
    ''' default, being added with formula C4H8 when the file lacks it.
    ''' </summary>
    Private Sub OpenFreeCsvFile(ByRef StreamReader As StreamReader, ByRef line As Integer)
        Dim row As DataGridViewRow
        Dim strData() As String
        Dim work As New stTag
        Dim cLine As String
        Dim isDefIsobutylene As Boolean
        Dim i As Integer

        Try
            errCnt = 0
            seqId = 1
            isDefIsobutylene = False
            defSelId = -1
            SelectF(0).rno = -1
            SelectF(1).rno = -1
            SelectF(2).rno = -1

            For i = 0 To 2
                g_PortSelectedPID(i) = 0
            Next

            gridGasTable.Rows.Clear()
            While Not StreamReader.EndOfStream
                cLine = StreamReader.ReadLine()
                line += 1
                If Not CStr(cLine(0)) = ";" Then
                    strData = mdlMain.SplitCsv(cLine)
                    ' Only lines with exactly four fields and a name are used.
                    If strData.Length = 4 And strData(0) <> "" Then
                        row = AddGridRow()
                        row.Cells(ColNumber.GasName).Value = strData(0)
                        row.Cells(ColNumber.Formula).Value = strData(1)
                        ' Field 2 is skipped, and field 3 becomes the factor.
                        row.Cells(ColNumber.Factor).Value = strData(3)
                        work = CType(row.Tag, stTag)
                        work.valid = CheckValues(row)
                        row.Tag = work
                        If strData(0) = ISOBUTYLENE Then
                            isDefIsobutylene = True
                            SetDefSel(row)
                        End If

                    End If

                End If
            End While
            ' Guarantees the default gas exists even in a list that never named it.
            If Not isDefIsobutylene Then
                row = AddGridRow()
                row.Cells(ColNumber.GasName).Value = ISOBUTYLENE
                row.Cells(ColNumber.Formula).Value = "C4H8"
                SetDefSel(row)
            End If
            StreamReader.Close()
            DispItemCnt()
            DispErrCnt() '999追加時のエラー処理
            gridGasTable.Sort(gridGasTable.Columns(ColNumber.GasName), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Event Handlers"

#Region "cntnRight"
    ''' <summary>
    ''' Keeps the right panel's width fixed. A drag of d pixels is applied to the left splitter
    ''' instead. For example, dragging right by 20 moves the left splitter by +20 and snaps the
    ''' right one back to PANEL_WIDTH.
    ''' </summary>
    Private Sub cntnRight_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles cntnRight.SplitterMoved
        If PANEL_WIDTH > 0 Then
            Dim d As Integer = cntnRight.SplitterDistance - PANEL_WIDTH
            cntnLeft.SplitterDistance = cntnLeft.SplitterDistance + d
            cntnRight.SplitterDistance = PANEL_WIDTH
        End If
    End Sub
#End Region

#Region "gridGasTable"

    ''' <summary>
    ''' Replaces the image column's default picture with a blank image. The grid's enabled buttons
    ''' are refreshed after every insertion.
    ''' </summary>
    Private Sub gridGasTable_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles gridGasTable.RowsAdded
        gridGasTable(ColNumber.Icon, e.RowIndex).Value = My.Resources.Empty '行の追加
        EnableControls()
    End Sub

    Private Sub gridGasTable_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles gridGasTable.RowsRemoved
        EnableControls()
    End Sub

    ''' <summary>
    ''' Colours ppb columns light cyan and ppm columns light yellow. It returns False for any other
    ''' column so the caller paints that cell white.
    ''' </summary>
    Private Function gridCellFormatting(ByRef cell As DataGridViewCell) As Boolean
        Dim rgb As Color
        Select Case cell.ColumnIndex
            Case ColNumber.ppb1stAlarm, ColNumber.ppb2ndAlarm, ColNumber.ppbStel, ColNumber.ppbTwa, ColNumber.ppbAlarmType
                rgb = Color.FromArgb(208, 255, 255)
                cell.Style.BackColor = rgb
                Return True

            Case ColNumber.ppm1stAlarm, ColNumber.ppm2ndAlarm, ColNumber.ppmStel, ColNumber.ppmTwa, ColNumber.ppmAlarmType
                rgb = Color.FromArgb(255, 255, 208)
                cell.Style.BackColor = rgb
                Return True

            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Runs on every row paint. The default gas row is painted pink across all cells; other rows
    ''' get the column colours. "@" marks the row chosen for any port whose lamp index equals
    ''' dev.eV_idx.
    ''' </summary>
    Private Sub gridRowFormatting(ByRef row As DataGridViewRow)
        Dim work As stTag = CType(row.Tag, stTag)
        If work.id = defSelId Then
            For Each cell As Object In row.Cells
                cell.Style.BackColor = Color.FromArgb(255, 208, 255)
            Next
        Else
            For Each cell As Object In row.Cells
                If gridCellFormatting(cell) = False Then
                    cell.Style.BackColor = Color.White
                End If
            Next
        End If

        ' Rows without a name, such as the placeholder, keep whatever SelectF text they have.
        If row.Cells(ColNumber.GasName).Value <> "" Then
            If dev.cmdG1(0).R.eV = dev.eV_idx AndAlso work.id = g_PortSelectedPID(0) Then
                row.Cells(ColNumber.SelectF).Value = "@"
            ElseIf dev.cmdG1(1).R.eV = dev.eV_idx AndAlso work.id = g_PortSelectedPID(1) Then
                row.Cells(ColNumber.SelectF).Value = "@"
            ElseIf dev.cmdG1(2).R.eV = dev.eV_idx AndAlso work.id = g_PortSelectedPID(2) Then
                row.Cells(ColNumber.SelectF).Value = "@"
            Else
                row.Cells(ColNumber.SelectF).Value = ""
            End If
        End If

    End Sub

#End Region

#Region "gridUsual"

    ''' <summary>
    ''' Rebuilds the favourites by selecting one row at a time and running btnAdd_Click, so the
    ''' duplicate and upload rules apply. UsualDown holds row ids in favourites order. 0
    ''' and ids of no row are skipped. The gas table selection is cleared as a side
    ''' effect.
    ''' </summary>
    Private Sub setUsual()
        Dim i As Integer
        gridUsual.Rows.Clear()
        gridGasTable.ClearSelection()
        For i = 0 To maxUsualCnt - 1
            ' Each id is looked up by a linear scan, and ids that match no row are skipped.
            If (UsualDown(i) > 0) AndAlso FindGasTableItem(UsualDown(i)) >= 0 Then
                gridGasTable.Rows(FindGasTableItem(UsualDown(i))).Selected = True
                btnAdd_Click(Nothing, Nothing)
                gridGasTable.Rows(FindGasTableItem(UsualDown(i))).Selected = False
            End If
        Next
    End Sub

#End Region

#Region "...GridSelectionChanged"
    ''' <summary>
    ''' Selection changes in either grid refresh the enabled buttons.
    ''' </summary>
    Private Sub gridGasTable_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGasTable.SelectionChanged
        EnableControls()
    End Sub

    Private Sub gridUsual_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridUsual.SelectionChanged
        EnableControls()
    End Sub

#End Region

#Region "...Reorganize"
    '
    '▶ボタン
    '
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Blank-named rows are ignored. A row already in favourites shows STRING_PID_016 and is
        ' not added twice. The 30 limit is enforced only by EnableControls disabling this button.
        For Each row As DataGridViewRow In Me.gridGasTable.SelectedRows
            If Trim(row.Cells(ColNumber.GasName).Value) = "" Then
            Else

                Dim work As stTag = CType(row.Tag, stTag)
                Dim findx As Integer = FindUsualItem(work.id)
                If findx < 0 Then
                    ' The new favourites row is appended at the end, so favourites order is the
                    ' order rows were added.
                    Dim nr As Integer = gridUsual.Rows.Add()
                    Dim urow As DataGridViewRow = gridUsual.Rows(nr)
                    ' Cells are copied by position, which lines up with gridUsual's columns
                    ' because that grid was built from the gas table minus Upload.
                    For i As Integer = 0 To urow.Cells.Count - 1
                        urow.Cells(i).Value = row.Cells(i).Value
                    Next
                    urow.Tag = work.id
                    ' The Tag holds only the row id. FindUsualItem, Disp2Buf and the Upload rules
                    ' match on it. Ticking Upload keeps a favourite from being left unsent.
                    row.Cells(ColNumber.Upload).Value = True
                Else
                    MessageBox.Show(row.Cells(ColNumber.GasName).Value & " " & g_ClsAppMessage.GetMessage("STRING_PID_016"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Next
        EnableControls()
    End Sub

    '
    '◀ボタン
    '
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Only the favourites rows go. The gas table's Upload boxes stay ticked.
            For Each c As DataGridViewRow In gridUsual.SelectedRows
                gridUsual.Rows.Remove(c)
            Next
            EnableControls()
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '
    '▲ボタン
    '
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' Moves each selected run up by one. The row above the run is taken out and put back
            ' below it. For example, with [A,B,C] and B and C selected, A is removed and
            ' reinserted after C, giving [B,C,A].
            For i As Integer = 1 To gridUsual.Rows.Count - 1
                If gridUsual.Rows(i).Selected Then
                    Dim row As DataGridViewRow = gridUsual.Rows(i - 1)
                    gridUsual.Rows.Remove(row)
                    Dim j As Integer
                    ' j stops at the first unselected row after i, or at the end of the list,
                    ' which is where the taken row is reinserted.
                    For j = i To gridUsual.Rows.Count - 1
                        If gridUsual.Rows(j).Selected = False Then Exit For
                    Next
                    gridUsual.Rows.Insert(j, row)
                End If
            Next
            EnableControls()
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '
    '▼ボタン
    '
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            ' Mirror of btnUp_Click, scanning from the bottom. For example, with [A,B,C] and A and
            ' B selected, C is removed and reinserted at 0, giving [C,A,B].
            For i As Integer = gridUsual.Rows.Count - 2 To 0 Step -1
                If gridUsual.Rows(i).Selected Then
                    Dim row As DataGridViewRow = gridUsual.Rows(i + 1)
                    gridUsual.Rows.Remove(row)
                    Dim j As Integer
                    For j = i - 1 To 0 Step -1
                        If gridUsual.Rows(j).Selected = False Then Exit For
                    Next
                    gridUsual.Rows.Insert(j + 1, row)
                End If
            Next
            EnableControls()
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " FindItem "

    ''' <summary>
    ''' Returns the grid index of the row whose tag has this id, or -1. Indexes change after sorts,
    ''' so callers look them up again instead of keeping them.
    ''' </summary>
    Public Function FindGasTableItem(ByVal id As Long) As Integer

        For Each row As DataGridViewRow In gridGasTable.Rows
            Dim work As stTag = CType(row.Tag, stTag)
            If work.id = id Then
                Return row.Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Matches the id held in each favourites row's Tag. It returns the 0-based favourites
    ''' position, or -1 when the id is not a favourite.
    ''' </summary>
    Private Function FindUsualItem(ByVal id As Long) As Integer

        For Each row As DataGridViewRow In gridUsual.Rows
            If row.Tag = id Then
                Return row.Index
            End If
        Next
        Return -1

    End Function

#End Region

#Region "Dialog "
    ''' <summary>
    ''' Opens frmGas on a row. Seizo cannot edit. Editing the empty placeholder creates a new row
    ''' with a new id. Editing an existing row rewrites it, checks it again, and copies it into its
    ''' favourites row.
    ''' </summary>
    Private Sub gridGasTable_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridGasTable.CellMouseDoubleClick

        If nUserLevel = UserLevel.Seizo Then
            Return
        End If
        ' mnuEdit passes its own sender and Nothing, so this branch takes the current row and
        ' never reads e. Header clicks (row -1) are ignored.
        If sender Is gridGasTable Then
            editRowIndex = e.RowIndex
            If e.RowIndex = -1 Then Exit Sub
        Else
            editRowIndex = gridGasTable.CurrentRow.Index
        End If

        'VERSION 6.3.16
        Dim i As Integer
        For i = 0 To ColNumber.Count - 1 '列0～17の列のみが編集対象
            rowGasValues(i) = gridGasTable.Rows(editRowIndex).Cells(i).Value
        Next

        ' ShowDialog blocks until frmGas closes. rowGasValues then holds the values to apply.
        Dim dlg As New frmGas

        Dim ret As DialogResult = dlg.ShowDialog()
        dlg.Dispose()

        If ret = Windows.Forms.DialogResult.OK Then
            ' The marker is added once, only when g_edit_sts is True and the title lacks it.
            If g_edit_sts AndAlso InStr(Me.Text, g_ClsAppMessage.GetMessage("STRING_PID_024")) = 0 Then
                ' For example, "T -  path " gives "path " after the +4 (the three characters of "
                ' - " plus the following space). The new title is "T - marker path ".
                Me.Text = TitleStr & " - " & IIf(g_edit_sts = True, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & Mid(Me.Text, InStr(Me.Text, " - ") + 4)
            End If
            Dim rowName As String = CStr(gridGasTable.Rows(editRowIndex).Cells(ColNumber.GasName).Value)
            Dim new_row As DataGridViewRow
            ' An empty name means the placeholder row was edited. AddGridRow makes a real row with
            ' its own id instead.
            If rowName = "" Then

                new_row = AddGridRow()
                new_row.SetValues(rowGasValues)
                CheckValues(new_row)

            Else

                Dim row As DataGridViewRow = gridGasTable.Rows(editRowIndex)
                row.SetValues(rowGasValues)
                CheckValues(row)
                ' The icon just set by CheckValues is copied into the value array so the
                ' favourites copy shows the same mark.
                rowGasValues(ColNumber.Icon) = row.Cells(ColNumber.Icon).Value
                Dim work As stTag = CType(row.Tag, stTag)
                Dim index As Integer = FindUsualItem(work.id)
                If index >= 0 Then
                    gridUsual.Rows(index).SetValues(rowGasValues)
                End If
            End If

            DispItemCnt()
            DispErrCnt()
        End If
    End Sub
#End Region

#Region "ContextMenuStrip1"

    ''' <summary>
    ''' Enables menu items for the single selected row. Delete needs SuperUser or above, a named
    ''' row, and a row that is neither the default nor Isobutylene. Default is off for the current
    ''' default. A port item is on only when its channel check passes, its sensor is PIF and its
    ''' lamp equals dev.eV_idx; its check mark shows whether this row is that port's gas.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Opened

        Dim i As Integer

        If nUserLevel < UserLevel.SuperUser Then
            ContextMenuStrip1.Items("mnuDelete").Enabled = False
        End If

        ' Any selection other than exactly one row disables every row action.
        If gridGasTable.SelectedRows.Count <> 1 Then
            ContextMenuStrip1.Items("mnuEdit").Enabled = False
            ContextMenuStrip1.Items("mnuDelete").Enabled = False
            ContextMenuStrip1.Items("mnuDefault").Enabled = False
            ContextMenuStrip1.Items("mnuSelectF1").Enabled = False
            ContextMenuStrip1.Items("mnuSelectF2").Enabled = False
            ContextMenuStrip1.Items("mnuSelectF3").Enabled = False
        Else
            ContextMenuStrip1.Items("mnuEdit").Enabled = True
            If Trim(gridGasTable.SelectedRows(0).Cells(ColNumber.GasName).Value) = "" Then
                ContextMenuStrip1.Items("mnuDelete").Enabled = False
                ContextMenuStrip1.Items("mnuDefault").Enabled = False
                ContextMenuStrip1.Items("mnuSelectF1").Enabled = False
                ContextMenuStrip1.Items("mnuSelectF2").Enabled = False
                ContextMenuStrip1.Items("mnuSelectF3").Enabled = False
            Else
                ContextMenuStrip1.Items("mnuDelete").Enabled = nUserLevel >= UserLevel.SuperUser
                ContextMenuStrip1.Items("mnuDefault").Enabled = True
                Dim work As stTag = CType(gridGasTable.SelectedRows(0).Tag, stTag)
                ' g_SelectedPID is compared with the row id here, which matches only while it
                ' holds an id, as it does after SetDefSel.
                If g_SelectedPID = work.id Then
                    ContextMenuStrip1.Items("mnuDelete").Enabled = False
                    ContextMenuStrip1.Items("mnuDefault").Enabled = False
                End If
                For i = 0 To 2
                    ' Ports 0 to 2 use channels 3 to 5.
                    If dev.cmdGM.R.Ch(3 + i) = 0 Then
                        ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = False
                    Else
                        If dev.cmdGJ.R.Ch(3 + i).SensorType <> cls9000.SensorType.PIF Then
                            ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = False
                        Else
                            ' The port must be set to the lamp being edited. A port on another
                            ' lamp cannot pick from this list.
                            If dev.cmdG1(i).R.eV = dev.eV_idx Then
                                ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = True
                                If i = 0 Then
                                    If g_PortSelectedPID(0) = work.id Then
                                        mnuSelectF1.Checked = True
                                    Else
                                        mnuSelectF1.Checked = False
                                    End If
                                ElseIf i = 1 Then
                                    If g_PortSelectedPID(1) = work.id Then
                                        mnuSelectF2.Checked = True
                                    Else
                                        mnuSelectF2.Checked = False
                                    End If
                                ElseIf i = 2 Then
                                    If g_PortSelectedPID(2) = work.id Then
                                        mnuSelectF3.Checked = True
                                    Else
                                        mnuSelectF3.Checked = False
                                    End If
                                End If

                            Else
                                ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = False
                            End If
                        End If
                    End If
                Next
                If gridGasTable.SelectedRows(0).Cells(ColNumber.GasName).Value = ISOBUTYLENE Then
                    ContextMenuStrip1.Items("mnuDelete").Enabled = False
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes each selected row after confirmation. The placeholder row is skipped for SuperUser
    ''' and above. errCnt is lowered for rows showing the warning icon, and the favourites copy of
    ''' each deleted row is removed as well.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        ' With SuperUser and above AllowUserToAddRows is on, so the last row is the grid's new-row
        ' placeholder and is never deleted.
        If nUserLevel >= UserLevel.SuperUser And gridGasTable.CurrentRow.Index = gridGasTable.RowCount - 1 Then
            Exit Sub
        End If

        ' Nothing is removed unless the user picks OK.
        If MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_004"), "PID", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            For Each row As DataGridViewRow In gridGasTable.SelectedRows
                If nUserLevel >= UserLevel.SuperUser And row.Index = gridGasTable.RowCount - 1 Then
                Else
                    Dim work As stTag = CType(row.Tag, stTag)
                    ' This is an identity test. CheckValues always assigns the one shared
                    ' WarningIcon bitmap, so a warned row is recognised this way.
                    If row.Cells(ColNumber.Icon).Value Is WarningIcon Then
                        errCnt -= 1
                    End If
                    gridGasTable.Rows.RemoveAt(gridGasTable.CurrentRow.Index)
                    ' The tag was read before the removal, so the favourites copy can still be
                    ' found by id.
                    Dim index As Integer = FindUsualItem(work.id)
                    If index >= 0 Then
                        gridUsual.Rows.RemoveAt(index)
                    End If
                    DispItemCnt()
                    DispErrCnt()
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Enabled only for a single named row that is not already the default.
    ''' </summary>
    Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault.Click
        SetDefSel(gridGasTable.SelectedRows(0))
    End Sub

    ''' <summary>
    ''' Colours and the "@" mark are recomputed on every paint. Default or port changes therefore
    ''' show as soon as the rows are redrawn.
    ''' </summary>
    Private Sub gridGasTable_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles gridGasTable.RowPrePaint
        gridRowFormatting(gridGasTable.Rows(e.RowIndex))
    End Sub

    ''' <summary>
    ''' The sender is the menu item, so the double-click handler edits the current row and ignores
    ''' e.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        gridGasTable_CellMouseDoubleClick(sender, Nothing)
    End Sub
    ''' <summary>
    ''' Streams sourceFile through a Rijndael encryptor into destFile in 1 KB blocks. The key and IV
    ''' come from GenerateKeyFromPassword, sized to RijndaelManaged's default key and block sizes.
    ''' Only errors in the copy loop give False; errors opening the files propagate to the caller.
    ''' </summary>
    Public Function EncryptFile(ByVal sourceFile As String, ByVal destFile As String, ByVal password As String) As Boolean

        Dim rijndael As New System.Security.Cryptography.RijndaelManaged()
        Dim f2 As System.IO.FileStream
        Dim ret As Boolean = False
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' DecryptFile derives the key and IV the same way, which is what lets it read this output
        ' back.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key
        rijndael.IV = iv
        f2 = New System.IO.FileStream(destFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim ct As System.Security.Cryptography.ICryptoTransform = rijndael.CreateEncryptor()

        ' FileMode.Create replaces any existing destination before the first block is written.
        Dim cs As New Security.Cryptography.CryptoStream(f2, ct, System.Security.Cryptography.CryptoStreamMode.Write)

        Dim f1 As New System.IO.FileStream(sourceFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim buffer(1023) As Byte
        Dim readSizeInt As Integer
        Try
            Do While True
                readSizeInt = f1.Read(buffer, 0, buffer.Length)
                If readSizeInt = 0 Then Exit Do
                cs.Write(buffer, 0, readSizeInt)
            Loop
            ret = True
        Catch ex As Exception
            ret = False
        Finally
            f1.Close()
            ' The CryptoStream is closed before f2. Closing it writes the final padded block, and
            ' closing f2 first would lose that block.
            cs.Close()
            ct.Dispose()
            f2.Close()
        End Try

        Return ret

    End Function
    ''' <summary>
    ''' Mirror of EncryptFile. It reads sourceFile through a decryptor and writes plain text to
    ''' destFile. It returns False when the copy loop throws, for example on bad padding from the
    ''' wrong key or damaged data.
    ''' </summary>
    Public Function DecryptFile(ByVal sourceFile As String, ByVal destFile As String, ByVal password As String) As Boolean
        Dim rijndael As New System.Security.Cryptography.RijndaelManaged()
        Dim f1 As System.IO.FileStream
        Dim ret As Boolean = False
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key
        rijndael.IV = iv
        f1 = New System.IO.FileStream(sourceFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)

        Dim ct As System.Security.Cryptography.ICryptoTransform = rijndael.CreateDecryptor()

        Dim cs As New Security.Cryptography.CryptoStream(f1, ct, System.Security.Cryptography.CryptoStreamMode.Read)
        Dim f2 As New System.IO.FileStream(destFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim buffer(1023) As Byte
        Dim readSizeInt As Integer
        Try
            Do While True
                readSizeInt = cs.Read(buffer, 0, buffer.Length)
                If readSizeInt = 0 Then Exit Do
                f2.Write(buffer, 0, readSizeInt)
            Loop
            ret = True
        Catch ex As Exception
            ret = False
        Finally
            f2.Close()
            ' The guarded Close lets ct and f1 still be released when closing the CryptoStream
            ' fails.
            Try
                cs.Close()
            Catch ex As Exception
            End Try
            ct.Dispose()
            f1.Close()
        End Try

        Return ret

    End Function

#End Region

    ''' <summary>
    ''' Handles clicks on the Upload check box. Seizo cannot change it, and ticking always succeeds.
    ''' Unticking is refused, with a message, for the default gas (STRING_PID_027), Isobutylene
    ''' (STRING_PID_028), a favourite (STRING_PID_026) and a row marked "@" for a port
    ''' (STRING_PID_035).
    ''' </summary>
    Private Sub gridGasTable_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridGasTable.CellMouseClick
        Dim work As stTag
        Dim findx As Integer
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = ColNumber.Upload Then
                If nUserLevel = UserLevel.Seizo Then
                    Exit Sub
                End If
                ' The value is flipped here in code, and DispItemCnt updates the counts and
                ' chkAll.
                If gridGasTable(e.ColumnIndex, e.RowIndex).Value = False Then
                    'off -> on
                    'CheckBoxを反転
                    gridGasTable(e.ColumnIndex, e.RowIndex).Value = True
                    DispItemCnt()
                Else
                    'on -> off
                    work = CType(gridGasTable.Rows(e.RowIndex).Tag, stTag)
                    ' These checks keep rows that Disp2Buf must refer to (default, favourites,
                    ' port picks) from leaving the upload.
                    If g_SelectedPID <> work.id Then

                        If gridGasTable(ColNumber.GasName, e.RowIndex).Value <> ISOBUTYLENE Then
                            findx = FindUsualItem(work.id)
                            If findx >= 0 Then
                                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_026"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                If gridGasTable(ColNumber.SelectF, e.RowIndex).Value <> "@" Then
                                    'CheckBoxを反転
                                    gridGasTable(e.ColumnIndex, e.RowIndex).Value = False
                                    DispItemCnt()
                                Else
                                    MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_035"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                            End If
                        Else
                            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_028"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Else
                        MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_027"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ticking sets Upload on every row. Unticking clears only rows that are not favourites, not
    ''' Isobutylene, not the default and not a port pick, then explains with STRING_PID_029.
    ''' DispItemCnt then resyncs the box, which can tick it again.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged

        Dim stat As Boolean = chkAll.Checked
        Dim skip As Boolean = False

        ' DispItemCnt sets m_doNot while it changes the box, so the rows are left alone.
        If m_doNot Then Return

        For Each row As DataGridViewRow In gridGasTable.Rows
            skip = False
            Dim work As stTag = CType(row.Tag, stTag)
            Dim findx As Integer = FindUsualItem(work.id)
            ' skip becomes True only when every protection test fails, meaning the row may be
            ' unticked.
            If findx < 0 Then
                If row.Cells(ColNumber.GasName).Value <> ISOBUTYLENE Then
                    If g_SelectedPID <> work.id Then
                        If Not (work.id = SelectF(0).rno OrElse work.id = SelectF(1).rno OrElse work.id = SelectF(2).rno) Then
                            skip = True
                        End If
                    End If
                End If
            End If
            ' When stat is True every row is ticked. When it is False only the unprotected rows
            ' are cleared.
            If stat OrElse skip Then
                row.Cells(ColNumber.Upload).Value = stat
            End If
        Next
        If stat = False Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_029"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        DispItemCnt()
    End Sub

    ''' <summary>
    ''' Switches to the lamp named by sender.Text and loads that lamp's list for this level, using
    ''' the same file choices as the form load, then rebuilds favourites. cancel comes back True
    ''' when the user cancelled the save prompt, and nothing is switched then.
    ''' </summary>
    Friend Sub eVselect(ByVal sender As Object, ByRef cancel As Boolean)
        Dim f As Boolean = False
        Dim fname As String
        ' The prompt runs while g_eV still names the old lamp, so Caution saves the list being
        ' left.
        If nUserLevel <> UserLevel.Seizo Then
            f = False
            ' f is True when the title does not show this level's own encrypted list for the lamp,
            ' so the user is asked before switching. SuperUser and above load the .csv list, so they
            ' are always asked.
            If g_eV = "10.6 eV" Then
                If InStr(Me.Text, g_ApplicationStartupPath & "\PIDlist.pgl") = 0 Then
                    f = True
                End If
            ElseIf g_eV = "10.0 eV" Then
                If InStr(Me.Text, g_ApplicationStartupPath & "\PIDlist.pxl") = 0 Then
                    f = True
                End If
            Else
                If InStr(Me.Text, g_ApplicationStartupPath & "\PIDlist.pul") = 0 Then
                    f = True
                End If
            End If
            ' The prompt appears when edits were made or when the title shows another file, such
            ' as a CSV or default list.
            If g_edit_sts OrElse f Then
                cancel = False
                Caution(cancel)
                If cancel Then Exit Sub
            End If
        End If
        ' sender is late-bound here, so it needs only Text and BackColor members.
        g_frombtn.BackColor = Color.Transparent
        g_eV = sender.Text
        sender.BackColor = Color.Lime
        g_frombtn = sender

        ' dev.eV_idx is 0 for 10.6 eV, 1 for 10.0 eV and 2 for any other label. Buff2Disp,
        ' Disp2Buf and the port checks index by it.
        If g_eV = "10.0 eV" Then
            dev.eV_idx = 1
            If nUserLevel >= UserLevel.SuperUser Then
                fname = g_ApplicationStartupPath & "\PIDlistX.csv"
                If Not File.Exists(fname) Then
                    fname = Application.StartupPath & "\PIDlistDef.pxl"
                End If
            Else
                fname = g_ApplicationStartupPath & "\PIDlist.pxl"
                If nUserLevel = UserLevel.Seizo Then
                    fname = Application.StartupPath & "\PIDlistDef.pxl"
                ElseIf Not File.Exists(fname) Then
                    File.Copy(Application.StartupPath & "\PIDlistDef.pxl", fname)
                End If
            End If
        ElseIf g_eV = "10.6 eV" Then
            dev.eV_idx = 0
            If nUserLevel >= UserLevel.SuperUser Then
                fname = g_ApplicationStartupPath & "\PIDlist.csv"
                If Not File.Exists(fname) Then
                    fname = Application.StartupPath & "\PIDlistDef.pgl"
                End If
            Else
                fname = g_ApplicationStartupPath & "\PIDlist.pgl"
                If nUserLevel = UserLevel.Seizo Then
                    fname = Application.StartupPath & "\PIDlistDef.pgl"
                ElseIf Not File.Exists(fname) Then
                    File.Copy(Application.StartupPath & "\PIDlistDef.pgl", fname)
                End If
            End If
        Else
            dev.eV_idx = 2
            If nUserLevel >= UserLevel.SuperUser Then
                fname = g_ApplicationStartupPath & "\PIDlistU.csv"
                If Not File.Exists(fname) Then
                    fname = Application.StartupPath & "\PIDlistDef.pul"
                End If
            Else
                fname = g_ApplicationStartupPath & "\PIDlist.pul"
                If nUserLevel = UserLevel.Seizo Then
                    fname = Application.StartupPath & "\PIDlistDef.pul"
                ElseIf Not File.Exists(fname) Then
                    File.Copy(Application.StartupPath & "\PIDlistDef.pul", fname)
                End If
            End If
        End If
        ' g_SelectedPID is reset so a stale value from the old lamp cannot choose this list's
        ' default before the file header supplies one.
        g_SelectedPID = 0
        OpenDataFile(fname)
        setUsual()
    End Sub

    ''' <summary>
    ''' Trims and pads the version to 14 characters. Disp2Buf also pads and cuts it to exactly 14.
    ''' </summary>
    Private Sub txtDataVersion_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDataVersion.Validating
        txtDataVersion.Text = Trim(txtDataVersion.Text).PadRight(14)
        g_ListVersion = txtDataVersion.Text
    End Sub

    ''' <summary>
    ''' Loads fname. When ret is Yes, the current table is snapshotted first, and every loaded row
    ''' with a matching gas name gets back the old values of all columns from ppb1stAlarm to the
    ''' last. For example, a Benzene alarm of 1000 survives a file that says 500. The list is then
    ''' marked as edited.
    ''' </summary>
    Friend Sub ImportPID(ByVal fname As String, ByVal ret As System.Windows.Forms.DialogResult)

        Try

            Dim predgv As DataGridView
            ' g_SelectedPID is cleared so the new file's header decides the default.
            g_SelectedPID = 0

            gridUsual.Rows.Clear()

            predgv = New DataGridView()
            ' The snapshot is a plain unbound DataGridView holding values only. Tags and ids are
            ' not copied.
            If ret = Windows.Forms.DialogResult.Yes Then
                '捨てるか捨てないか判定するのに必要
                predgv.RowCount = gridGasTable.RowCount
                predgv.ColumnCount = gridGasTable.ColumnCount

                For r As Integer = 0 To gridGasTable.RowCount - 1
                    For c As Integer = 0 To gridGasTable.ColumnCount - 1
                        predgv.Item(c, r).Value = gridGasTable.Item(c, r).Value
                    Next
                Next
            End If

            ' OpenDataFile replaces the table and resets the edit flag and title. Both are set
            ' again below.
            OpenDataFile(fname)

            If ret = Windows.Forms.DialogResult.Yes Then
                'predgvに入っている行のチェック結果をgridGasTableの方に反映
                For pdr As Integer = 0 To predgv.RowCount - 1
                    For gr As Integer = 0 To gridGasTable.RowCount - 1
                        If gridGasTable.Item(ColNumber.GasName, gr).Value = predgv.Item(ColNumber.GasName, pdr).Value Then '比較してデータを反映（残せ押してる場合）
                            ' The copy depends on ppb1stAlarm's position in ColNumber. Every
                            ' column after it, whatever it holds, is carried over.
                            For c As Integer = ColNumber.ppb1stAlarm To predgv.ColumnCount - 1
                                gridGasTable.Item(c, gr).Value = predgv.Item(c, pdr).Value
                            Next
                            Exit For
                        End If
                    Next
                Next
                g_edit_sts = True
                Me.Text = TitleStr & " - " & IIf(g_edit_sts = True, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & fname & " "
            Else
                g_edit_sts = False
                Me.Text = TitleStr & " - " & IIf(g_edit_sts = True, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & fname & " "
            End If

            setUsual()
            EnableControls()

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "変換関数"

    '' eV選択して表示
    Private Function PIDvalue(ByVal CmdData As String) As String
        ' Turns an instrument ppm field (prefix "H" or "L" plus eight hex digits) into display
        ' text. "H" uses rate and "L" uses energyIdx as the decimal count, matching valuePID's
        ' encoding. Eight asterisks mean disabled.
        Dim energyIdx As Integer
        Dim rate As Integer
        Dim StrValue As String = Nothing
        Try
            If g_eV = "10.6 eV" Then
                energyIdx = 1
                rate = 0
            ElseIf g_eV = "10.0 eV" Then
                energyIdx = 2
                rate = 1
            ElseIf g_eV = "11.7 eV" Then
                energyIdx = 1
                rate = 0
            End If
            ' For example, "L0000007B" passes "123" with 1 at 10.6 eV, which is the encoding
            ' valuePID gives 12.3.
            If Mid(CmdData, 2) <> "********" Then
                Dim value As String = CStr(CUInt("&H" & Mid(CmdData, 2)))
                ' The hex digits are read as an unsigned 32-bit number, so more than eight digits
                ' or non-hex text would throw and show Message000.
                If Mid(CmdData, 1, 1) = "H" Then
                    StrValue = mdlMain.GasValue(Str2Single(value, rate), rate)
                Else
                    StrValue = mdlMain.GasValue(Str2Single(value, energyIdx), energyIdx)
                End If
            Else
                StrValue = DisableVal
            End If
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return StrValue

    End Function

    '  eV選択しないで単位指定(ppb)
    Private Function ppbPIDvalue(ByVal CmdData As String) As String
        ' ppb fields are only decoded at 10.6 eV. The "H" or "L" prefix is ignored because
        ' valuePIDppb stores the plain value either way. For example, "H00001388" gives "5000".
        Dim StrValue As String = Nothing
        Try
            If Mid(CmdData, 2) <> "********" AndAlso g_eV = "10.6 eV" Then
                StrValue = CStr(CUInt("&H" & Mid(CmdData, 2)))
            Else
                StrValue = DisableVal
            End If
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return StrValue
    End Function

    '  eV選択し データ（ppm)の単位追加
    Private Function valuePID(ByVal DispData As String) As String
        ' Encodes a ppm text for the instrument. Values above the lamp's border are sent as "H"
        ' with rate decimals, and the rest as "L" with energyIdx decimals. For example, at 10.6 eV
        ' 12.3 gives "L0000007B" and 500 gives "H000001F4"; at 10.0 eV 5.68 gives "L00000238" and
        ' 50 gives "H000001F4".
        Dim RetStr As String
        Dim energyIdx As Integer
        Dim rate As Integer
        Dim rate2 As Long
        Dim uvalue As UInt32

        If g_eV = "10.6 eV" Then
            energyIdx = 1
            rate = 0
            rate2 = ppmRangeBorder
        ElseIf g_eV = "10.0 eV" Then
            energyIdx = 2
            rate = 1
            rate2 = ppmRangeBorder10
        ElseIf g_eV = "11.7 eV" Then
            energyIdx = 1
            rate = 0
            rate2 = ppmRangeBorder11
        End If

        If DispData <> DisableVal Then

            ' Dividing by 0.1 to the power of n scales by 10 to the power of n. CUInt then rounds
            ' to the nearest whole number.
            If CSng(DispData) > rate2 Then
                uvalue = CUInt(CSng(DispData) / (0.1 ^ (rate)))
                RetStr = "H" & uvalue.ToString("X8")
            Else
                uvalue = CUInt(CSng(DispData) / (0.1 ^ (energyIdx)))
                RetStr = "L" & uvalue.ToString("X8")
            End If

        Else
            RetStr = "H********"
        End If
        Return RetStr
    End Function

    ' ppb に単位を追加してデータを取り込む
    Private Function valuePIDppb(ByVal DispData As String) As String
        ' Encodes a ppb text as a plain whole number in hex. The prefix is "H" above 4000 and "L"
        ' at or below it, for example "H00001388" for 5000 and "L0000012C" for 300. Lamps other
        ' than 10.6 eV always get the disabled form.
        Dim StrValue As String

        If DispData <> DisableVal AndAlso g_eV = "10.6 eV" Then
            ' Dividing by 10 and multiplying by 10 gives back the same value, so only CUInt's
            ' rounding changes it.
            If CSng(DispData) > ppbRangeBorder106 Then
                StrValue = "H" & CUInt(CSng(DispData) / 10 * 10).ToString("X8")
            Else
                StrValue = "L" & CUInt(CSng(DispData)).ToString("X8")
            End If

        Else
            StrValue = "H********"
        End If

        Return StrValue
    End Function

#End Region

#Region "Clearボタンのときの処理 "

    ' Buffer -> Display
    Friend Sub Buff2Disp()
        ' Rebuilds the table from the instrument's LN and LI buffers for dev.eV_idx. It then
        ' restores favourites and, for non-Seizo levels, the port picks. Counts and the name sort
        ' run in Finally even after an error.
        Dim strData(14) As String
        Try

            Dim value As String
            Dim works() As String
            Dim work As New stTag
            Dim i As Integer
            Dim grpCnt As Integer
            Dim liw As String


            ' After the reset, row ids equal the 1-based LI position. That lets the instrument's
            ' 0-based numbers + 1 be used directly as row ids below.
            seqId = 1
            errCnt = 0
            defSelId = -1
            SelectF(0).rno = -1
            SelectF(1).rno = -1
            SelectF(2).rno = -1
            ' The instrument's default gas, 0-based in LI order (row ids follow that order below).
            g_SelectedPID = dev.cmdLN(dev.eV_idx).R.DefaultGasNo + 1

            'Clear
            gridGasTable.Rows.Clear()
            For i = 0 To maxUsualCnt - 1 '30
                UsualDown(i) = 0
            Next
            chkAll.Checked = True

            ' grpCnt counts LI entries in order and is compared with g_SelectedPID to find the
            ' default.
            grpCnt = 0

            ' FreeListCount
            If dev.cmdLN(dev.eV_idx).R.ListCnt <= PidMaxGasCnt Then '999

                ' An instrument count above PidMaxGasCnt skips this loop, leaving no gases loaded.
                For i = 0 To dev.cmdLN(dev.eV_idx).R.ListCnt - 1
                    ' データを取り込む処理
                    value = dev.cmdLI(dev.eV_idx).R.Ary(i)

                    ' put and trim
                    liw = Mid(value, 70)
                    ' Fixed columns as Disp2Buf writes them: factor in characters 1–4, formula
                    ' 6–15, short name 17–19 and gas name 21–68, with commas between. From
                    ' character 70 onward comes a CSV of 11 fields that lands in strData(4) to
                    ' strData(14).
                    strData(0) = Mid(value, 1, 4)
                    strData(1) = Trim(Mid(value, 6, 10))
                    strData(2) = Trim(Mid(value, 17, 3))
                    strData(3) = Trim(Mid(value, 21, 48))
                    works = mdlMain.SplitCsv(liw)
                    ' Order of the copied fields: molecular weight, four ppb alarms, ppb type,
                    ' four ppm alarms, ppm type.
                    System.Array.Copy(works, 0, strData, 4, works.Length)

                    ' ADD 2007.9.25
                    Dim row As DataGridViewRow

                    'ADD 2007.9.27 PIDリスト管理
                    grpCnt += 1

                    row = AddGridRow()

                    ' The factor arrives as hex of factor × 100: "007D" → 125 → "1.25".
                    row.Cells(ColNumber.Factor).Value = Format(CUInt("&H" & strData(0)) / 100, "0.00")
                    row.Cells(ColNumber.Formula).Value = strData(1)
                    row.Cells(ColNumber.ShortName).Value = strData(2)
                    row.Cells(ColNumber.GasName).Value = strData(3)
                    ' Disp2Buf sends weight × 1000 as a big-endian float in hex, so × 0.001
                    ' restores it.
                    row.Cells(ColNumber.MolecularWeight).Value = mdlMain.ValidFloat(Hex2Single(strData(4)) * 0.001)
                    'ppb=PPB Alarm1
                    row.Cells(ColNumber.ppb1stAlarm).Value = ppbPIDvalue(strData(5))
                    'ppb=PPB Alarm2
                    row.Cells(ColNumber.ppb2ndAlarm).Value = ppbPIDvalue(strData(6))
                    'ppb=PPB Stel
                    row.Cells(ColNumber.ppbStel).Value = ppbPIDvalue(strData(7))
                    'ppb=PPB Twa
                    row.Cells(ColNumber.ppbTwa).Value = ppbPIDvalue(strData(8))

                    ' Codes 0, 1 and 2 map to H-HH, L-LL and L-H. Any other ppb code is shown as
                    ' received, while an unknown ppm code leaves its cell blank.
                    row.Cells(ColNumber.ppbAlarmType).Value = strData(9)
                    If strData(9) = "0" Then
                        row.Cells(ColNumber.ppbAlarmType).Value = "H-HH"
                    ElseIf strData(9) = "1" Then
                        row.Cells(ColNumber.ppbAlarmType).Value = "L-LL"
                    ElseIf strData(9) = "2" Then
                        row.Cells(ColNumber.ppbAlarmType).Value = "L-H"
                    End If

                    row.Cells(ColNumber.ppm1stAlarm).Value = PIDvalue(strData(10))
                    row.Cells(ColNumber.ppm2ndAlarm).Value = PIDvalue(strData(11))
                    row.Cells(ColNumber.ppmStel).Value = PIDvalue(strData(12))
                    row.Cells(ColNumber.ppmTwa).Value = PIDvalue(strData(13))


                    If strData(14) = "0" Then
                        row.Cells(ColNumber.ppmAlarmType).Value = "H-HH"
                    ElseIf strData(14) = "1" Then
                        row.Cells(ColNumber.ppmAlarmType).Value = "L-LL"
                    ElseIf strData(14) = "2" Then
                        row.Cells(ColNumber.ppmAlarmType).Value = "L-H"
                    End If

                    ' CheckValues may flag instrument values that break the editing rules,
                    ' counting them into errCnt.
                    work = CType(row.Tag, stTag)
                    work.valid = CheckValues(row)
                    row.Tag = work
                    ' A stored default selects its LI position. With no positive default, the
                    ' Isobutylene row is used.
                    If g_SelectedPID > 0 Then
                        If grpCnt = g_SelectedPID Then
                            SetDefSel(row)
                        End If
                    Else
                        If strData(3) = ISOBUTYLENE Then
                            SetDefSel(row)
                        End If
                    End If
                Next
            End If
            ' UsualListCount
            If dev.cmdLN(dev.eV_idx).R.UserListCnt <= maxUsualCnt Then '30

                ' Each favourite is a 4-digit hex 0-based LI index. For example, "00050002" with a
                ' count of 2 gives UsualDown values 6 and 3, which are row ids.
                For i = 0 To dev.cmdLN(dev.eV_idx).R.UserListCnt - 1
                    UsualDown(i) = CInt(CUInt("&H" & Mid(dev.cmdLN(dev.eV_idx).R.UserListData, i * 4 + 1, 4)) + 1)
                Next
            End If

            ' MainとExpansionの選択したガスをセットする
            If nUserLevel <> UserLevel.Seizo Then
                ' Ports whose channel check passes, whose sensor is PIF and whose lamp is this one
                ' take the instrument's gas number + 1 as a row id. ListInNo 0 tells Disp2Buf to
                ' fall back to the default if that gas is not uploaded.
                For i = 0 To 2
                    If dev.cmdGM.R.Ch(3 + i) <> 0 Then
                        If dev.cmdGJ.R.Ch(3 + i).SensorType = cls9000.SensorType.PIF Then
                            If dev.cmdG1(i).R.eV = dev.eV_idx Then
                                ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = True
                                SelectF(i).rno = dev.cmdG1(i).R.GasNo + 1
                                SelectF(i).ListInNo = 0
                            Else
                                ContextMenuStrip1.Items("mnuSelectF" & (i + 1)).Enabled = False
                            End If
                        End If
                    End If
                Next

                setUsual()

            End If

            ' The version comes from the instrument, so a later Disp2Buf sends it back unless the
            ' user edits it.
            txtDataVersion.Text = dev.cmdLN(dev.eV_idx).R.Version
            g_ListVersion = txtDataVersion.Text

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Counts, error text and sort run even when reading failed partway.
            DispItemCnt()
            DispErrCnt() '999追加時のエラー処理
            gridGasTable.Sort(gridGasTable.Columns(ColNumber.GasName), System.ComponentModel.ListSortDirection.Ascending)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the instrument buffers from the table. It produces LN (version, letter groups,
    ''' favourites, default and count), one LS per port, and LI (one fixed-layout string per
    ''' uploaded valid row). Rows must pass CheckValues and have Upload ticked. g_SelectedPID ends
    ''' as the 1-based default index among uploaded gases.
    ''' </summary>
    Friend Sub Disp2Buf()
        Dim grps As cls9000.ResponseStringAry
        Dim ln As cls9000.ResponseLN
        Dim ls As cls9000.ResponseLS

        Dim i As Integer = 0
        Dim j As Integer
        Dim str As String
        Dim grpNum As Integer
        ' Indexes run from 0 to maxGrpCnt, one more than the 26 slots written, and usualNo has one
        ' spare slot in the same way.
        Dim grpCnt(maxGrpCnt) As Integer
        Dim grpGasNum(maxGrpCnt) As Integer
        Dim grpCode(maxGrpCnt) As Char
        Dim scode As Integer

        ' Initialize
        grpNum = 0
        scode = 0
        Dim gasNum As Integer = 0
        Dim gasCnt As Integer = 0
        Dim ungrpCnt As Integer = 0
        Dim selGasNo As Integer = 0
        Dim defaultgrp As Integer = 0
        Dim defaultgrpIdx As Integer = 0
        Dim usualNo(maxUsualCnt) As Integer

        Try

            ' The table is sorted by name first, so each letter's gases sit together and gasCnt
            ' numbers them in the order LI is written.
            gridGasTable.Sort(gridGasTable.Columns(ColNumber.GasName), System.ComponentModel.ListSortDirection.Ascending)
            For i = 0 To maxGrpCnt - 1 ' 26
                grpCode(i) = " "c
            Next
            ' One pass per letter from A to Z. A letter with members takes the next slot, and an
            ' empty letter leaves its slot blank for the next letter to reuse. For example,
            ' Acetone, Ammonia and Benzene give slot 0 as A (count 2, first index 0) and slot 1 as
            ' B (count 1, first index 2).
            For scode = &H41 To &H5A

                grpCode(grpNum) = Chr(scode)
                grpCnt(grpNum) = 0
                grpGasNum(grpNum) = 0
                gasNum = 0
                gasCnt = 0

                For Each row As DataGridViewRow In gridGasTable.Rows
                    ' gasNum is the row id, which the default, port and favourites entries hold.
                    ' gasCnt is the 0-based index among rows that will be uploaded,
                    ' which is the index into the LI array.
                    gasNum = CType(row.Tag, stTag).id

                    If CheckValues(row, False) And row.Cells(ColNumber.Upload).Value = True Then
                        Dim ch As Char = CStr(row.Cells(ColNumber.GasName).Value)(0)
                        ' Names that do not start with a letter join the Z pass, so every uploaded
                        ' gas lands in some group.
                        If ch = grpCode(grpNum) Or ((scode = &H5A) And (Not IsAlphabet(ch))) Then
                            grpCnt(grpNum) += 1
                            For j = 0 To 2
                                ' A port's gas gets its group number (A gives 2, Z gives 27) and
                                ' its 1-based place inside the group.
                                If SelectF(j).rno = gasNum Then
                                    SelectF(j).ListNo = CByte(scode - &H41 + 2)
                                    SelectF(j).ListInNo = CUShort(grpCnt(grpNum))
                                End If
                            Next

                            ' g_SelectedPID, SelectF(j).rno and the favourites' Tags are compared
                            ' with gasNum, the row id. Until g_SelectedPID matches, the first
                            ' uploaded gas (gasCnt 0) is the default, for LN and for the LS step
                            ' of a port whose gas is not uploaded.
                            If gasNum = g_SelectedPID OrElse (gasCnt = 0 AndAlso defaultgrpIdx = 0) Then
                                defaultgrp = scode - &H41 + 2
                                defaultgrpIdx = grpCnt(grpNum)
                                selGasNo = gasCnt
                            End If
                            ' The first member's gasCnt is the group's starting index into LI.
                            If grpCnt(grpNum) = 1 Then
                                grpGasNum(grpNum) = gasCnt
                            End If
                            ' Favourites keep their gridUsual order but are sent as LI indexes. A
                            ' favourite that is not uploaded keeps 0 in its slot.
                            For k As Integer = 0 To gridUsual.RowCount - 1
                                If gasNum = CInt(gridUsual.Rows(k).Tag) Then '既存の行を調べリストNo,リストIn-No対作成
                                    usualNo(k) = gasCnt
                                    Exit For
                                End If
                            Next

                        End If
                        gasCnt += 1
                    End If
                Next

                ' Only groups with members advance grpNum. grpNum ends as the number of letters in
                ' use.
                If grpCnt(grpNum) > 0 Then

                    grpNum += 1

                Else

                    grpCode(grpNum) = " "c

                End If

            Next

            ' g_SelectedPID switches here from a row id to a 1-based LI index, and LN stores that
            ' index minus one.
            g_SelectedPID = selGasNo + 1
            ' The version must be exactly 14 characters: padded when short, cut when long.
            ln.R.Version = Mid(txtDataVersion.Text.PadRight(14), 1, 14)
            ln.R.GroupCnt = CByte(grpNum)
            str = ""

            ' Each slot is written as code, count in 4 hex digits and first index in 4 hex digits.
            ' For example, "A00020000" is followed by "B00010002" and then blank slots such as "
            ' 00000000".
            For j = 0 To maxGrpCnt - 1 ' 26
                str = str & grpCode(j)
                str = str & grpCnt(j).ToString("X4")
                str = str & grpGasNum(j).ToString("X4")
            Next j
            ln.R.GroupData = str

            ' make UsualNo
            str = ""
            ' Empty favourites slots are written as "0000".
            For j = 0 To maxUsualCnt - 1 ' 30
                If j < gridUsual.RowCount Then
                    str = str & usualNo(j).ToString("X4")
                Else
                    str = str & "0000"
                End If
            Next j
            ln.R.UserListData = str
            ln.R.UserListCnt = CByte(gridUsual.RowCount)
            ln.R.DefaultGasNo = g_SelectedPID - 1
            ' gasCnt is reset at each letter but counts every uploaded row on every pass, so after
            ' the Z pass it equals the number of uploaded gases.
            ln.R.ListCnt = gasCnt

            dev.cmdLN(dev.eV_idx) = ln

            ' LSコマンド
            For j = 0 To 2
                ' A port qualifies only when its channel check equals 1, its sensor is PIF and its
                ' lamp is this one. Other ports get ListNo 255.
                If dev.cmdGM.R.Ch(3 + j) = 1 AndAlso dev.cmdGJ.R.Ch(3 + j).SensorType = cls9000.SensorType.PIF AndAlso dev.cmdG1(j).R.eV = dev.eV_idx Then
                    ' ListInNo 0 means the port's gas was not found among the uploaded rows, so
                    ' the default's group and place are used. LS takes the place 0-based.
                    If SelectF(j).ListInNo = 0 Then
                        ls.R.ListNo = defaultgrp
                        ls.R.ListInNo = defaultgrpIdx - 1
                    Else
                        ls.R.ListNo = SelectF(j).ListNo
                        ls.R.ListInNo = SelectF(j).ListInNo - 1
                    End If
                Else
                    ls.R.ListNo = 255
                End If
                dev.cmdLS(j) = ls
            Next

            ' Same filter as the grouping passes, in the same sorted order, so each LI index
            ' matches gasCnt above. CheckValues runs for every row, because And does not
            ' short-circuit.
            For Each row As DataGridViewRow In gridGasTable.Rows
                If CheckValues(row, False) And row.Cells(ColNumber.Upload).Value = True Then

                    ' The array grows by one entry per uploaded row.
                    ReDim Preserve grps.R.Ary(ungrpCnt)

                    ' Factor × 100 is rounded to a whole number and sent as 4 hex digits. For
                    ' example, 1.25 becomes 125, written "007D".
                    Dim factorCnt As Integer = Convert.ToInt32(Decimal.Round(CDec(CDbl(row.Cells(ColNumber.Factor).Value) * 100)))
                    str = factorCnt.ToString("X4") & ","

                    ' 書き込み
                    str &= Mid(CStr(row.Cells(ColNumber.Formula).Value).PadRight(10), 1, 10) & ","
                    str &= Mid(CStr(row.Cells(ColNumber.ShortName).Value).PadRight(3), 1, 3) & ","
                    str &= Mid(CStr(row.Cells(ColNumber.GasName).Value).PadRight(48), 1, 48) & ","
                    ' The weight is scaled by 1000 and sent as the IEEE single-precision bytes in
                    ' hex.
                    Dim f As Single = mdlMain.ValidFloat(row.Cells(ColNumber.MolecularWeight).Value * 1000.0)
                    Dim dt() As Byte = BitConverter.GetBytes(f)
                    Array.Reverse(dt) 'リトルエンディアンからビッグエンディアンへ
                    str &= BitConverter.ToString(dt).Replace("-", "") & ","

                    'ここから流し込む
                    ' ppb
                    'ppb=PPB Alarm1
                    str &= valuePIDppb(row.Cells(ColNumber.ppb1stAlarm).Value) & ","
                    'ppb=PPB Alarm2
                    str &= valuePIDppb(row.Cells(ColNumber.ppb2ndAlarm).Value) & ","
                    'ppb=PPB Stel
                    str &= valuePIDppb(row.Cells(ColNumber.ppbStel).Value) & ","
                    'ppb=PPB Twa
                    str &= valuePIDppb(row.Cells(ColNumber.ppbTwa).Value) & ","

                    ' Alarm types go out as 0, 1 or 2, the codes Buff2Disp maps back to text. Any
                    ' other text adds no digit.
                    Dim w As Object = row.Cells(ColNumber.ppbAlarmType).Value

                    If w = "H-HH" Then
                        str &= "0,"
                    ElseIf w = "L-LL" Then
                        str &= "1,"
                    ElseIf w = "L-H" Then
                        str &= "2,"
                    End If

                    ' PPM
                    str &= valuePID(row.Cells(ColNumber.ppm1stAlarm).Value) & ","

                    str &= valuePID(row.Cells(ColNumber.ppm2ndAlarm).Value) & ","
                    str &= valuePID(row.Cells(ColNumber.ppmStel).Value) & ","
                    str &= valuePID(row.Cells(ColNumber.ppmTwa).Value) & ","

                    Dim w2 As Object = row.Cells(ColNumber.ppmAlarmType).Value
                    If w2 = "H-HH" Then
                        str &= "0"
                    ElseIf w2 = "L-LL" Then
                        str &= "1"
                    ElseIf w2 = "L-H" Then
                        str &= "2"
                    End If

                    grps.R.Ary(ungrpCnt) = str
                    ungrpCnt += 1

                    ' The whole array is assigned to the LI buffer after each row, so the buffer
                    ' holds every row added so far.
                    dev.cmdLI(dev.eV_idx) = grps

                End If
            Next

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ' BUT not change order
    Private Sub mnuSelectF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectF1.Click, mnuSelectF2.Click, mnuSelectF3.Click
        Dim n As Integer
        ' The port number is the last character of the menu item's name, so mnuSelectF2 gives 2.
        ' It is passed to SetSelectF as 0-based.
        n = CInt(Mid(sender.name, Len(sender.name), 1))
        sender.checked = True
        SetSelectF(gridGasTable.SelectedRows(0), n - 1)
    End Sub

#End Region

#Region " VisibleChanged (Startup) "

    ''' <summary>
    ''' The form is maximised each time it becomes visible.
    ''' </summary>
    Private Sub frmPID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

#End Region

End Class
