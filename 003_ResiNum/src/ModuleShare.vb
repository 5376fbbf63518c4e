''' <summary>
''' Shares program-wide enumerations, a user log record and account constants. PrintOrder and
''' DefaultKyuyoMonth are plain module fields that any code can read or set.
''' </summary>
Public Module ModuleShare

    Public Enum enumPrintOrder
        SyokuinID = 0
        Furikana
    End Enum
    Public PrintOrder As enumPrintOrder
    Public DefaultKyuyoMonth As Integer

    ''' <summary>
    ''' Members after None count up from 0, so SpecialUser is 4.
    ''' </summary>
    Public Enum enumUserAuth As Integer
        None = 0
        GeneralUser
        AdminUser
        SystemUser
        SpecialUser
    End Enum

    ''' <summary>
    ''' Values are explicit and grouped by tens, so reordering or inserting members leaves existing
    ''' numbers unchanged.
    ''' </summary>
    Public Enum enumOperation As Integer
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
    ''' OperationType holds one of the enumOperation codes, and UserAuth holds one of the
    ''' enumUserAuth levels.
    ''' </summary>
    Public Structure stLogUser
        Public UserID As String
        Public Password As String
        Public UserName As String
        Public UserAuth As enumUserAuth
        Public OperationType As enumOperation
        Public WinLoginUser As String
        Public MachineName As String
        Public LogDateTime As Date
        Public LogComment As String
    End Structure
       
    Public Const SpecialUser As String = "evtarex"
    Public Const SpecialPassword As String = "<SPECIAL_PASSWORD>"
    Public Const AdminUser As String = "admin"
    Public Const AdminPassword As String = "<ADMIN_PASSWORD>"

End Module
