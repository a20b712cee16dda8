<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPassword))
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblOldPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.pnlChange = New System.Windows.Forms.Panel
        Me.lblNewPassword = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.txtConfirm = New System.Windows.Forms.TextBox
        Me.IDOK = New System.Windows.Forms.Button
        Me.IDCANCEL = New System.Windows.Forms.Button
        Me.pnlChange.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'lblOldPassword
        '
        resources.ApplyResources(Me.lblOldPassword, "lblOldPassword")
        Me.lblOldPassword.Name = "lblOldPassword"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'pnlChange
        '
        Me.pnlChange.Controls.Add(Me.lblNewPassword)
        Me.pnlChange.Controls.Add(Me.txtNewPassword)
        Me.pnlChange.Controls.Add(Me.lblConfirm)
        Me.pnlChange.Controls.Add(Me.txtConfirm)
        resources.ApplyResources(Me.pnlChange, "pnlChange")
        Me.pnlChange.Name = "pnlChange"
        '
        'lblNewPassword
        '
        resources.ApplyResources(Me.lblNewPassword, "lblNewPassword")
        Me.lblNewPassword.Name = "lblNewPassword"
        '
        'txtNewPassword
        '
        resources.ApplyResources(Me.txtNewPassword, "txtNewPassword")
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.UseSystemPasswordChar = True
        '
        'lblConfirm
        '
        resources.ApplyResources(Me.lblConfirm, "lblConfirm")
        Me.lblConfirm.Name = "lblConfirm"
        '
        'txtConfirm
        '
        resources.ApplyResources(Me.txtConfirm, "txtConfirm")
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.UseSystemPasswordChar = True
        '
        'IDOK
        '
        resources.ApplyResources(Me.IDOK, "IDOK")
        Me.IDOK.Name = "IDOK"
        Me.IDOK.UseVisualStyleBackColor = True
        '
        'IDCANCEL
        '
        Me.IDCANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.IDCANCEL, "IDCANCEL")
        Me.IDCANCEL.Name = "IDCANCEL"
        Me.IDCANCEL.UseVisualStyleBackColor = True
        '
        'frmPassword
        '
        Me.AcceptButton = Me.IDOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.IDCANCEL
        Me.ControlBox = False
        Me.Controls.Add(Me.IDCANCEL)
        Me.Controls.Add(Me.IDOK)
        Me.Controls.Add(Me.pnlChange)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblOldPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.pnlChange.ResumeLayout(False)
        Me.pnlChange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblOldPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents pnlChange As System.Windows.Forms.Panel
    Friend WithEvents lblNewPassword As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents IDOK As System.Windows.Forms.Button
    Friend WithEvents IDCANCEL As System.Windows.Forms.Button
End Class
