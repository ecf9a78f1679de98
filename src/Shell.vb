Imports System.Management
''' <summary>
''' Loads a stored serial and derives a machine key from hardware: GetTxtSer puts the first line of
''' info.txt beside the executable into getStr, and AddSerNo reads the disk serial and processor id
''' through WMI, builds diskCpuKeyString and encodes chosen characters into keyStr. The subs share
''' only these module fields.
''' </summary>
Module Shell
    Public diskCpuKeyString As String = Nothing
    Public keyStr As String = Nothing
    Public getStr As String = Nothing

    Public Sub GetTxtSer()
        Try
            Dim path As String = Nothing
            Dim sr As System.IO.StreamReader
            Dim strTemp As String
            Dim i As Integer = 0
            Dim txtAry() As String = Nothing
            path = My.Application.Info.DirectoryPath & "/info.txt"
            sr = New System.IO.StreamReader(path)
            While (sr.Peek() <> -1)
                i = i + 1
                strTemp = sr.ReadLine()
                ' Index 0 stays unused, so txtAry(1) holds the first line.
                ReDim Preserve txtAry(i)
                txtAry(i) = strTemp
            End While
            sr.Close()
            sr = Nothing
            getStr = txtAry(1)
        Catch ex As Exception
            MessageBox.Show("没有找到相关的序列号文件 info.txt", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

    End Sub
    Public Sub AddSerNo()
        Dim objcol As New Management.ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim strCPUid As String = Nothing
        For Each objnum As Management.ManagementObject In objcol.Get
            ' Only the last drive's serial survives the loop.
            strCPUid = objnum("SerialNumber")
        Next
        Dim objcol8 As New Management.ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim strcpusn As String = Nothing
        For Each objms As Management.ManagementObject In objcol8.Get
            strcpusn = objms("ProcessorId")
        Next

        ' The appended space makes Right(strTmp, 1) always a space.
        diskCpuKeyString = Trim(strCPUid & strcpusn) & " "

        Dim strTmp As String = diskCpuKeyString
        Dim ts As Integer = Len(diskCpuKeyString)
        Dim tmp As String = Right(strTmp, 1) & Left(strTmp, 2) & Mid(strTmp, 3, 2) & Mid(strTmp, 6, 2) & Mid(strTmp, ts - 5, 3)

        Dim strRet0 As Integer = 0, tmp1 As String = Nothing, k As Integer
        For Each i As String In tmp
            strRet0 = Asc(i)
            If (strRet0 >= Asc("A") And strRet0 <= Asc("Z")) Or _
                (strRet0 >= Asc("a") And strRet0 <= Asc("z")) Or _
                (strRet0 = Asc(" ")) Then
                strRet0 = strRet0 + 5
                tmp1 &= strRet0.ToString()
            Else
                ' Convert.ToInt32 on a Char yields its code, so "0" (48) becomes 51.
                k = Convert.ToInt32(i) + 3
                tmp1 &= k.ToString()
            End If
        Next

        keyStr = Trim(tmp1)
    End Sub
End Module
