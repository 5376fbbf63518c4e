' Declares dependant categories as an enum, plus a list that pairs each value with its display
' name; nothing in this module reads them.
Imports System.Windows.Forms

Module ModuleFuyouKubun

    Public Enum enumFuyouKubun
        None = 0        '   その他（一般）
        Roujin          '   老人扶養
        Tokutei         '   特定扶養
        Nensyou         '   年少扶養
    End Enum

    Public Structure stFuyouKubun
        Public ID As Integer
        Public Name As String
        ''' <summary>
        ''' The enum value is stored as an Integer ID; rows follow enum order, so each row's index
        ''' equals its ID, 0 to 3.
        ''' </summary>
        Public Sub New(ByVal _id As enumFuyouKubun, ByVal _name As String)
            ID = _id
            Name = _name
        End Sub
    End Structure

    '   扶養区分リスト
    Public FuyouKubunList() As stFuyouKubun = { _
                                                New stFuyouKubun(enumFuyouKubun.None, "その他（一般）"),
                                                New stFuyouKubun(enumFuyouKubun.Roujin, "老人"),
                                                New stFuyouKubun(enumFuyouKubun.Tokutei, "特定"),
                                                New stFuyouKubun(enumFuyouKubun.Nensyou, "年少")
                                              }

End Module
