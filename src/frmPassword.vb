''' <summary>
''' Login and change-password dialog. The passwords are g_Password (one per level, indexed by
''' enumPasswordTypes), which ReadIniFile/WriteIniFile load from and save to Config9000.ini.
''' Login: the typed password is matched against each level's password and PasswordType becomes
''' that level. Change mode: the password of the level in PasswordType is replaced when the
''' current one is right and the new one is typed the same twice; the caller saves it.
''' </summary>
Public Class frmPassword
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
    ''' Returns 0 when accepted, 1 when the (current) password is wrong, 2 when the new password
    ''' is empty or not typed the same twice.
    ''' </summary>
    Friend Function CheckPassword() As Integer
        If m_changeMode = False Then
            For i As Integer = enumPasswordTypes.enumUser To enumPasswordTypes.enumFactory
                If txtPassword.Text <> "" AndAlso txtPassword.Text = g_Password(i) Then
                    PasswordType = CType(i, enumPasswordTypes)
                    Return 0
                End If
            Next
            Return 1
        End If
        If txtPassword.Text <> g_Password(PasswordType) Then Return 1
        If txtNewPassword.Text = "" OrElse txtNewPassword.Text <> txtConfirm.Text Then Return 2
        g_Password(PasswordType) = txtNewPassword.Text
        Return 0
    End Function

    Private Sub IDOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDOK.Click
        Dim result As Integer = CheckPassword()
        If result <> 0 Then
            ' Refused: the dialog stays open for another try.
            If result = 1 Then MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PWD_001"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If result = 2 Then MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PWD_002"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.SelectAll()
            txtPassword.Focus()
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
