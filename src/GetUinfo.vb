Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports System.io
Imports Microsoft.Win32

''' <summary>
''' Lists the ready removable drives as text lines and supplies two string helpers. Getustring walks
''' the drives reported by DriveInfo and turns each one's root, size, file system and label into one
''' line. It writes those lines into the caller's array from index 0 and returns how many it wrote.
''' For each drive it also reads the matching value under the registry's MountedDevices key and uses
''' Cutstring to split vendor, product and serial text out of it. Delblank is a separate cleaner for
''' strings full of spaces and commas.
''' </summary>
Module GetUinfo
    Public intX As Short
    Public uinfoarray(22), uinfoarray1(22) As String
    Public udisknum As Short = 0, udisknum1 As Short = 0
    '删除插入空白
    Public Function Delblank(ByVal strname As String) As String
        ' Spaces go first so comma runs join up, e.g. "a, ,b" becomes "a,,b" and then "a,b";
        ' longer runs are replaced before shorter ones.
        Delblank = Replace(strname, " ", "")
        ' Runs longer than five shrink in stages: nine commas become five here, then two, then
        ' one.
        Delblank = Replace(Delblank, ",,,,,", ",")
        Delblank = Replace(Delblank, ",,,,", ",")
        Delblank = Replace(Delblank, ",,,", ",")
        Delblank = Replace(Delblank, ",,", ",")
    End Function
    '截取字符串
    Public Function Cutstring(ByVal strname As String, ByVal firststring As String, ByVal secondstring As String) As String
        Dim strlen, substrlen As Integer, n As Integer
        ' Returns the text after the first occurrence of firststring and before the last
        ' occurrence of secondstring, so ("abXcdYef", "X", "Y") gives "cd". An empty marker leaves
        ' that side uncut, and a marker that is absent or longer than the text gives an empty
        ' result.
        If firststring <> "" Then
            strlen = Len(strname)
            substrlen = Len(firststring)
            If substrlen <= strlen Then
                ' n is the end position of a candidate match, so the first hit is the leftmost
                ' one: for "abXcd" and "X", n stops at 3 and Right(strname, 5 - 3) keeps "cd".
                For n = substrlen To strlen
                    If Right(Left(strname, n), substrlen) = firststring Then Exit For
                Next
                ' When the loop runs out without a match, n ends at strlen + 1.
                If n > strlen And Right(Left(strname, n), substrlen) <> firststring Then
                    strname = ""
                Else
                    strname = Right(strname, strlen - n)
                End If
            Else
                strname = ""
            End If
        End If
        ' Once the first cut has emptied the string, the second cut does nothing and the result
        ' stays empty.
        If strname <> "" And secondstring <> "" Then
            strlen = Len(strname)
            substrlen = Len(secondstring)
            If substrlen <= strlen Then
                ' Here n counts characters from the right end, so the first hit is the rightmost
                ' occurrence: for "cdYef" and "Y", n stops at 3 and Left(strname, 2) keeps "cd".
                For n = substrlen To strlen
                    If Left(Right(strname, n), substrlen) = secondstring Then Exit For
                Next
                If n > strlen And Left(Right(strname, n), substrlen) <> secondstring Then
                    strname = ""
                Else
                    strname = Left(strname, strlen - n)
                End If
            Else
                strname = ""
            End If
        End If
        Cutstring = strname
    End Function
    'U盘查找
    Public Function Getustring(ByRef strarray() As String) As Short
        Dim struct1, struct2, struct3, struct4, struct5, strFormat, strName As String
        Dim allDriveInfo() As System.IO.DriveInfo = System.IO.DriveInfo.GetDrives()
        Dim regRootKey As RegistryKey
        Dim vValues As Array
        Dim newitemstring As String = ""
        Dim getCount As Short, inti As Integer
        ' getCount is both the number of entries written and the next free index, so strarray must
        ' have room for every drive that gets listed.
        getCount = 0
        ' The key is opened only to read values. If it cannot be opened, regRootKey is Nothing,
        ' the registry lookup below throws inside its Try, and the closing call is skipped by the
        ' null-conditional operator.
        regRootKey = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\MountedDevices\", RegistryKeyPermissionCheck.Default, System.Security.AccessControl.RegistryRights.QueryValues)
        For Each driveInfo1 As System.IO.DriveInfo In allDriveInfo
            If driveInfo1.IsReady And driveInfo1.DriveType = System.IO.DriveType.Removable Then
                Try
                    struct1 = driveInfo1.Name
                Catch ex As Exception
                    struct1 = ""
                End Try
                Try
                    strFormat = driveInfo1.DriveFormat 'file system format
                Catch ex As Exception
                    strFormat = ""
                End Try
                Try
                    strName = driveInfo1.VolumeLabel 'drive label
                Catch ex As Exception
                    strName = ""
                End Try
                Try
                    struct2 = driveInfo1.TotalSize
                    ' Units step by powers of 1024, e.g. 8000000000 bytes gives "7.5GB"; Trim
                    ' drops the leading space that Str adds.
                    If struct2 > 1099511627776.0# Then
                        struct2 = Str(Format(struct2 / 1099511627776.0#, "0.0")).Trim & "TB"
                    ElseIf struct2 > 1073741824 Then
                        struct2 = Str(Format(struct2 / 1073741824, "0.0")).Trim & "GB"
                    ElseIf struct2 > 1048576 Then
                        struct2 = Str(Format(struct2 / 1048576, "0.0")).Trim & "MB"
                    ElseIf struct2 > 1024 Then
                        struct2 = Str(Format(struct2 / 1024, "0.0")).Trim & "KB"
                    ElseIf struct2 > 0 Then
                        struct2 = Str(Format(struct2, "0.0")).Trim & "B"
                    Else
                        struct2 = ""
                    End If
                Catch ex As Exception
                    struct2 = ""
                End Try
                Try
                    Dim regName As String
                    For Each regName In regRootKey.GetValueNames
                        ' Left(struct1, 2) turns "E:\" into "E:" to match the value name.
                        If regName = "\DosDevices\" & Left(struct1, 2) Then
                            newitemstring = ""
                            vValues = regRootKey.GetValue(regName)
                            For inti = 0 To UBound(vValues)
                                ' Zero bytes are skipped so the stored UTF-16 text reads as plain
                                ' characters.
                                If vValues(inti) <> 0 Then newitemstring = newitemstring & Chr(vValues(inti))
                            Next
                        End If
                    Next
                    ' If the text contains "Ven_ABC&Prod_XYZ&Rev_1.0#123&0#{", this cut leaves
                    ' "ABC&Prod_XYZ&Rev_1.0#123". The next three cuts then give "ABC", "XYZ" and
                    ' "123".
                    newitemstring = Cutstring(newitemstring, "Ven_", "&0#{")
                    struct3 = Cutstring(newitemstring, "", "&Prod")
                    struct4 = Cutstring(newitemstring, "&Prod_", "&Rev")
                    struct5 = Cutstring(newitemstring, "#", "")
                Catch ex As Exception
                    struct3 = ""
                    struct4 = ""
                    struct5 = ""
                End Try
                ' Drives with no name or no readable size are left out of the list.
                If struct1 <> "" And struct2 <> "" Then
                    ' An entry reads like "E:\ [7.5GB NTFS] - LABEL". The label part is empty when
                    ' the label could not be read.
                    strarray(getCount) = struct1 & " [" & struct2 & " " & strFormat & "] - " & strName
                    getCount = getCount + 1
                End If
            End If
        Next
        regRootKey?.Close()
        Getustring = getCount
    End Function
End Module
