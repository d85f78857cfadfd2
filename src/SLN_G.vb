' Finds the port name of an attached serial adapter through a WMI device query, stores it in
' SLN_ComNum and shows online or offline state on FrmMain. It also computes an XOR checksum over
' the shared send buffer SLN_ComSndByte.
Imports System.Management
Imports System.Globalization
Module SLN_G
    Public SLN_ComNum As String = ""
    Public SLN_ComRevByte(0) As Byte
    Public SLN_ComSndByte(0) As Byte
    Public SLN_GrData_Suffix As Int64
    Public SLN_Con_Flg As Boolean = False
    ''' <summary>
    ''' 获得端口列表
    ''' </summary>
    Sub GetComList()
        Dim valueStringList() As String
        Dim searcher As ManagementObjectSearcher = Nothing
        Dim devices As ManagementObjectCollection = Nothing
        Dim device As ManagementObject
        Dim valueString As String             '设置-->设备管理-->端口-->'Com Com1 Usb等'
        Try
            ' 通过指定查询字符串创建ManagementObjectSearcher对象
            searcher = New ManagementObjectSearcher("SELECT * FROM Win32_PnPEntity  WHERE Name LIKE '%COM%'")
            devices = searcher.Get()
            ' 遍历所有符合条件的串口设备
            For Each device In devices
                ''USB-SERIAL CH340
                If (device("Name").ToString.Contains("USB-SERIAL CH340") Or device("Name").ToString.Contains("Port")) Then
                    ' For "USB-SERIAL CH340 (COM5)", the last piece after splitting on "COM" is
                    ' "5)"; cutting it at ")" and adding the prefix gives "COM5".
                    valueStringList = Split(device("Name").ToString, "COM", , CompareMethod.Binary)
                    valueString = "COM" & Split(valueStringList(UBound(valueStringList)), ")")(0)
                    If valueString <> SLN_ComNum Then
                        SLN_ComNum = valueString
                    End If
                    FrmMain.Button1.ForeColor = System.Drawing.Color.White
                    ' Only the first matching device is used.
                    Exit Sub
                End If
            Next
            ' Reached when no device matched: shows the offline state and clears the port name;
            ' the Catch block does the same but keeps SLN_ComNum.
            FrmMain.Button1.Text = "online "
            FrmMain.Button1.ForeColor = System.Drawing.Color.Gray
            FrmMain.Label12.Text = ""
            SLN_Con_Flg = False
            SLN_ComNum = ""
        Catch ex As Exception
            FrmMain.Button1.Text = "online "
            FrmMain.Button1.ForeColor = System.Drawing.Color.Gray
            FrmMain.Label12.Text = ""
            SLN_Con_Flg = False
        Finally
            If devices IsNot Nothing Then devices.Dispose()
            If searcher IsNot Nothing Then searcher.Dispose()
        End Try
    End Sub
    ' CRC循环冗余校验
    Public Function SLN_Com_Crc8(ByVal iLen As Int64) As Byte
        Dim i As Int64 = 0
        Dim CRC As Byte = 0
        ' Byte 2 is read as the frame length, and indices 1 through length-3 are XORed; a length
        ' of 6 covers bytes 1 to 3, and any length below 4 returns 0.
        For i = 1 To (SLN_ComSndByte(2) - 3)
            CRC = CRC Xor SLN_ComSndByte(i)
        Next

        SLN_Com_Crc8 = CRC

    End Function

End Module
