Imports System.Net.NetworkInformation

''' <summary>
''' This machine's identification for the licence check (M_IP.privateip).
''' </summary>
Public Class HardwareInfo
    ''' <summary>
    ''' The MAC address of the first network interface that is not loopback and has one, as plain
    ''' hex (e.g. 02FC00000001); "" when there is none.
    ''' </summary>
    Public Function GetMacAddress() As String
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                Dim mac As String = nic.GetPhysicalAddress().ToString()
                If mac <> "" Then
                    Return mac
                End If
            End If
        Next
        Return ""
    End Function
End Class
