' Looks up a string by key in the resources named after this object's runtime type.
Imports Microsoft.VisualBasic
Imports System
Imports System.Resources

Namespace General
Public Class AppMessage
		#Region "Public Methods"
			Public Function GetMessage(ByVal resStr As String) As String
				Dim rm As New ResourceManager(Me.GetType())
				Return CType(rm.GetObject(resStr), String)
			End Function
		#End Region
End Class
End Namespace
