''' <summary>
''' Reads and writes named values in the user's evtarex INI files through the Windows profile-string
''' calls, with constants for the sections and keys used. GetiniFile defaults to PN.ini under
''' UserFolder\evtarex and first tries to create that folder, ignoring any failure. It reads into a
''' 255-character buffer and cuts at the first null, so at most 254 characters come back. A missing
''' key yields the given default, but a returned length of 0 always gives an empty string.
''' PutiniFile writes to the same default file and returns the API's result.
''' </summary>
Module ModuleIniFile
	'INIファイル関連
	Public Const UserFolderName As String = "evtarex"
	Public Const PN_INI_NAME As String = "PN.ini"
    Public Const KYUYO_INI_NAME As String = "Kyuuyo.ini"

    Public Const SEC_DATA As String = "DATABASE"
    Public Const KEY_KIHON_DATA As String = "KIHON_DATA"
    Public Const KEY_KYUYO_DATA As String = "KYUYO_DATA"
    Public Const KEY_SYOKUIN_DATA As String = "SYOKUIN_DATA"
    Public Const SEC_TAISYOKU As String = "TAISYOKU"
    Public Const KEY_TAISYOKU_MODE As String = "MODE"     '0 , 1
    Public Const KEY_TAISYOKU_DATE As String = "TAISYOKU_DATE"
    Public Const KEY_HAIKI_DATE As String = "HAIKI_DATE"  '2017.4.1　廃棄期限
    ''2016.8.17
    Public Const KEY_TAISYOKU_LIST_MODE As String = "LIST_MODE"     '0 , 1
    ''2019.3.18
    Public Const KEY_SET_DATE As String = "SET_DATE"

    Public Const SEC_USER As String = "USER"
    Public Const KEY_USER_ID As String = "ID"     '0 , 1

    Public Const SEC_PRINT As String = "PRINT"  '2012.1.11台帳プリント
    Public Const KEY_PRINT_ORDER As String = "ORDER"     '0 , 1

    Public Function GetiniFile(ByVal lpszSection As String, ByVal lpszKey As String, Optional ByVal Defaults As String = "", Optional ByVal fileName As String = "") As String
        Dim cRet As Integer
        Dim rtn As String = ""
        Dim rbuff As String

        rbuff = Space(255)
        If fileName = "" Then
            fileName = UserFolder + "\evtarex\PN.ini"
        End If
        If Not System.IO.Directory.Exists(UserFolder & "\evtarex") Then
            Try
                System.IO.Directory.CreateDirectory(UserFolder & "\evtarex")
            Catch ex As Exception

            End Try
        End If
        cRet = GetPrivateProfileString(lpszSection, lpszKey, Defaults, rbuff, Len(rbuff), fileName)
        If cRet <> 0 Then
            rtn = Microsoft.VisualBasic.Left(rbuff, InStr(rbuff, Chr(0)) - 1)
        Else
            rtn = ""        '見つからない場合	
        End If
        GetiniFile = rtn
    End Function
    Public Function PutiniFile(ByVal lpszSection As String, ByVal lpszKey As String, ByVal rbuff As String, Optional ByVal FileName As String = "") As Integer

        If FileName = "" Then
            FileName = UserFolder + "\evtarex\PN.ini"
        End If
        PutiniFile = WritePrivateProfileString(lpszSection, lpszKey, rbuff, FileName)
    End Function

End Module
