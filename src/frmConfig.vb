' Placeholder until the configuration form lands: only the members the build needs.
Public Class frmConfig
    Inherits Form
    Public dev As cls9000
    Public devMaster As cls9000
    Public readStationFlag As Boolean
    Public readUserFlag As Boolean
    Public enableAutoUpdate As Boolean
    Public isAutoUpdate As Boolean
    Friend WithEvents Timer1 As New Timer
    Friend ChControl1, ChControl2, ChControl3, ChControl4, ChControl5, ChControl6 As ChControl
    Friend dgvStation, dgvUser As New DataGridView
    Friend txtSerialNo As New TextBox
    Friend btnAdjustThreshold As New Button
    Friend btnAdvertising As New Button
    Friend btnAir As New Button
    Friend btnBump As New Button
    Friend btnCO2Zero As New Button
    Friend btnCPR0 As New Button
    Friend btnCPR1 As New Button
    Friend btnCPW0 As New Button
    Friend btnCPW1 As New Button
    Friend btnClearLog As New Button
    Friend btnClearPower As New Button
    Friend btnDH As New Button
    Friend btnDefault As New Button
    Friend btnFRAM As New Button
    Friend btnFalshCheck As New Button
    Friend btnFlash As New Button
    Friend btnG6R As New Button
    Friend btnG6W As New Button
    Friend btnH2 As New Button
    Friend btnH2Adjust As New Button
    Friend btnH6 As New Button
    Friend btnHA As New Button
    Friend btnHFR0 As New Button
    Friend btnHFR1 As New Button
    Friend btnHFW0 As New Button
    Friend btnHFW1 As New Button
    Friend btnHY As New Button
    Friend btnRME As New Button
    Friend btnRMS As New Button
    Friend btnReadStation As New Button
    Friend btnReadUser As New Button
    Friend btnResetAlarm As New Button
    Friend btnRestore As New Button
    Friend btnRestoreFactory As New Button
    Friend btnSensorActivate As New Button
    Friend btnSetDate As New Button
    Friend btnSpan As New Button
    Friend btnUpdatePump As New Button
    Friend btnCompare As New Button
    Friend chkDH As New CheckBox
    Friend chkH2 As New CheckBox
    Friend chkH6 As New CheckBox
    Friend chkHA As New CheckBox
    Friend chkKW As New CheckBox
    Public Sub Buff2Disp(ByVal clear As Boolean)
    End Sub
    Public Sub Disp2Buff()
    End Sub
    Public Sub WriteCSV(ByVal kind As String)
    End Sub
    Public Sub visibleCmd(ByVal v As Boolean)
    End Sub
    Public Sub AutoCheckOffAll(ByVal restore As Boolean)
    End Sub
    Friend Sub ReorderPos(ByVal ch As ChControl, ByVal newPos As Integer, ByVal oldPos As Integer)
    End Sub
End Class
