''' <summary>
''' Declares program-wide constants, enums and fields: fixed special and administrator account
''' credentials, user authority levels, numbered operation codes for the log, a log record structure
''' and the report sort order. Nothing here runs. PrintOrder and DefaultKyuyoMonth are shared
''' mutable fields that hold SyokuinID (0) and 0 until something assigns them.
''' </summary>
Public Module ModuleShare

    ' マスターユーザー
    Public Const SpecialUser As String = "evtarex"
    Public Const SpecialPassword As String = "<SPECIAL_PASSWORD>"
    '   システム管理者アカウント
    Public Const AdminUser As String = "admin"
    Public Const AdminPassword As String = "<ADMIN_PASSWORD>"

    ''' <summary>
    ''' ユーザー権限
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumUserAuth
        None = 0
        GeneralUser
        AdminUser
        SystemUser
        SpecialUser
    End Enum

    ''' <summary>
    ''' 操作項目（ログ用）
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumOperation
        ''' <summary>
        ''' Members after an explicit value count on from it: NewSyokuinEnd is 11, DeleteSyokuinEnd
        ''' 13, TaisyokuListPrint 21 and TaisyokuHaiki 22.
        ''' </summary>
        Login = 1
        '   職員マスター関連
        OpenSyokuin = 10
        NewSyokuinEnd
        EditSyokuinEnd
        DeleteSyokuinEnd
        '   退職処理関連
        TaisyokuSyokuin = 20
        TaisyokuListPrint
        TaisyokuHaiki
        '   システムユーザー
        SaveUser = 90
        '   ログアウト
        LogOut = 99
    End Enum

    ''' <summary>
    ''' ログ書き込み用
    ''' </summary>
    ''' <remarks></remarks>
    Structure stLogUser
        Dim UserID As String
        Dim Password As String
        Dim UserName As String
        Dim UserAuth As enumUserAuth
        Dim OperationType As enumOperation
        Dim WinLoginUser As String
        Dim MachineName As String
        Dim LogDateTime As Date
        Dim LogComment As String
    End Structure

    ' 帳票の並び順
    Public PrintOrder As enumPrintOrder
    Public Enum enumPrintOrder
        SyokuinID   ' 職員No
        Furikana    ' フリガナ
    End Enum

    Public DefaultKyuyoMonth As Integer
End Module
