''' <summary>
''' Supplies the choices for two pickers: one for documents that prove the individual number and one
''' for documents that prove identity. Each choice is an stKakunin pair of numeric code and label,
''' held in a fixed array. The SetCombo methods clear a ComboBox and fill it from one array, and
''' GetComboKakunin reads back the selected entry.
''' </summary>
Module ModuleMyNumberKakunin

    ''' <summary>個人番号確認書類の種類</summary>
    Public Enum enumNumberKakunin

        ''' <summary>個人番号記載の住民票、住民票記載事項証明書</summary>
        ''' <remarks></remarks>
        JuminHyou = 3
        ''' <summary>個人番号通知カード</summary>
        ''' <remarks></remarks>
        MyNumberTutiCard = 2
        ''' <summary>個人番号カードの表・裏面のコピー</summary>
        ''' <remarks></remarks>
        MyNumberCard = 1

    End Enum

    ''' <summary>本人確認書類の種類</summary>
    Public Enum enumMimotoKakunin

        '1 :運転免許証
        UntenMenkyo = 1               '運転免許証
        '2 :パスポート
        PassPort                      'パスポート
        '3 :障害者手帳
        SyougaisyaNote                '障害者手帳
        '4 :在留カード
        ZairyuCard                    '在留カード
        '5 :学生証
        GakuseiCard                   '学生証
        '6 :その他身分証明書
        Sonota                        'その他身分証明書
        '7 :写真付き身分証明書なし
        NoMibunSyoumei                '写真付き身分証明書なし

    End Enum

    ''' <summary>個人番号確認種類構造体</summary>
    Public Structure stKakunin

        ''' <summary>
        ''' Holds the enum value as a plain Integer, so both enums can share this structure. The
        ''' code becomes the value of the combo item.
        ''' </summary>
        Dim ID As Integer
        Dim Name As String

        Public Sub New(ByVal _id As Integer, _
                       ByVal _name As String)

            ID = _id
            Name = _name

        End Sub

    End Structure

    ''' <summary>
    ''' Listed in ascending code order 1, 2, 3, which differs from the enum's declaration order.
    ''' Combo indexes follow this array, not the enum.
    ''' </summary>
    Public NumberKakuninList() As stKakunin = {
                                               New stKakunin(enumNumberKakunin.MyNumberCard, "個人番号カードの表・裏面のコピー"), _
                                               New stKakunin(enumNumberKakunin.MyNumberTutiCard, "個人番号通知カード"), _
                                               New stKakunin(enumNumberKakunin.JuminHyou, "個人番号記載の住民票・住民票記載事項証明書") _
                                              }

    ''' <summary>
    ''' Codes run from 1 to 7 in the same order as the array, so in this list the combo index plus 1
    ''' equals the code.
    ''' </summary>
    Public MimotoKakuninList() As stKakunin = {
                                                New stKakunin(enumMimotoKakunin.UntenMenkyo, "運転免許証"), _
                                                New stKakunin(enumMimotoKakunin.PassPort, "パスポート"), _
                                                New stKakunin(enumMimotoKakunin.SyougaisyaNote, "障害者手帳"), _
                                                New stKakunin(enumMimotoKakunin.ZairyuCard, "在留カード"), _
                                                New stKakunin(enumMimotoKakunin.GakuseiCard, "学生証"), _
                                                New stKakunin(enumMimotoKakunin.Sonota, "その他身分証明書"), _
                                                New stKakunin(enumMimotoKakunin.NoMibunSyoumei, "写真付き身分証明書なし") _
                                              }

    ''' <summary>
    ''' 個人番号確認コンボボックスにデータをセットする
    ''' </summary>
    ''' <param name="combo">対象のコンボボックス</param>
    ''' <remarks></remarks>
    Public Sub SetComboNumberKakunin(ByVal combo As System.Windows.Forms.ComboBox)
        ' Clearing first keeps repeated calls from duplicating entries.
        combo.Items.Clear()

        For cnt As Integer = 0 To NumberKakuninList.Length - 1
            Dim kakunin As stKakunin = NumberKakuninList(cnt)
            ' The display text puts the code in front of the label, for example "1 :
            ' 個人番号カードの表・裏面のコピー", and the code itself is stored as the item value.
            combo.Items.Add(New ModuleComboListBox.ComboItem(kakunin.ID & " : " & kakunin.Name, _
                                                             kakunin.ID, _
                                                             ""))
        Next

    End Sub

    ''' <summary>
    ''' 選択された個人番号確認書類を返す
    ''' </summary>
    ''' <param name="combo">個人番号確認コンボボックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboKakunin(ByVal combo As System.Windows.Forms.ComboBox) As ModuleComboListBox.ComboItem
        Dim item As ModuleComboListBox.ComboItem = Nothing

        ' With no selection SelectedIndex is -1 and the function returns Nothing, so callers must
        ' check for it. The cast expects the combo to hold ComboItem objects, as both SetCombo
        ' methods here add, so the function also works on the identity-document combo.
        If combo.SelectedIndex >= 0 Then
            item = CType(combo.Items.Item(combo.SelectedIndex), ModuleComboListBox.ComboItem)
        End If

        Return item
    End Function

    ''' <summary>
    ''' 本人確認書類コンボボックスにデータをセットする
    ''' </summary>
    ''' <param name="combo">対象のコンボボックス</param>
    ''' <remarks></remarks>
    Public Sub SetComboMimotoKakunin(ByVal combo As System.Windows.Forms.ComboBox)
        combo.Items.Clear()

        For cnt As Integer = 0 To MimotoKakuninList.Length - 1
            Dim kakunin As stKakunin = MimotoKakuninList(cnt)
            ' Uses the same "code : label" format as the individual-number combo, for example "7 :
            ' 写真付き身分証明書なし".
            combo.Items.Add(New ModuleComboListBox.ComboItem(kakunin.ID & " : " & kakunin.Name, _
                                                             kakunin.ID, _
                                                             ""))
        Next

    End Sub
End Module
