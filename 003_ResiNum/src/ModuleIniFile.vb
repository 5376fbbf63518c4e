' Reads and writes INI-file values through GetPrivateProfileString and WritePrivateProfileString.
' When no file name is given, both default to PN.ini in the evtarex folder under UserFolder. Only
' GetiniFile creates that folder when it is missing. The constants name the sections and keys that
' callers pass.
Imports System.IO

Module ModuleIniFile

    '***************************************
    '*  Function Name  : GetiniFile
    '*  Outline        :
    '*  Return(BOOL)   : string
    '*---------------------------------------

    Public Const UserFolderName = "evtarex"

    Public Const PN_INI_NAME = "PN.ini"
    Public Const KYUYO_INI_NAME = "Kyuuyo.ini"


    Public Const SEC_DATA = "DATABASE"
    Public Const KEY_KIHON_DATA = "KIHON_DATA"
    Public Const KEY_KYUYO_DATA = "KYUYO_DATA"
    Public Const KEY_SYOKUIN_DATA = "SYOKUIN_DATA"

    Public Const SEC_TAISYOKU = "TAISYOKU"
    Public Const KEY_TAISYOKU_MODE = "MODE"
    Public Const KEY_TAISYOKU_DATE = "TAISYOKU_DATE"
    Public Const KEY_HAIKI_DATE = "HAIKI_DATE"
    Public Const KEY_TAISYOKU_LIST_MODE = "LIST_MODE"
    Public Const KEY_SET_DATE = "SET_DATE"

    Public Const SEC_USER = "USER"
    Public Const KEY_USER_ID = "ID"

    Public Const SEC_PRINT = "PRINT"
    Public Const KEY_PRINT_ORDER = "ORDER"

    Public Function GetiniFile(ByVal lpszSection As String, ByVal lpszKey As String, Optional ByVal Defaults As String = "" _
                    , Optional ByVal fileName As String = "") As String
        Dim dRet                As Integer
        Dim buff                As String
        Dim rtn                 As String

        rtn = ""

        ' A 255-character buffer is filled by the API. Longer values come back truncated.
        buff = Space(255)

        If fileName = "" Then
            fileName = UserFolder + "\" + UserFolderName + "\" + PN_INI_NAME
        End If

        If Not Directory.Exists(UserFolder + "\" + UserFolderName) Then
            Try
                ' A failure is ignored, and the read that follows then yields the default or an
                ' empty string.
                Directory.CreateDirectory(UserFolder + "\" + UserFolderName)
            Catch ex As Exception

            End Try
        End If

        ' dRet is the count of characters copied, so an empty value with an empty default gives
        ' zero and returns "".
        dRet = GetPrivateProfileString(lpszSection, lpszKey, Defaults, buff, Len(buff), fileName)
        If dRet Then
            ' Trims the text at the first NUL. For example, "ABC" leaves the buffer as ABC, NUL,
            ' then spaces; InStr gives 4, so Left takes 3.
            rtn = Left(buff, InStr(buff, Chr(0)) - 1)
        Else
            rtn = ""
        End If

        Return rtn
    End Function

    '***************************************
    '*  Function Name  : PutiniFile
    '*  Outline        :
    '*  Return(BOOL)   : Integer
    '*---------------------------------------
    Public Function PutiniFile(ByVal lpszSection As String, ByVal lpszKey As String, ByVal rbuff As String, Optional ByVal FileName As String = "") As Integer

        ' Uses the same default path as GetiniFile, but the folder is not created here.
        If FileName = "" Then
            FileName = UserFolder + "\" + UserFolderName + "\" + PN_INI_NAME
        End If

        ' Passes the API result through: nonzero on success, zero on failure.
        Return WritePrivateProfileString(lpszSection, lpszKey, rbuff, FileName)

    End Function

End Module
