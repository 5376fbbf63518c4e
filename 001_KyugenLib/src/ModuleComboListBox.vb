' Item types that pair display text with an integer value for combo and list boxes, plus a
' DataGridView combo cell that edits ComboCellItem values. The cell shows each item through
' ComboCellItem.ToString as value, colon, text. It parses typed text back with FromFormatted, so
' Data and Text survive the round trip as long as the text has no colon. ComboItem and ListItem
' show only Text, keeping Data behind the displayed string.
Imports System.Windows.Forms
Imports System.Windows
Imports System.ComponentModel

Public Module ModuleComboListBox

#Region "Class: ComboItem"
    ' ComboBox に項目として表示する文字列と値のリストを格納するためのクラス。文字列と値を両方保持できるようになっている。
    Public Class ComboItem
        Public Text As String
        Public Data As Integer
        Public OptionText As String

        ''' <summary>
        ''' A combo box lists the item by this text, while Data carries the value behind it.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
        ' コンストラクタ
        Public Sub New(ByVal _text As String, ByVal _data As Integer, Optional ByVal _optiontext As String = "")
            Me.Text = _text
            Me.Data = _data
            Me.OptionText = _optiontext
        End Sub

        ' "値：文字列" のフォーマットで表された文字列から ComboItem インスタンスを生成します
        ' 値部分が数字でない、またはフォーマットに従った文字列でない場合は null (Nothing) を返します
        Public Shared Function FromFormatted(ByVal value As String) As ComboItem
            If Not value Is Nothing Then
                ' Only the ASCII colon splits: "3:Red" gives {"3","Red"}, while a full-width colon
                ' leaves one piece and so returns Nothing.
                Dim a As String() = value.Split(New Char() {":"c})

                Dim c As Integer
                ' Exactly two pieces are required: "3:a:b" gives three and returns Nothing, while
                ' "3:" gives an item with empty Text and Data 3.
                If a.Length = 2 AndAlso Integer.TryParse(a(0), c) Then
                    Return New ComboItem(a(1), CInt(a(0)), "")
                End If
            End If

            Return Nothing
        End Function

    End Class
#End Region

#Region "Class: ComboCellItem"
    Public Class ComboCellItem
        'ComboBox に項目として表示する文字列と値のリストを格納するためのクラス。文字列と値を両方保持できるようになっている。
        Public Text As String
        Public Data As Integer
        Public OptionText As String

        Public Overrides Function ToString() As String
            ' Pads the value to two characters, so Data 7 with Text "Red" shows as " 7:Red".
            ' FromFormatted accepts the leading space because Integer.TryParse allows surrounding
            ' whitespace.
            Return String.Format("{0,2}:{1}", Data, Text)
        End Function
        ' コンストラクタ
        Public Sub New(ByVal _text As String, ByVal _data As Integer, Optional ByVal _optiontext As String = "")
            Me.Text = _text
            Me.Data = _data
            Me.OptionText = _optiontext
        End Sub

        ' "値：文字列" のフォーマットで表された文字列から ComboItem インスタンスを生成します
        ' 値部分が数字でない、またはフォーマットに従った文字列でない場合は null (Nothing) を返します
        Public Shared Function FromFormatted(ByVal value As String) As ComboCellItem
            If Not value Is Nothing Then
                Dim a As String() = value.Split(New Char() {":"c})

                Dim c As Integer
                If a.Length = 2 AndAlso Integer.TryParse(a(0), c) Then
                    Return New ComboCellItem(a(1), CInt(a(0)), "")
                End If
            End If

            Return Nothing
        End Function

    End Class
#End Region

#Region "Class: CustomComboBoxCell"
    ' DataGridViewComboBoxCell を継承して、値と文字列を分けて表示できるカスタムセルクラスです
    Public Class CustomComboBoxCell
        Inherits DataGridViewComboBoxCell

        ''' <summary>
        ''' Every cell of this type starts with a ComboBox-style editor and Popup flat style.
        ''' </summary>
        Public Sub New()
            ' 通常の DataGridViewComboBoxCell と異なり、値と文字列を別にしたいか
            ' Everett のままにしたいか、選択肢で選べるようになっていますが、
            ' このサンプルプログラムでは Combo スタイルの ComboBox 型に固定します
            DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox

            ' さらに各コントロールは Popup 型に固定します
            FlatStyle = FlatStyle.Popup
        End Sub

        ' オーバーライドメソッド
        ' 値と文字列を分けて設定するため、たとえば以下のような関数で変換します
        ' 今回は ComboItem クラスという ComboBox アイテムクラスを作成しました
        Public Overrides Function ParseFormattedValue( _
            ByVal formattedValue As Object, _
            ByVal cellStyle As DataGridViewCellStyle, _
            ByVal formattedValueTypeConverter As TypeConverter, _
            ByVal valueTypeConverter As TypeConverter) As Object

            ' もし入力された formattedValue が String 型だったら ComboCellItem.FromFormatted 関数
            ' でパースし、ComboCellItem インスタンスに変換します
            Dim s As String = TryCast(formattedValue, String)
            ' A non-string input becomes Nothing through TryCast, and FromFormatted then returns
            ' Nothing, as it does for malformed text, so parsing yields Nothing rather than an
            ' exception.
            Return ComboCellItem.FromFormatted(s)
        End Function

        ' オーバーライドメソッド
        ' ComboCellItem クラスから型に逆変換します
        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
            ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object

            ' Anything other than a ComboCellItem, including Nothing or a bare Integer, formats to
            ' Nothing.
            Dim item As ComboCellItem = TryCast(value, ComboCellItem)
            If Not item Is Nothing Then
                'item.ToString が ComboBox 内に表示される文字列となります
                If Not value Is Nothing Then
                    ' This " 7:Red" style string is exactly what ParseFormattedValue reads back.
                    Return item.ToString()
                Else
                    Return ""
                End If
            End If


            Return Nothing
        End Function

    End Class
#End Region

#Region "Structure: ListItem"

    ''' <summary>
    ''' Value-type counterpart of ComboItem: assignment copies all three fields, and a default
    ''' instance has Text Nothing, so its ToString returns Nothing.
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

#End Region

End Module
