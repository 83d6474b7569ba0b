Imports System.IO
Imports System.Management
''' <summary>
''' Builds a hardware-bound user code and a registration code from it. Both pass through repeated
''' MD5 hashing and then DoCheck, so they share the same dash-grouped uppercase hex shape.
''' </summary>
Public Class SumRegCls

    '获取电脑识别码
    Public Function GetDiskDrive() As String
        On Error Resume Next

        Dim res As String
        Dim diskdrivesignature As UInt32
        Dim searcher As ManagementObjectSearcher = _
New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim driveInfo As ManagementObject

        ' 在此处将考虑到机器上存在多个硬盘的情况。 
        For Each driveInfo In searcher.Get()

            ' Each drive overwrites the previous value, so the result is the signature of the last
            ' drive the query returns; with no drives it stays 0 and "0" is returned.
            diskdrivesignature = driveInfo("signature")

        Next
        res = diskdrivesignature.ToString

        GetDiskDrive = res
    End Function

    Public Function GetDiskSize() As ULong
        On Error Resume Next

        Dim diskdrivesize As ULong
        Dim searcher As ManagementObjectSearcher = _
        New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim driveInfo As ManagementObject

        ' 在此处将考虑到机器上存在多个硬盘的情况。 
        For Each driveInfo In searcher.Get()

            ' As with the signature, only the last drive's size survives the loop; with no drives
            ' the result is 0.
            diskdrivesize = driveInfo("size")

        Next

        GetDiskSize = diskdrivesize
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object; the string joins every adapter's
    ''' MACAddress with "|", and adapters with no address can leave empty segments.
    ''' </summary>
    Public Function GetMACAddress()
        On Error Resume Next

        Dim sMacAddress As String = ""
        Dim mc As ManagementClass
        Dim moc As ManagementObjectCollection
        Dim mo As ManagementObject
        mc = New ManagementClass("Win32_NetworkAdapterConfiguration")
        moc = mc.GetInstances()
        For Each mo In moc
            If sMacAddress = "" Then
                sMacAddress = mo("MACAddress")
            Else
                sMacAddress &= "|" & mo("MACAddress")
            End If
        Next

        GetMACAddress = sMacAddress
    End Function

    Function GetUserCode(ByVal UserKey As [String], ByVal UserInt As Short, _
                         Optional ByVal KeyNum As Short = 16) As String
        On Error Resume Next

        Dim Str As String
        On Error Resume Next
        Dim strMacAddress As String = ""

        Dim mc As ManagementClass
        Dim moc As ManagementObjectCollection
        Dim searcher As ManagementObjectSearcher
        Dim mocs As ManagementObjectCollection
        Dim strCpu As String
        Dim mp As ManagementObject
        Dim strmp As ManagementObject
        Dim i As Int16


        Str = ""
        strMacAddress = ""
        mc = New ManagementClass("Win32_NetworkAdapterConfiguration")
        moc = mc.GetInstances()
        ' Takes the first adapter whose MAC is non-empty and does not contain "00:00:00"; if none
        ' qualifies, Str stays empty and only the CPU id is used.
        For Each mo In moc
            strMacAddress = mo("MACAddress").ToString
            If strMacAddress <> "" Then
                If InStr(strMacAddress, "00:00:00") = 0 Then
                    Str = strMacAddress
                    Exit For
                End If
            End If
        Next


        searcher = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim strTemp As String
        strCpu = ""
        ' The last processor with a non-empty ProcessorId wins.
        For Each strmp In searcher.[Get]()
            strTemp = ""
            strTemp = strmp("ProcessorId")
            If strTemp <> "" Then strCpu = strTemp
        Next

        Str = Str & strCpu

        Select Case Str
            Case ""
            Case Else
                ' Strips ':', '-' and ' ' from the combined MAC and CPU string, so "AA:BB" becomes
                ' "AABB"; an empty string skips this.
                Str = Replace(Str, ":", "")
                Str = Replace(Str, "-", "")
                Str = Replace(Str, " ", "")
        End Select

        Str = Str & UserKey
        ' The loop runs UserInt + 1 times and one more hash follows, so UserInt = 0 gives two MD5
        ' passes; KeyNum 16 then keeps 16 of the 32 hex digits, which DoCheck shows as four groups
        ' of four.
        For i = 0 To UserInt
            Str = GetMakeMD5(Str)
        Next i

        GetUserCode = DoCheck(Mid(GetMakeMD5(Str), 1, KeyNum))
    End Function

    Function GetUserCodeA(ByVal dalvabex As [String], ByVal UserKey As [String], ByVal UserInt As Short, _
                         Optional ByVal KeyNum As Short = 16) As String
        On Error Resume Next
        ' Returns an empty string unless the first argument matches the fixed access key;
        ' otherwise it follows GetUserCode but uses only the MAC address, with no CPU id.
        If dalvabex <> "YOUR_ACCESS_KEY" Then
            GetUserCodeA = ""
            Exit Function
        End If
        On Error Resume Next
        Dim Str As String
        Dim strMacAddress As String = ""
        Dim mc As ManagementClass
        Dim moc As ManagementObjectCollection
        Dim i As Int16

        Str = ""
        strMacAddress = ""
        mc = New ManagementClass("Win32_NetworkAdapterConfiguration")
        moc = mc.GetInstances()
        For Each mo In moc
            strMacAddress = mo("MACAddress").ToString
            If strMacAddress <> "" Then
                If InStr(strMacAddress, "00:00:00") = 0 Then
                    Str = strMacAddress
                    Exit For
                End If
            End If
        Next


        If Str <> "" Then
            Str = Replace(Str, ":", "")
            Str = Replace(Str, "-", "")
            Str = Replace(Str, " ", "")
        End If


        Str = Str & UserKey

        For i = 0 To UserInt
            Str = GetMakeMD5(Str)
        Next i

        Str = Mid(GetMakeMD5(Str), 1, KeyNum)
        GetUserCodeA = DoCheck(Str)
    End Function

    ''' <summary>
    ''' Splits the text into four-character groups joined by "-": "ABCDEFGHIJ" becomes
    ''' "ABCD-EFGH-IJ", and an empty input gives an empty result.
    ''' </summary>
    Private Function DoCheck(ByVal str As String) As String
        On Error Resume Next

        Dim temp As String = ""
        Dim a As Integer
        Dim i As Integer
        Dim result As String = ""

        a = Len(str)
        For i = 1 To a Step 4
            temp = Mid(str, i, 4)
            If result = "" Then
                result = temp
            Else
                result = result & "-" & temp
            End If
        Next
        DoCheck = result

    End Function

    Function GetMakeMD5(ByVal STR As String) As String
        On Error Resume Next

        Dim h As String = ""
        Dim MD5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim fromData As Byte()
        Dim targetData As Byte()
        Dim Byte2String As String
        Dim i As Integer

        ' Characters outside ASCII are encoded as '?' before hashing; the hash is written as 32
        ' uppercase hex digits.
        fromData = System.Text.Encoding.ASCII.GetBytes(STR)
        targetData = MD5.ComputeHash(fromData)
        Byte2String = ""

        For i = 0 To targetData.Length - 1
            Byte2String += targetData(i).ToString("X2")
        Next
        h = Byte2String

        GetMakeMD5 = h
    End Function

    Public Function GetRegCode(ByVal UserCode As String, ByVal UserKey As String, ByVal UserInt As Short, Optional ByVal KeyNum As Short = 16) As String
        On Error Resume Next

        Dim i As Short
        Dim Str As String

        Str = UserCode & UserKey
        ' Digits are first mapped to the letters a to j so the letter pass below rewrites them
        ' too. Replace is case-sensitive, so the uppercase A to F of a user code stay unchanged:
        ' "1A" becomes "bA", then "91A".
        Str = Replace(Str, "0", "a")
        Str = Replace(Str, "1", "b")
        Str = Replace(Str, "2", "c")
        Str = Replace(Str, "3", "d")
        Str = Replace(Str, "4", "e")
        Str = Replace(Str, "5", "f")
        Str = Replace(Str, "6", "g")
        Str = Replace(Str, "7", "h")
        Str = Replace(Str, "8", "i")
        Str = Replace(Str, "9", "j")
        ' Letters a to i become 90 to 98, j becomes 89, k to z become 20 to 35, and '-' and '.'
        ' become 36 and 37; each replacement yields only digits, so later steps never alter
        ' earlier output.
        Str = Replace(Str, "a", "90")
        Str = Replace(Str, "b", "91")
        Str = Replace(Str, "c", "92")
        Str = Replace(Str, "d", "93")
        Str = Replace(Str, "e", "94")
        Str = Replace(Str, "f", "95")
        Str = Replace(Str, "g", "96")
        Str = Replace(Str, "h", "97")
        Str = Replace(Str, "i", "98")
        Str = Replace(Str, "j", "89")
        Str = Replace(Str, "k", "20")
        Str = Replace(Str, "l", "21")
        Str = Replace(Str, "m", "22")
        Str = Replace(Str, "n", "23")
        Str = Replace(Str, "o", "24")
        Str = Replace(Str, "p", "25")
        Str = Replace(Str, "q", "26")
        Str = Replace(Str, "r", "27")
        Str = Replace(Str, "s", "28")
        Str = Replace(Str, "t", "29")
        Str = Replace(Str, "u", "30")
        Str = Replace(Str, "v", "31")
        Str = Replace(Str, "w", "32")
        Str = Replace(Str, "x", "33")
        Str = Replace(Str, "y", "34")
        Str = Replace(Str, "z", "35")
        Str = Replace(Str, "-", "36")
        Str = Replace(Str, ".", "37")

        ' Unlike GetUserCode, no extra hash follows the loop: UserInt + 1 MD5 passes, then the
        ' first KeyNum hex digits are grouped by DoCheck.
        For i = 0 To UserInt
            Str = GetMakeMD5(Str)
        Next i

        Str = Mid(Str, 1, KeyNum)
        GetRegCode = DoCheck(Str)
    End Function

End Class
