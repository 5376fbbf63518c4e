''' <summary>
''' Fills the elderly-spouse category combo box from a fixed two-entry table, maps a stored category
''' ID back to a combo position, reads the selected item, and turns deduction category codes into
''' report labels. SetComboHaigusyaRoujinKubun adds entries in table order, so an index from
''' SetComboHaigusyaRoujinIndex matches a combo position only when that combo was filled from the
''' same table. The two print-name functions take plain Integers, so any value outside their enum
''' falls through to a catch-all label.
''' </summary>
Module ModuleHaigusya

    ''' <summary> 控除区分 </summary>
    Public Enum enumHaigusyaKoujo
        ''' <summary>
        ''' None is 0 and has no case of its own in GetHaigusyaPrintName, so it gets the catch-all
        ''' label.
        ''' </summary>
        None
        NoHaigusyaKoujo
        HaigusyaKoujo
        TokubetsuKoujo
        DouituSeikei
    End Enum

    ''' <summary> 給与控除区分 </summary>
    Public Enum enumKyuyoHaigusyaKoujo
        ''' <summary>
        ''' None is 0 and likewise falls to the catch-all label in GetKyuyoHaigusyaPrintName.
        ''' </summary>
        None
        NoHaigusyaKoujo
        HaigusyaKoujo
        Roujin
    End Enum

    ''' <summary>
    ''' Ippan is 0 and Roujin is 1, so GetHaigusyaPrintName's default RoujinKoujo of 0 means Ippan.
    ''' </summary>
    Public Enum enumHaigusyaRoujinKubun
        Ippan
        Roujin
    End Enum

    Public Structure stHaigusyaRoujinKubun
        Public ID As enumHaigusyaRoujinKubun
        Public Name As String

        ''' <summary>
        ''' Takes an Integer and converts it to the enum without a range check.
        ''' </summary>
        Public Sub New(_id As Integer, _name As String)
            ID = _id
            Name = _name
        End Sub

    End Structure

    ''' <summary>
    ''' SetComboHaigusyaRoujinIndex returns positions in this array. Positions equal IDs here (0 and
    ''' 1) only because of the order.
    ''' </summary>
    Public HaigusyaRoujinKubunList As stHaigusyaRoujinKubun() = New stHaigusyaRoujinKubun() _
        {
            New stHaigusyaRoujinKubun(enumHaigusyaRoujinKubun.Ippan, "その他（一般）"), _
            New stHaigusyaRoujinKubun(enumHaigusyaRoujinKubun.Roujin, "老人")
        }

    Public Sub SetComboHaigusyaRoujinKubun(combo As ComboBox)
        ' Clearing first keeps repeated calls from adding the entries twice.
        combo.Items.Clear()
        For i As Integer = 0 To HaigusyaRoujinKubunList.Length - 1
            Dim itm As stHaigusyaRoujinKubun = HaigusyaRoujinKubunList(i)
            ' Each item gets the entry's name and enum ID, with an empty third argument.
            combo.Items.Add(New ModuleComboListBox.ComboItem(itm.Name, itm.ID, ""))
        Next
    End Sub

    ''' <summary>
    ''' Returns -1 when no entry has this ID.
    ''' </summary>
    Public Function SetComboHaigusyaRoujinIndex(value As Integer) As Integer
        SetComboHaigusyaRoujinIndex = -1
        For i As Integer = 0 To HaigusyaRoujinKubunList.Length - 1
            Dim itm As stHaigusyaRoujinKubun = HaigusyaRoujinKubunList(i)
            ' The first match wins. For example, value 1 gives index 1, and value 5 gives -1.
            If itm.ID = value Then
                SetComboHaigusyaRoujinIndex = i
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' 控除条件コンボよりComboItem情報の取得
    ''' </summary>
    Public Function GetComboHaigusyaRoujinKubun(combo As ComboBox) As ModuleComboListBox.ComboItem
        ' Nothing when no item is selected.
        GetComboHaigusyaRoujinKubun = Nothing
        If combo.SelectedIndex < 0 Then
            Exit Function
        End If
        ' Items holds Object, so this assignment relies on implicit conversion to ComboItem.
        GetComboHaigusyaRoujinKubun = combo.Items(combo.SelectedIndex)
    End Function

    ''' <summary>
    ''' 控除区分と老人控除区分からレポート用の表示名を返す
    ''' </summary>
    ''' <param name="haigusya">控除区分</param>
    ''' <param name="RoujinKoujo">老人控除区分</param>
    ''' <returns>レポート用の表示名</returns>
    Public Function GetHaigusyaPrintName(haigusya As Integer, Optional RoujinKoujo As Integer = 0) As String
        GetHaigusyaPrintName = ""
        Select Case haigusya
            Case enumHaigusyaKoujo.NoHaigusyaKoujo
                GetHaigusyaPrintName = "控除なし"
            Case enumHaigusyaKoujo.HaigusyaKoujo
                ' RoujinKoujo matters only here. For example, (2, 1) gives 老人控除 and (2, 0) gives
                ' 控除あり.
                If RoujinKoujo = enumHaigusyaRoujinKubun.Roujin Then
                    GetHaigusyaPrintName = "老人控除"
                Else
                    GetHaigusyaPrintName = "控除あり"
                End If
            Case enumHaigusyaKoujo.TokubetsuKoujo
                GetHaigusyaPrintName = "特別控除"
            Case enumHaigusyaKoujo.DouituSeikei
                GetHaigusyaPrintName = "同一生計"
            ' Covers None (0) and any unknown code.
            Case Else
                GetHaigusyaPrintName = "なし"
        End Select
    End Function

    ''' <summary>
    ''' 給与控除区分からレポート用の表示名を返す
    ''' </summary>
    ''' <param name="haigusya">給与控除区分</param>
    ''' <returns>レポート用の表示名</returns>
    Public Function GetKyuyoHaigusyaPrintName(haigusya As Integer) As String
        GetKyuyoHaigusyaPrintName = ""
        Select Case haigusya
            ' Here elderly status is its own code (3), not a second argument as in
            ' GetHaigusyaPrintName.
            Case enumKyuyoHaigusyaKoujo.NoHaigusyaKoujo
                GetKyuyoHaigusyaPrintName = "控除なし"
            Case enumKyuyoHaigusyaKoujo.HaigusyaKoujo
                GetKyuyoHaigusyaPrintName = "控除あり"
            Case enumKyuyoHaigusyaKoujo.Roujin
                GetKyuyoHaigusyaPrintName = "老人控除"
            Case Else
                GetKyuyoHaigusyaPrintName = "なし"
        End Select
    End Function

End Module
