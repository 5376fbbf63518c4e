''' <summary>
''' Holds the fixed あり/なし choices as ID and name pairs and moves them into and out of a ComboBox.
''' SetComboDoukyo fills the box in DoukyoList order, so SetComboDoukyoIndex can return a stored
''' ID's list position as the combo index. GetComboDoukyo reads the selected ComboItem back.
''' </summary>
Module ModuleDoukyo

    Public Structure stDoukyo
        Public ID As enumDoukyo
        Public Name As String

        Public Sub New(_id As Integer, _name As String)
            ID = _id
            Name = _name
        End Sub

    End Structure

    Public Enum enumDoukyo
        Ari = 1
        Nasi = 0
    End Enum

    ''' <summary>
    ''' Array order is combo order: Ari is index 0 and Nasi is index 1.
    ''' </summary>
    Public DoukyoList As stDoukyo() = New stDoukyo() _
        {
            New stDoukyo(enumDoukyo.Ari, "あり"), _
            New stDoukyo(enumDoukyo.Nasi, "なし")
        }

    Public Sub SetComboDoukyo(combo As ComboBox)
        combo.Items.Clear()
        For i As Integer = 0 To DoukyoList.Length - 1
            Dim itm As stDoukyo = DoukyoList(i)
            combo.Items.Add(New ModuleComboListBox.ComboItem(itm.Name, itm.ID, ""))
        Next
    End Sub

    Public Function SetComboDoukyoIndex(value As Integer) As Integer
        ' Stays -1 when no entry has the value, such as 5; assigned to SelectedIndex, that selects
        ' nothing.
        SetComboDoukyoIndex = -1
        For i As Integer = 0 To DoukyoList.Length - 1
            Dim itm As stDoukyo = DoukyoList(i)
            If itm.ID = value Then
                SetComboDoukyoIndex = i
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' 同居コンボよりComboItem情報の取得
    ''' </summary>
    Public Function GetComboDoukyo(combo As ComboBox) As ModuleComboListBox.ComboItem
        GetComboDoukyo = Nothing
        If combo.SelectedIndex < 0 Then
            Exit Function
        End If
        GetComboDoukyo = combo.Items(combo.SelectedIndex)
    End Function

End Module
