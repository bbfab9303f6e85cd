' Stand-in for WMI (System.Management), which throws NotImplementedException under Mono.
' Only what Formzhuce and jiqima() call: a searcher for Win32_DiskDrive, Win32_BaseBoard,
' Win32_BIOS and Win32_Processor, answered from this machine (DMI serials from /sys, the MBR
' signature of each disk where it can be read).
Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            Dim wmiClass As String = query.Substring(query.IndexOf("Win32_", StringComparison.OrdinalIgnoreCase))
            ' A Win32_Processor query, like any class not handled below, gives an empty collection
            ' here, where WMI returns one object per processor.
            Select Case wmiClass.ToLowerInvariant()
                Case "win32_diskdrive"
                    If IO.Directory.Exists("/sys/block") Then
                        For Each dev As String In IO.Directory.GetDirectories("/sys/block")
                            If IO.Directory.Exists(dev & "/device") Then
                                result.Add(New ManagementObject("signature", DiskSignature("/dev/" & IO.Path.GetFileName(dev))))
                            End If
                        Next
                    End If
                Case "win32_baseboard"
                    result.Add(New ManagementObject("SerialNumber", DmiValue("board_serial")))
                Case "win32_bios"
                    result.Add(New ManagementObject("SerialNumber", DmiValue("product_serial")))
            End Select
            Return result
        End Function

        Private Shared Function DmiValue(ByVal name As String) As String
            Try
                Return IO.File.ReadAllText("/sys/class/dmi/id/" & name).Trim()
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ' The MBR disk signature: four bytes at offset 440 of the first sector.
        Private Shared Function DiskSignature(ByVal device As String) As UInteger
            Try
                Using s As New IO.FileStream(device, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim sector(511) As Byte
                    If s.Read(sector, 0, 512) = 512 Then Return BitConverter.ToUInt32(sector, 440)
                End Using
            Catch ex As Exception
            End Try
            Return 0
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits Collections.Generic.List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As New Collections.Generic.Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal name As String, ByVal value As Object)
            properties(name) = value
        End Sub

        ''' <summary>
        ''' An unknown property name gives Nothing here, where WMI's indexer throws a
        ''' ManagementException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property
    End Class
End Namespace
