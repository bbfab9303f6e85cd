Imports System.Management
Module Module1
    Public shiyong As Boolean
    Public macode As String
    ''' <summary>
    ''' Bounds are inclusive, so this holds 10,000 rows of two strings each.
    ''' </summary>
    Public ididmap(9999, 1) As String
    Public ididmapindex As Integer = -1
    Public a() As Boolean
    Public e_temp As System.Windows.Forms.DataGridViewCellEventArgs
    Public renshu As Boolean
    Public tzname As String
    Public taizhan As String
    Public value_not As Boolean

    ''' <summary>
    ''' Builds the machine code in macode from WMI the way Formzhuce_Load does: the first disk's
    ''' signature, then the base board and BIOS serial numbers.
    ''' </summary>
    Public Sub jiqima()
        Dim hdID As UInteger
        Dim mybo As UInteger
        Dim BIOS As String = ""
        Dim num As Integer = 0
        ' Only the first drive's signature reaches mybo; with no drive found it stays 0, so macode
        ' then starts with "0".
        For Each wmi As ManagementObject In New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive").Get()
            hdID = wmi("signature")
            num = num + 1
            If num = 1 Then
                mybo = hdID
            End If
        Next
        macode = Trim(mybo.ToString)
        ' With several boards, the last serial read is the one appended.
        For Each wmi As ManagementObject In New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard").Get()
            BIOS = wmi("SerialNumber")
        Next
        macode = Trim(macode + BIOS)
        ' BIOS is reused here, so only the last BIOS serial follows the board serial; Trim removes
        ' only outer spaces.
        For Each wmi As ManagementObject In New ManagementObjectSearcher("Select * from Win32_BIOS").Get()
            BIOS = wmi("SerialNumber")
        Next
        macode = Trim(macode + BIOS)
    End Sub
End Module
