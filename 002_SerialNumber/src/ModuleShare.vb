''' <summary>
''' Holds definitions shared across the program: fixed account names and passwords, the print-order
''' and user-authority enums, operation codes, the log record structure, and two module-wide
''' settings.
''' </summary>
Public Module ModuleShare

    '特殊パスワードの設定(ユーザー影響なし）
    Public Const SpecialUser As String = "specialop"
    Public Const SpecialPassword As String = "<SPECIAL_PASSWORD>"

    '管理ユーザー用の設定
    Public Const AdminUser As String = "admin"
    Public Const AdminPassword As String = "<ADMIN_PASSWORD>"

    ''' <summary>印刷時の内訳順序を指定</summary>
    Public Enum enumPrintOrder

        ''' <summary>職員ID順</summary>
        ''' <remarks></remarks>
        SyokuinID = 0
        ''' <summary>ふりがな順</summary>
        ''' <remarks></remarks>
        Furikana = 1

    End Enum

    ''' <summary>ログに記録するユーザーの権限</summary>
    Public Enum enumUserAuth
        '''<summary>なし</summary>
        ''' <remarks></remarks>
        None = 0        'なし
        ''' <summary>一般ユーザー</summary>
        ''' <remarks></remarks>
        GeneralUser     '一般ユーザー
        ''' <summary>管理者</summary>
        ''' <remarks></remarks>
        AdminUser       '管理者
        ''' <summary>システム管理者</summary>
        ''' <remarks></remarks>
        SystemUser      'システム管理者
        ''' <summary>特別ユーザー</summary>
        ''' <remarks></remarks>
        SpecialUser     '特別ユーザー

    End Enum

    ''' <summary>
    ''' Codes are grouped in ranges: 1 for login, the 10s for staff editing, the 20s for retirement,
    ''' 90 for user registration and 99 for logout. ModuleOperation converts them with CInt and
    ''' matches by number, so changing a value changes which name and combo entry that code maps to.
    ''' </summary>
    Public Enum enumOperation
        Login = 1
        OpenSyokuin = 10
        NewSyokuinEnd = 11
        EditSyokuinEnd = 12
        DeleteSyokuinEnd = 13

        TaisyokuSyokuin = 20
        TaisyokuListPrint = 21
        TaisyokuHaiki = 22

        SaveUser = 90

        LogOut = 99

    End Enum

    ''' <summary>
    ''' Describes one logged operation. UserAuth uses enumUserAuth, and ModuleUserAuth relies on
    ''' that enum's numeric order, None 0 up to SpecialUser 4, in its &gt;= SystemUser test.
    ''' OperationType is turned into a name by ModuleOperation.StrOperation.
    ''' </summary>
    Public Structure stLogUser

        ''' <summary>ユーザーID</summary>
        ''' <remarks></remarks>
        Dim UserID As String

        ''' <summary>パスワード</summary>
        ''' <remarks></remarks>
        Dim Password As String

        ''' <summary>ユーザー名</summary>
        ''' <remarks></remarks>
        Dim UserName As String

        ''' <summary>ユーザー認証</summary>
        ''' <remarks></remarks>
        Dim UserAuth As enumUserAuth

        ''' <summary>操作タイプ</summary>
        ''' <remarks></remarks>
        Dim OperationType As enumOperation

        ''' <summary>ログ情報を記録するWinアカウント名を指定</summary>
        ''' <remarks></remarks>
        Dim WinLoginUser As String

        ''' <summary>操作を行ったマシン名</summary>
        ''' <remarks></remarks>
        Dim MachineName As String

        ''' <summary>操作を行った日時</summary>
        ''' <remarks></remarks>
        Dim LogDateTime As Date

        ''' <summary>コメント(退職の時、退職者IDを記録する)</summary>
        ''' <remarks></remarks>
        Dim LogComment As String

    End Structure

    ''' <summary>印刷時の内訳順序</summary>
    Public PrintOrder As enumPrintOrder

    ''' <summary>既定の給与月</summary>
    Public DefaultKyuyoMonth As Integer

End Module
