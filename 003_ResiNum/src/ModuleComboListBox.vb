' Defines item structures for combo boxes and list boxes that carry an integer and an optional
' extra string alongside the display text.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO

Module ModuleComboListBox
    Structure ComboItem
        Dim Text As String         '表示テキスト
        Dim Data As Integer    '表示テキストに対するデータ
        Dim OptionText As String    '表示テキストに対するデータ
        ''' <summary>
        ''' The controls display an item through ToString, so only Text is shown; Data and
        ''' OptionText travel with it for lookup.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
        ''' <summary>
        ''' OptionText defaults to an empty string when the third argument is omitted.
        ''' </summary>
        Public Sub New(ByVal st As String, ByVal it As Integer, Optional ByVal st_1 As String = "")
            Me.Text = st
            Me.Data = it
            Me.OptionText = st_1
        End Sub
    End Structure
    Structure ListItem
        Dim Text As String       '表示テキスト
        Dim Data As Integer      '表示テキストに対するデータ
        Dim OptionText As String '表示テキストに対するサービス内容
        Public Overrides Function ToString() As String
            Return Text
        End Function
        Public Sub New(ByVal st As String, ByVal it As Integer, Optional ByVal st_1 As String = "")
            Me.Text = st
            Me.Data = it
            Me.OptionText = st_1
        End Sub
    End Structure

End Module
