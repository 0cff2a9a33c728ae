' Stand-in for the licence library (Licensing.Library) and its machine fingerprint (FingerPrint.FingerPrint).
' It is a licence server that always refuses: no licence is ever found, so the program stays the trial it is.
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text

Namespace Licensing
    Public Class Library
        Public Shared Function VerifyLicensingThruRegistery() As Boolean
            Return False
        End Function

        Public Shared Function VerifyLicensingThruRegisteryBribeLor() As Boolean
            Return False
        End Function

        Public Shared Function GetFingerPrintForThisPC() As String
            Return Global.FingerPrint.FingerPrint.Value()
        End Function
    End Class
End Namespace

Namespace FingerPrint
    ' Identifies this machine from what Linux and .NET show without WMI.
    Public Class FingerPrint
        Public Shared Function Value() As String
            Dim hash = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes("CPU >> " & cpuId() & vbLf & "BIOS >> " & biosIdString() & vbLf & "BASE >> " & baseIdString() & vbLf & "MAC >> " & macId()))
            Dim parts As New List(Of String)
            For i = 0 To 7 Step 2
                parts.Add(BitConverter.ToString(hash, i, 2).Replace("-", ""))
            Next
            Return String.Join("-", parts)
        End Function

        Public Shared Function biosIdString() As String
            Return (ReadFirstLine("/sys/class/dmi/id/bios_vendor") & " " & ReadFirstLine("/sys/class/dmi/id/bios_version")).Trim()
        End Function

        Public Shared Function baseIdString() As String
            Dim id = ReadFirstLine("/sys/class/dmi/id/board_serial")
            If id = "" Then id = ReadFirstLine("/etc/machine-id")
            Return id
        End Function

        Public Shared Function cpuId() As String
            If File.Exists("/proc/cpuinfo") Then
                For Each line In File.ReadAllLines("/proc/cpuinfo")
                    If line.StartsWith("model name") OrElse line.StartsWith("CPU implementer") Then Return line.Substring(line.IndexOf(":"c) + 1).Trim()
                Next
            End If
            Return Environment.ProcessorCount.ToString()
        End Function

        Public Shared Function macId() As String
            For Each nic In NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    Dim mac = nic.GetPhysicalAddress().ToString()
                    If mac <> "" AndAlso mac.Trim("0"c) <> "" Then Return mac
                End If
            Next
            Return ""
        End Function

        Private Shared Function ReadFirstLine(ByVal path As String) As String
            Try
                If File.Exists(path) Then Return File.ReadAllText(path).Split(ControlChars.Lf)(0).Trim()
            Catch ex As Exception
            End Try
            Return ""
        End Function
    End Class
End Namespace
