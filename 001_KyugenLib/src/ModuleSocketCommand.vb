''' <summary>
''' Two-letter tags used in TCP messages, plus four number field names held as assignable module
''' variables rather than constants, so they can change at run time.
''' </summary>
Module ModuleSocketCommand
    Public Const TCP_REF_USER As String = "UR"
    Public Const TCP_PASSWORD As String = "PW"
    Public Const TCP_AUTH As String = "AT"
    Public Const TCP_SYOKUIN_ID As String = "SI"
    Public Const TCP_BIRTH_DAY As String = "BS"

    Public Const TCP_COMMAND As String = "CM"
    Public Const TCP_DATABASE As String = "DB"
    Public Const TCP_DB_CLOSE As String = "NC"


    Public TCP_S_MY_NUM As String = "S_NUM"
    Public TCP_H_MY_NUM As String = "H_NUM"
    Public TCP_K_MY_NUM As String = "K_NUM"
    Public TCP_J_MY_NUM As String = "J_NUM"
End Module
