''' <summary>
''' Item types pair display text with integer data and optional extra text for ComboBox, ListBox and
''' DataGridView use. CustomComboBoxCell stores a ComboCellItem as the cell value and shows it
''' through ComboCellItem.ToString as padded "data:text". ParseFormattedValue turns edited text back
''' into an item with FromFormatted. InitializeEditingControl selects the list entry whose text
''' equals that string. For the round trip to work, the cell's items must be ComboCellItem objects
''' whose ToString output matches the formatted value.
''' </summary>
Public Module ModuleComboListBox

#Region "ComboBox/ListBox用Classと拡張"

    ''' <summary>
    ''' Controls display ToString, so only Text appears in the list while Data and OptionText ride
    ''' along with the item.
    ''' </summary>
    Public Class ComboItem
        Public Text As String
        Public Data As Integer
        Public OptionText As String

        Public Overrides Function ToString() As String
            Return Text
        End Function

        Public Sub New(ByVal _text As String, ByVal _data As Integer, Optional ByVal _optiontext As String = "")
            Text = _text
            Data = _data
            OptionText = _optiontext
        End Sub

        ''' <summary>
        ''' Parses the "data:text" form, e.g. "5:Red" gives Text "Red" and Data 5; Nothing, a
        ''' missing colon, more than one colon or a non-integer prefix all give Nothing, and
        ''' OptionText is left empty.
        ''' </summary>
        Public Shared Function FromFormatted(ByVal value As String) As ComboItem
            If value IsNot Nothing Then
                Dim num As Integer
                Dim items As String() = value.Split(":"c)
                If items.Length = 2 AndAlso Integer.TryParse(items(0), num) Then
                    Return New ComboItem(items(1), CType(items(0), Integer))
                End If
            End If
            Return Nothing
        End Function
    End Class

    Public Class ComboCellItem
        Public Text As String
        Public Data As Integer
        Public OptionText As String

        Public Sub New(ByVal _text As String, ByVal _data As Integer, Optional ByVal _optiontext As String = "")
            Text = _text
            Data = _data
            OptionText = _optiontext
        End Sub

        Public Overrides Function ToString() As String
            ' Pads Data to at least two characters, so Data 3 with Text "Red" gives " 3:Red", 12
            ' gives "12:Red", and wider numbers are kept whole.
            Return String.Format("{0,2}:{1}", Data, Text)
        End Function

        ''' <summary>
        ''' Reverses ToString: " 3:Red" splits into " 3" and "Red", and TryParse's default style
        ''' accepts the leading space, giving Data 3. A Text containing a colon splits into more
        ''' than two parts and yields Nothing. OptionText is not restored.
        ''' </summary>
        Public Shared Function FromFormatted(ByVal value As String) As ComboCellItem
            If value IsNot Nothing Then
                Dim num As Integer
                Dim items As String() = value.Split(":"c)
                If items.Length = 2 AndAlso Integer.TryParse(items(0), num) Then
                    Return New ComboCellItem(items(1), CType(items(0), Integer))
                End If
            End If
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Value-type counterpart of ComboItem, so assigning or adding it copies all three fields.
    ''' </summary>
    Public Structure ListItem
        Public Text As String
        Public Data As Integer
        Public OptionText As String

        Public Overrides Function ToString() As String
            Return Text
        End Function

        Public Sub New(ByVal st As String, ByVal it As Integer, Optional ByVal st_1 As String = "")
            Text = st
            Data = it
            OptionText = st_1
        End Sub
    End Structure

    Public Class CustomComboBoxCell
        Inherits DataGridViewComboBoxCell

        Public Sub New()
            Me.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
            Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        End Sub

        ''' <summary>
        ''' Non-string input becomes Nothing through TryCast and FromFormatted then returns Nothing,
        ''' so unparseable text stores Nothing in the cell.
        ''' </summary>
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim str As String = TryCast(formattedValue, String)
            Return ComboCellItem.FromFormatted(str)
        End Function

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object
            ' Only a ComboCellItem value is shown, as its padded "data:text" string; any other
            ' value, including Nothing, formats as Nothing.
            Dim item As ComboCellItem = TryCast(value, ComboCellItem)
            If item IsNot Nothing Then
                Return If(value Is Nothing, "", item.ToString())
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Mono's editing control selects the item equal to the formatted text, and no ComboCellItem
        ''' equals a string: it showed nothing and left the cell Nothing. The item is found by its text.
        ''' </summary>
        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle)
            ' The base call runs first so the editing control exists and holds the cell's items
            ' before the selection is changed.
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim combo As ComboBox = CType(Me.DataGridView.EditingControl, ComboBox)
            ' FindStringExact ignores case and returns -1 when no entry matches, which leaves the
            ' control with no selection.
            combo.SelectedIndex = combo.FindStringExact(CStr(initialFormattedValue))
        End Sub
    End Class

#End Region

End Module
