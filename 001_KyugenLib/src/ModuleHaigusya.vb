' Defines spouse-deduction codes and an elderly-spouse category, fills a WinForms ComboBox from
' HaigusyaRoujinKubunList and reads the selection back, and turns numeric codes into short print
' labels. SetComboHaigusyaRoujinKubun and SetComboHaigusyaRoujinIndex share one assumption: combo
' items sit in list order, so a list index is also a combo index. The print-name functions take
' plain Integers, compare them with the enum values, and fall back to なし for anything unmatched.
Imports System.Windows.Forms

Module ModuleHaigusya

    ''' <summary>
    ''' Members take the values 0 to 4 in declaration order, and GetHaigusyaPrintName matches
    ''' haigusya against these numbers.
    ''' </summary>
    Public Enum enumHaigusyaKoujo
        None = 0               '   その他，スペース等（扶養区別：0）
        NoHaigusyaKoujo        '   控除なし（扶養区分：1）
        HaigusyaKoujo          '   配偶者控除（扶養区分：2）
        TokubetsuKoujo         '   特別配偶者控除（扶養区分：5）
        DouituSeikei           '   同一生計配偶者（扶養区分：6）
    End Enum

    ''' <summary>
    ''' 処理後
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumKyuyoHaigusyaKoujo
        None = 0               '   その他，スペース等（扶養区別：0）
        NoHaigusyaKoujo        '   控除なし（扶養区分：1）
        HaigusyaKoujo          '   配偶者控除（扶養区分：2）
        Roujin                 '   同一生計配偶者（扶養区分：5，6）
    End Enum

    Public Enum enumHaigusyaRoujinKubun
        Ippan = 0
        Roujin
    End Enum

    Public Structure stHaigusyaRoujinKubun
        Public ID As enumHaigusyaRoujinKubun
        Public Name As String

        Public Sub New(ByVal _id As Integer, ByVal _name As String)
            ID = _id
            Name = _name
        End Sub
    End Structure


    Public HaigusyaRoujinKubunList() As stHaigusyaRoujinKubun = {
                                                    New stHaigusyaRoujinKubun(enumHaigusyaRoujinKubun.Ippan, "その他（一般）"),
                                                    New stHaigusyaRoujinKubun(enumHaigusyaRoujinKubun.Roujin, "老人")
                                                                                   }

    ''' <summary>
    ''' Clears the combo, then adds one ComboItem per list row in list order, passing the row's
    ''' name, its ID as an Integer and an empty string.
    ''' </summary>
    Public Sub SetComboHaigusyaRoujinKubun(ByVal combo As ComboBox)

        combo.Items.Clear()

        For i As Integer = 0 To HaigusyaRoujinKubunList.Length - 1
            Dim mystRecord As stHaigusyaRoujinKubun = HaigusyaRoujinKubunList(i)
            combo.Items.Add(New ComboItem(mystRecord.Name, CInt(mystRecord.ID), ""))
        Next

    End Sub

    ''' <summary>
    ''' Returns the list position of the row whose ID equals value, which is also the combo index
    ''' after the fill above. For example, 1 gives 1 and 5 gives -1.
    ''' </summary>
    Public Function SetComboHaigusyaRoujinIndex(ByVal value As Integer) As Integer
        Dim retIndex As Integer = -1

        For i As Integer = 0 To HaigusyaRoujinKubunList.Length - 1
            Dim mystRecord As stHaigusyaRoujinKubun = HaigusyaRoujinKubunList(i)
            If mystRecord.ID = value Then
                retIndex = i
                Exit For
            End If
        Next

        Return retIndex
    End Function

    Public Function GetComboHaigusyaRoujinKubun(ByVal combo As ComboBox) As ComboItem
        Dim ret As ComboItem = Nothing

        ' With nothing selected, the result stays Nothing.
        If combo.SelectedIndex >= 0 Then
            ret = combo.Items(combo.SelectedIndex)
        End If

        Return ret
    End Function

    Public Function GetHaigusyaPrintName(ByVal haigusya As Integer, Optional RoujinKoujo As Integer = 0) As String
        Dim retstr As String = ""

        Select Case haigusya
            Case enumHaigusyaKoujo.NoHaigusyaKoujo
                retstr = "控除なし"
            Case enumHaigusyaKoujo.HaigusyaKoujo
                ' Only HaigusyaKoujo consults RoujinKoujo: 1 (Roujin) prints 老人控除, and the default
                ' 0 prints 控除あり.
                If RoujinKoujo = enumHaigusyaRoujinKubun.Roujin Then
                    retstr = "老人控除"
                Else
                    retstr = "控除あり"
                End If
            Case enumHaigusyaKoujo.TokubetsuKoujo
                retstr = "特別控除"
            Case enumHaigusyaKoujo.DouituSeikei
                retstr = "同一生計"
            Case Else
                retstr = "なし"
        End Select

        Return retstr
    End Function

    Public Function GetKyuyoHaigusyaPrintName(ByVal haigusya As Integer) As String
        Dim retstr As String = ""

        Select Case haigusya
            Case enumKyuyoHaigusyaKoujo.NoHaigusyaKoujo
                retstr = "控除なし"
            Case enumKyuyoHaigusyaKoujo.HaigusyaKoujo
                retstr = "控除あり"
            Case enumKyuyoHaigusyaKoujo.Roujin
                retstr = "老人控除"
            Case Else
                retstr = "なし"
        End Select

        Return retstr
    End Function

End Module
