''' <summary>
''' Pairs each enumFuyouKubun value with its display name. ID is stored as an Integer, so None
''' through Nensyou become 0 to 3 in list order.
''' </summary>
Module ModuleFuyouKubun

    Public Enum enumFuyouKubun
        None
        Roujin
        Tokutei
        Nensyou
    End Enum

    Public Structure stFuyouKubun
        Public ID As Integer
        Public Name As String

        Public Sub New(_id As enumFuyouKubun, _name As String)
            ID = _id
            Name = _name
        End Sub

    End Structure

    Public FuyouKubunList As stFuyouKubun() = New stFuyouKubun() _
        {
            New stFuyouKubun(enumFuyouKubun.None, "その他（一般）"), _
            New stFuyouKubun(enumFuyouKubun.Roujin, "老人"), _
            New stFuyouKubun(enumFuyouKubun.Tokutei, "特定"), _
            New stFuyouKubun(enumFuyouKubun.Nensyou, "年少")
        }

End Module
