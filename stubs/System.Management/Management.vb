' Stand-in for the WMI classes of System.Management that frmMain.GetCommPort calls (Mono's own
' System.Management throws NotImplementedException). It answers the query
' "SELECT * FROM Win32_USBControllerDevice" from the registry tree
' HKLM\SYSTEM\CurrentControlSet\Enum\USB, where Windows keeps the plugged-in USB devices: one object
' per device instance, whose Dependent is the object path of that device's Win32_PnPEntity (device
' ids in upper case, as Windows gives them; Mono's registry keeps key names in lower case).
Imports Microsoft.Win32

Namespace System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly m_Query As String

        Public Sub New(ByVal scope As String, ByVal queryString As String)
            m_Query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If Not m_Query.Trim().EndsWith("FROM Win32_USBControllerDevice", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotImplementedException(m_Query)
            End If
            Dim found As New List(Of ManagementBaseObject)
            Using usb As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\USB")
                If usb IsNot Nothing Then
                    For Each device As String In usb.GetSubKeyNames()
                        Using dev As RegistryKey = usb.OpenSubKey(device)
                            For Each instance As String In dev.GetSubKeyNames()
                                Dim obj As New ManagementObject
                                obj.Properties("Dependent") = "\\" & Environment.MachineName & _
                                    "\root\cimv2:Win32_PnPEntity.DeviceID=""USB\\" & device.ToUpper() & "\\" & instance.ToUpper() & """"
                                found.Add(obj)
                            Next
                        End Using
                    Next
                End If
            End Using
            Return New ManagementObjectCollection(found)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Private ReadOnly m_Items As List(Of ManagementBaseObject)

        Friend Sub New(ByVal items As List(Of ManagementBaseObject))
            m_Items = items
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(m_Items)
        End Function

        Public Class ManagementObjectEnumerator
            Implements IDisposable
            Private ReadOnly m_Items As List(Of ManagementBaseObject)
            Private m_Index As Integer = -1

            Friend Sub New(ByVal items As List(Of ManagementBaseObject))
                m_Items = items
            End Sub

            Public ReadOnly Property Current As ManagementBaseObject
                Get
                    Return m_Items(m_Index)
                End Get
            End Property

            Public Function MoveNext() As Boolean
                m_Index += 1
                Return m_Index < m_Items.Count
            End Function

            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

    Public Class ManagementBaseObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class
End Namespace
