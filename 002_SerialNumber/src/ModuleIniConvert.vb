' Migrates database file paths from an old install's Kyuuyo.ini into the user's evtarex
' Kyuuyo.ini. KyuyoIniConvert acts only when the new file is absent and the old one exists. It has
' GetOldKyuyoIni parse the old file into the shared OldKyuyo structure. It then writes each path
' whose .MDB file exists into the DATABASE section through PutKyuyoIniFile.
Imports System.IO
Module ModuleIniConvert

    Structure stOldKyuyo
        Dim Kyuyo As String
        Dim Syokuin As String
        Dim Kihon As String
    End Structure
    Public OldKyuyo As stOldKyuyo

    Dim OldInstallKyuyoFolder As String = "C:\Program Files\Kyuuyo"
    Dim OldKyuyoIniFile As String = OldInstallKyuyoFolder + "\Kyuuyo.ini"
    ''' <summary>
    ''' This module-level value is built when the module is first used, so UserFolder must already
    ''' be set by then.
    ''' </summary>
    Dim NewKyuyoIniFileName As String = UserFolder + "\evtarex\Kyuuyo.ini"
    Public Function KyuyoIniConvert() As Boolean
        Dim Rtn As Boolean = False


        ' An 8-byte IntPtr means a 64-bit process, where the old install is looked for under the
        ' x86 Program Files folder.
        If System.IntPtr.Size = 8 Then
            OldInstallKyuyoFolder = "C:\Program Files (x86)\Kyuuyo"
            OldKyuyoIniFile = OldInstallKyuyoFolder + "\Kyuuyo.ini"
        End If

        If Not File.Exists(NewKyuyoIniFileName) Then
            If File.Exists(OldKyuyoIniFile) Then
                ' True is returned whenever at least one key was parsed, even if none of the three
                ' .MDB files exists. An unparsed field stays Nothing, and File.Exists returns
                ' False for it.
                If GetOldKyuyoIni(OldKyuyoIniFile) > 0 Then
                    If File.Exists(OldKyuyo.Kyuyo) Then
                        PutKyuyoIniFile("DATABASE", "KYUYO_DATA", OldKyuyo.Kyuyo)
                    End If
                    If File.Exists(OldKyuyo.Syokuin) Then
                        PutKyuyoIniFile("DATABASE", "SYOKUIN_DATA", OldKyuyo.Syokuin)
                    End If
                    If File.Exists(OldKyuyo.Kihon) Then
                        PutKyuyoIniFile("DATABASE", "KIHON_DATA", OldKyuyo.Kihon)
                    End If
                    Rtn = True
                End If
            End If
        End If
        Return Rtn
    End Function
    Public Function PutKyuyoIniFile(ByVal lpszSection As String, ByVal lpszKey As String, ByVal rbuff As String, Optional ByVal FileName As String = "") As Integer
        If FileName = "" Then
            FileName = NewKyuyoIniFileName
        End If
        PutKyuyoIniFile = WritePrivateProfileString(lpszSection, lpszKey, rbuff, FileName)
    End Function

    Public Function GetOldKyuyoIni(ByVal FileName As String) As Integer
        Dim FileNo As Integer
        Dim textLine As String
        Dim lpszKey As String

        Dim RecordCount As Integer = 0

        Try

            FileNo = FreeFile()
            FileOpen(FileNo, FileName, OpenMode.Input)

            Try
                ' EOF is tested only after a read, so an empty file makes the first LineInput
                ' throw. The catch below then returns 0.
                Do
                    textLine = LineInput(FileNo)
                    ' Uppercasing makes the key match case-insensitive, but it also uppercases the
                    ' stored folder paths.
                    textLine = textLine.Trim.ToUpper()
                    ' Lines starting with ' are comments, and lines without = hold no key; both are skipped.
                    If textLine.Length > 0 AndAlso Left(textLine, 1) <> "'" AndAlso InStr(1, textLine, "=") > 0 Then   '           ex.). TextLine = " 19xx-xx-xx=                   
                        ' The key is the text before the first "=", brackets included. For
                        ' example, "[KYUUYO] = D:\DATA" gives key "[KYUUYO]", value "D:\DATA" and
                        ' path "D:\DATA\KYUUYO.MDB".
                        lpszKey = Trim(Left(textLine, InStr(1, textLine, "=") - 1)) '                 "  19xx-xx-xx".
                        Select Case lpszKey
                            Case "[KYUUYO]"
                                OldKyuyo.Kyuyo = Trim(Mid(textLine, InStr(1, textLine, "=") + 1))
                                OldKyuyo.Kyuyo = Path.Combine(OldKyuyo.Kyuyo, "KYUUYO.MDB")
                                ' A repeated key is counted again, and its last occurrence wins.
                                RecordCount = RecordCount + 1
                            Case "[SYOKUIN]"
                                OldKyuyo.Syokuin = Trim(Mid(textLine, InStr(1, textLine, "=") + 1))
                                OldKyuyo.Syokuin = Path.Combine(OldKyuyo.Syokuin, "SYOKUIN.MDB")
                                RecordCount = RecordCount + 1
                            Case "[KIHON]"
                                OldKyuyo.Kihon = Trim(Mid(textLine, InStr(1, textLine, "=") + 1))
                                OldKyuyo.Kihon = Path.Combine(OldKyuyo.Kihon, "KIHON.MDB")
                                RecordCount = RecordCount + 1
                        End Select

                    End If
                Loop While Not EOF(FileNo)
            Finally
                FileClose(FileNo)
            End Try
        Catch ex As Exception
            ' Errors are only written to the console, and the count reached so far is still
            ' returned.
            Console.Write(ex.Message())
            FileClose(FileNo)

        End Try

        Return RecordCount
    End Function
End Module
