Imports System.IO.Ports
Imports System.Threading
Imports System.Management

Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

End Class
