Imports System.IO

' frmPassword as frmMain uses it: the login gives the level frmMain maps to nUserLevel, and a
' changed password is kept in Config9000.ini. The passwords come from a copy of the shipped ini.
' The program's start and end: frmMain's Load with the login, and Exit.
Public Class PasswordTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "pwtest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly cwd As String = Directory.GetCurrentDirectory()

    ' End (ProjectData.EndApp) would end the test run: here it is only counted.
    Private Shared s_Ends As Integer
    Private Shared ReadOnly s_EndPatch As HarmonyLib.Harmony = PatchEnd()
    Private Shared Function PatchEnd() As HarmonyLib.Harmony
        Dim h As New HarmonyLib.Harmony("Config9000.Tests.End")
        h.Patch(GetType(CompilerServices.ProjectData).GetMethod("EndApp"),
                prefix:=New HarmonyLib.HarmonyMethod(GetType(PasswordTests).GetMethod("Ended", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)))
        Return h
    End Function
    Private Shared Function Ended() As Boolean
        s_Ends += 1
        Return False
    End Function

    ' frmMain as the program starts it: its Load runs in this test's folder and asks for the login,
    ' which the test's Dialogs answer.
    Private Function Started() As frmMain
        SerialHost.SerialPatch.Apply()
        s_Ends = 0
        Directory.SetCurrentDirectory(dir)
        g_PIDForm = Nothing
        Dim f As New frmMain
        f.Show()
        Return f
    End Function

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config9000.ini"), Path.Combine(dir, "Config9000.ini"))
        g_ApplicationStartupPath = dir
        Assert.Equal(0, ReadIniFile())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(cwd)
        g_PIDForm = Nothing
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

    ' Log in, wait for the instrument, Exit, OK: closing validates every channel box, none shown
    ' with data yet, and the Closing handler runs to its End without an exception.
    <Fact>
    Public Sub ExitBeforeAnyReadEnds()
        Dim errors As New List(Of Exception)
        Dim record As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, record
        Try
            Using link As New Instrument(), d As New ConfigTests.Dialogs With {.Password = "user9000"}
                Dim f As frmMain = Started()
                DebugTests.WaitUntil(Function() f.StsLbl.Text = "9000Series", 20)
                f.btnEndConfig.PerformClick()
                Assert.Empty(errors)
                Assert.Contains(ConfigTests.Msg("String2"), d.Texts)
                Assert.Equal(1, s_Ends)
            End Using
        Finally
            RemoveHandler Application.ThreadException, record
        End Try
    End Sub

    ' Without Config9000.ini the program says so and ends (End is only counted, so Load goes on to
    ' the login, which is cancelled).
    <Fact>
    Public Sub MissingIniEnds()
        File.Delete(Path.Combine(dir, "Config9000.ini"))
        Using d As New ConfigTests.Dialogs
            Dim f As frmMain = Started()
            Assert.Equal(ConfigTests.Msg("String1"), d.Texts.First())
            Assert.Equal(2, s_Ends)
            CType(GetType(frmMain).GetField("m_COMCheckThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Threading.Thread).Abort()
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CancelAtTheLoginEnds()
        Using d As New ConfigTests.Dialogs
            Dim f As frmMain = Started()
            Assert.Equal(1, s_Ends)
            ' End was only counted, so Load went on and started the port watch.
            CType(GetType(frmMain).GetField("m_COMCheckThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Threading.Thread).Abort()
            f.Dispose()
        End Using
    End Sub
End Class
