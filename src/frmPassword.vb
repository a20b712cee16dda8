''' <summary>
''' Login and change-password dialog. The passwords are g_Password (one per level, indexed by
''' enumPasswordTypes), which ReadIniFile/WriteIniFile load from and save to Config9000.ini.
''' Login: the typed password is matched against each level's password and PasswordType becomes
''' that level. Change mode: the password of the level in PasswordType is replaced when the
''' current one is right and the new one is typed the same twice; the caller saves it.
''' </summary>
Public Class frmPassword
    Private Const MsgWrongPassword As String = "STRING_PWD_001"
    Private Const MsgNewPasswordDiffers As String = "STRING_PWD_002"
    Private m_changeMode As Boolean

    Public Property PasswordType As enumPasswordTypes = enumPasswordTypes.enumUser

    Public Sub New()
        Me.New(False)
    End Sub

    Public Sub New(ByVal changeMode As Boolean)
        InitializeComponent()
        m_changeMode = changeMode
        lblPassword.Visible = Not changeMode
        lblOldPassword.Visible = changeMode
        ' The new-password rows are only for change mode; the buttons are anchored to the bottom.
        If changeMode = False Then
            pnlChange.Visible = False
            Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height - pnlChange.Height)
        End If
    End Sub

    ''' <summary>
    ''' Checks what was typed. Login: sets PasswordType to the first level whose password it is.
    ''' Change mode: stores the new password of PasswordType's level in g_Password.
    ''' Returns "" when accepted, or the AppMessage key of the reason it was refused.
    ''' </summary>
    Friend Function CheckPassword() As String
        If m_changeMode = False Then
            For i As Integer = enumPasswordTypes.enumUser To enumPasswordTypes.enumFactory
                If txtPassword.Text <> "" AndAlso txtPassword.Text = g_Password(i) Then
                    PasswordType = CType(i, enumPasswordTypes)
                    Return ""
                End If
            Next
            Return MsgWrongPassword
        End If
        If txtPassword.Text <> g_Password(PasswordType) Then Return MsgWrongPassword
        If txtNewPassword.Text = "" OrElse txtNewPassword.Text <> txtConfirm.Text Then Return MsgNewPasswordDiffers
        g_Password(PasswordType) = txtNewPassword.Text
        Return ""
    End Function

    Private Sub IDOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDOK.Click
        Dim msg As String = CheckPassword()
        If msg <> "" Then
            ' Refused: the dialog stays open for another try.
            MessageBox.Show(g_ClsAppMessage.GetMessage(msg), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.SelectAll()
            txtPassword.Focus()
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
