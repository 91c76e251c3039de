Option Compare Text

Imports System.Globalization
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Resources
Imports System.Threading

''' <summary>
''' mCommon.2.vb's GetResourceString and GetMACAddress, which frmLogin calls, while that piece
''' (it holds mCommon.Main, which opens the main windows) stays out of the build. Delete this file
''' when mCommon.2.vb comes in.
''' </summary>
Partial Public Module mCommon

    Public Function GetResourceString(ByVal ID As String) As String
        Dim rm As ResourceManager
        Dim ci As CultureInfo
        rm = New ResourceManager("callarel.WinResourceFile", System.Reflection.Assembly.GetExecutingAssembly)
        ci = Thread.CurrentThread.CurrentCulture
        Return Calritro.View.Common.mCommon.TranslateText(rm.GetString(ID, ci), "")
    End Function

    Public Function GetMACAddress() As String
        Dim MacAddress As String = ""
        Try
            Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.GetInstances
            For Each mo As ManagementObject In moc
                If mo.Item("IPEnabled") = True Then
                    MacAddress = mo.Item("MacAddress").ToString
                End If
            Next
            If MacAddress.ToString.Trim = "" Then
                Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
                Dim Macid As String = nics.First(Function(nic) nic.GetPhysicalAddress().GetAddressBytes().Length = 6).GetPhysicalAddress().ToString()
                MacAddress = (Macid.Substring(0, 2) + ":" + Macid.Substring(2, 2) + ":" + Macid.Substring(4, 2) + ":" + Macid.Substring(6, 2) + ":" + Macid.Substring(8, 2) + ":" + Macid.Substring(10, 2)).Trim
            End If
        Catch ex As Exception
            Try
                Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
                Dim Macid As String = nics.First(Function(nic) nic.GetPhysicalAddress().GetAddressBytes().Length = 6).GetPhysicalAddress().ToString()
                MacAddress = (Macid.Substring(0, 2) + ":" + Macid.Substring(2, 2) + ":" + Macid.Substring(4, 2) + ":" + Macid.Substring(6, 2) + ":" + Macid.Substring(8, 2) + ":" + Macid.Substring(10, 2)).Trim
            Catch ex1 As Exception
                Throw ex1
            End Try
        End Try
        Return MacAddress
    End Function
End Module
