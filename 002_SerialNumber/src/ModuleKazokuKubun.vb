Module ModuleKazokuKubun

    ''' <summary>配偶者特別控除対象区分</summary>
    Public Enum enumHaigusyaKubun

        ''' <summary>
        ''' Values are implicit, numbered 0 to 3 in declaration order.
        ''' </summary>
        None                '該当なし
        YesKoujoNo          '対象で一般控除良い
        YesKoujoYes         '対象で特別控除可能
        TokubetuKoujoYes    '特別控除該当者

    End Enum

End Module
