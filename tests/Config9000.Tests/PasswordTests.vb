Imports System.IO

' frmPassword as frmMain uses it: the login gives the level frmMain maps to nUserLevel, and a
' changed password is kept in Config9000.ini. The passwords come from a copy of the shipped ini.
Public Class PasswordTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "pwtest" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config9000.ini"), Path.Combine(dir, "Config9000.ini"))
        g_ApplicationStartupPath = dir
        Assert.Equal(0, ReadIniFile())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ' Shows the dialog modally, types into its boxes and clicks OK, as a user would.
    Private Function TypeAndOK(ByVal f As frmPassword, ByVal pw As String, Optional ByVal newPw As String = "", Optional ByVal confirm As String = "") As DialogResult
        AddHandler f.Shown, Sub()
                                f.txtPassword.Text = pw
                                f.txtNewPassword.Text = newPw
                                f.txtConfirm.Text = confirm
                                f.IDOK.PerformClick()
                                ' Not accepted: end the dialog here so the test fails instead of waiting.
                                If f.DialogResult = DialogResult.None Then f.Close()
                            End Sub
        Return f.ShowDialog()
    End Function

    <Fact>
    Public Sub LoginGivesTheLevelOfThePassword()
        Dim levels As New Dictionary(Of String, enumPasswordTypes) From {
            {"user9000", enumPasswordTypes.enumUser}, {"mainte9000", enumPasswordTypes.enumMaintenance},
            {"gas9000", enumPasswordTypes.enumGasSelect}, {"tech9000", enumPasswordTypes.enumTecnical},
            {"factory9000", enumPasswordTypes.enumFactory}}
        For Each kv In levels
            Using f As New frmPassword
                f.PasswordType = enumPasswordTypes.enumUser
                Assert.Equal(DialogResult.OK, TypeAndOK(f, kv.Key))
                Assert.Equal(kv.Value, f.PasswordType)
            End Using
        Next
    End Sub

    ' A refused login shows a message box from IDOK; the check itself is called here.
    <Fact>
    Public Sub WrongOrEmptyPasswordIsRefused()
        Using f As New frmPassword
            f.PasswordType = enumPasswordTypes.enumUser
            f.txtPassword.Text = "factory900"
            Assert.Equal(1, f.CheckPassword())
            f.txtPassword.Text = ""
            Assert.Equal(1, f.CheckPassword())
            Assert.Equal(enumPasswordTypes.enumUser, f.PasswordType)
            Assert.Equal(DialogResult.None, f.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub ChangedPasswordSurvivesWriteAndRead()
        Using f As New frmPassword(True)
            f.PasswordType = enumPasswordTypes.enumMaintenance
            Assert.Equal(DialogResult.OK, TypeAndOK(f, "mainte9000", "newMainte1", "newMainte1"))
        End Using
        WriteIniFile()
        g_Password = New String(4) {}
        Assert.Equal(0, ReadIniFile())
        Assert.Equal("newMainte1", g_Password(enumPasswordTypes.enumMaintenance))
        Assert.Equal("user9000", g_Password(enumPasswordTypes.enumUser))
        Using f As New frmPassword
            Assert.Equal(DialogResult.OK, TypeAndOK(f, "newMainte1"))
            Assert.Equal(enumPasswordTypes.enumMaintenance, f.PasswordType)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeNeedsTheCurrentPasswordAndTheSameNewOneTwice()
        Using f As New frmPassword(True)
            f.PasswordType = enumPasswordTypes.enumUser
            f.txtPassword.Text = "mainte9000"
            f.txtNewPassword.Text = "abc"
            f.txtConfirm.Text = "abc"
            Assert.Equal(1, f.CheckPassword())
            f.txtPassword.Text = "user9000"
            f.txtConfirm.Text = "abd"
            Assert.Equal(2, f.CheckPassword())
            Assert.Equal("user9000", g_Password(enumPasswordTypes.enumUser))
        End Using
    End Sub
End Class
