' Defines the enumAutoHaiki choices shown in a ComboBox, with one helper that fills the box and
' another that selects an item by its stored ID.
Imports VB = Microsoft.VisualBasic

Module ModuleHaiki

    Public Const HAIKI_KASAN As Integer = 5

    Public Enum enumAutoHaiki
        None
        StartUp
        Shutdown
        NenjiKousin
    End Enum

    Public Structure stAutoHaiki
        Public ID As Integer
        Public Name As String

        Public Sub New(_id As Integer, _name As String)
            ID = _id
            Name = _name
        End Sub

    End Structure

    ''' <summary>
    ''' NenjiKousin has no entry here, so it never appears in the combo.
    ''' </summary>
    Public AutoHaikiList() As stAutoHaiki _
        = New stAutoHaiki() {New stAutoHaiki(enumAutoHaiki.None, "なし"),
                             New stAutoHaiki(enumAutoHaiki.StartUp, "システム起動時"),
                             New stAutoHaiki(enumAutoHaiki.Shutdown, "システム終了時")}

    Public Sub SetComboBoxAutoHaiki(combo As ComboBox)
        combo.Items.Clear()
        For i As Integer = 0 To AutoHaikiList.Length - 1
            Dim itm As stAutoHaiki = AutoHaikiList(i)
            combo.Items.Add(New ModuleComboListBox.ComboItem(itm.Name, itm.ID, ""))
        Next
    End Sub

    Public Sub SetComboHaikiIndex(combo As ComboBox, ItemData As Integer)
        ' Searches the combo's own items, so it works after SetComboBoxAutoHaiki; with no match,
        ' the current selection is kept.
        For i As Integer = 0 To combo.Items.Count - 1
            Dim itm As ModuleComboListBox.ComboItem = combo.Items(i)
            If itm.Data = ItemData Then
                combo.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

End Module
