''' <summary>
''' Defines the three disability categories and feeds them to pickers, with SyougaiList as the one
''' source. Two SetComboSyougai overloads fill a form ComboBox or a grid combo column with ComboItem
''' entries that hold a name and a numeric ID. SetComboSyougaiIndex turns a stored ID back into a
''' list position, and GetComboSyougai reads the selection.
''' </summary>
Module ModuleSyougai

#Region "障害者区分"

    ''' <summary>障害者区分</summary>
    Public Enum enumSyougai
        ''' <summary>対象外</summary>
        TaisyouGai = 0
        ''' <summary>一般</summary>
        Ippan = 1
        ''' <summary>特別</summary>
        Tokubetu = 2
    End Enum

    ''' <summary>障害者区分構造体</summary>
    Public Structure stSyougai

        ''' <summary>変数障害者区分ID</summary>
        Dim ID As enumSyougai
        ''' <summary>変数障害者区分名</summary>        
        Dim Name As String

        ''' <summary>新規構造体の作成</summary>
        ''' <param name="_id">作成する内容</param>
        ''' <param name="_name"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _id As Integer, _
                       ByVal _name As String)

            ' The Integer is cast with no range check, so any number becomes an enumSyougai value,
            ' even one outside 0 to 2.
            ID = CType(_id, enumSyougai)
            Name = _name
        End Sub
    End Structure

    ''' <summary>障害者区分定数リスト</summary>
    Public SyougaiList() As stSyougai = {
                                         New stSyougai(enumSyougai.TaisyouGai, "対象外"), _
                                         New stSyougai(enumSyougai.Ippan, "一般"), _
                                         New stSyougai(enumSyougai.Tokubetu, "特別")
                                        }

    ''' <summary>
    ''' コンボボックスに障害者区分を追加
    ''' </summary>
    ''' <param name="combo">障害者区分コンボボックス</param>
    ''' <remarks></remarks>
    Public Sub SetComboSyougai(ByVal combo As System.Windows.Forms.ComboBox)
        ' Clearing first keeps repeated calls from duplicating entries.
        combo.Items.Clear()
        '追加
        For cnt As Integer = 0 To SyougaiList.Length - 1
            Dim syougai As stSyougai = SyougaiList(cnt)
            combo.Items.Add(New ModuleComboListBox.ComboItem(syougai.Name, CInt(syougai.ID), ""))
        Next
    End Sub

    ''' <summary>
    ''' データグリッドビューのコンボボックスカラムに障害者区分を追加
    ''' </summary>
    ''' <param name="combo">障害者区分データグリッドコンボボックス</param>
    ''' <remarks></remarks>
    Public Sub SetComboSyougai(ByVal combo As System.Windows.Forms.DataGridViewComboBoxColumn)
        ' Fills a DataGridView column with the same ComboItem entries as the form combo, so both
        ' pickers list the same names and values.
        combo.Items.Clear()
        '追加
        For cnt As Integer = 0 To SyougaiList.Length - 1
            Dim syougai As stSyougai = SyougaiList(cnt)
            combo.Items.Add(New ModuleComboListBox.ComboItem(syougai.Name, CInt(syougai.ID), ""))
        Next
    End Sub

    ''' <summary>
    ''' コンボボックスに変数値をセットする
    ''' </summary>
    ''' <param name="value">該当する障害者区分ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetComboSyougaiIndex(ByVal value As Integer) As Integer
        ' The result is -1 when value matches no ID, which is the ComboBox.SelectedIndex value for
        ' no selection.
        Dim index As Integer = -1

        For cnt As Integer = 0 To SyougaiList.Length - 1
            Dim targetvalue As stSyougai = SyougaiList(cnt)

            ' The list is searched rather than using value as an index, so the result follows list
            ' order. With the current list, ID and position are the same, for example Tokubetu (2)
            ' gives index 2.
            If CInt(targetvalue.ID) = value Then
                index = cnt
                Exit For
            End If
        Next

        Return index
    End Function

    ''' <summary>
    ''' Returns Nothing when nothing is selected. The cast expects the items added by
    ''' SetComboSyougai.
    ''' </summary>
    Public Function GetComboSyougai(ByVal combo As System.Windows.Forms.ComboBox) As ModuleComboListBox.ComboItem

        '戻り値
        Dim item As ModuleComboListBox.ComboItem = Nothing
        '変数を選択しているか判断
        If combo.SelectedIndex >= 0 Then
            '選択があったのなら
            item = CType(combo.Items.Item(combo.SelectedIndex), ModuleComboListBox.ComboItem)
        End If
        Return item

    End Function

    Public Function GetComboSyougai(ByVal combo As System.Windows.Forms.DataGridViewComboBoxCell) As stSyougai

        Return New stSyougai

    End Function

#End Region

End Module
