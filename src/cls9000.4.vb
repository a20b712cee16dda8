Partial Public Class cls9000
    ''' <summary>
    ''' Placeholder until the reply parser lands.
    ''' </summary>
    Public Sub setResponse(ByVal reply As String, ByVal n As Integer)
    End Sub
End Class
