' Sets the caption from the constructor argument, then on load passes m_toxic to initRedimTOX,
' enables txtR2us_gas_comb by password type and, for caption R2, removes a tab.
Option Explicit On

Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal R As String)
        InitializeComponent()
        ' The caption also acts as a mode flag that the Load handler reads.
        Me.Text = R
    End Sub


    Private Sub frmTOX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            initRedimTOX(m_toxic)
            PasswordCaseSettings()
            If Me.Text = "R2" Then
                ' Index 1 is the second page, since TabPages is zero-based.
                Me.tabR2.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub


    Private Sub PasswordCaseSettings()


        Select Case g_PasswordType
            Case enumPasswordTypes.enumTecnical
                txtR2us_gas_comb.Enabled = True
            Case enumPasswordTypes.enumFactory
                txtR2us_gas_comb.Enabled = True
            Case Else
                txtR2us_gas_comb.Enabled = False

        End Select

    End Sub

End Class
