''' <summary>
''' Maps operation codes from ModuleShare.enumOperation to display names. OperationList is the one
''' table behind both the name lookup and the filter ComboBox. An operation missing from it gets no
''' name and no combo entry.
''' </summary>
Public Module ModuleOperation

    ''' <summary>操作定数構造体</summary>
    Public Structure stOperation
        ''' <summary>操作タイプ</summary>
        Dim OperationType As ModuleShare.enumOperation
        '''<summary>操作名称</summary>
        Dim OperationName As String

        ''' <summary>新規作成</summary>
        ''' <param name="_type">作成する内容</param>
        ''' <param name="_name">操作名称</param>
        ''' <remarks></remarks>
        Public Sub New(_type As ModuleShare.enumOperation, _
                       ByVal _name As String)

            OperationType = _type
            OperationName = _name

        End Sub

    End Structure

    ''' <summary>すべての操作定数リスト</summary>
    Public OperationList() As stOperation = {
                                             New stOperation(ModuleShare.enumOperation.Login, "ログイン"), _
                                             New stOperation(ModuleShare.enumOperation.OpenSyokuin, "職員編集"), _
                                             New stOperation(ModuleShare.enumOperation.NewSyokuinEnd, "職員新規登録"), _
                                             New stOperation(ModuleShare.enumOperation.EditSyokuinEnd, "職員編集登録"), _
                                             New stOperation(ModuleShare.enumOperation.DeleteSyokuinEnd, "職員削除"),
                                             New stOperation(ModuleShare.enumOperation.TaisyokuSyokuin, "退職管理"), _
                                             New stOperation(ModuleShare.enumOperation.SaveUser, "ユーザー登録"), _
                                             New stOperation(ModuleShare.enumOperation.LogOut, "ログアウト")
                                            }

    ''' <summary>
    ''' 操作から操作名称を返す
    ''' </summary>
    ''' <param name="value">変換する操作名称のコード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StrOperation(ByVal value As Integer) As String
        ' The empty string is returned when the code is not in OperationList. For example, 21
        ' (TaisyokuListPrint) and 22 (TaisyokuHaiki) exist in the enum but have no entry, so both
        ' yield "".
        Dim strRtn As String = ""

        For Each item As stOperation In OperationList

            ' The scan is linear and the first match wins, so if a code appeared twice the earlier
            ' name would always be returned.
            If CInt(item.OperationType) = value Then
                strRtn = item.OperationName
                Exit For
            End If

        Next

        Return strRtn
    End Function

    ''' <summary>
    ''' 操作コンボボックスに値をセットする
    ''' </summary>
    ''' <param name="combo">操作コンボボックス</param>
    ''' <remarks></remarks>
    Public Sub SetComboOperation(ByVal combo As System.Windows.Forms.ComboBox)

        ' The list is rebuilt from scratch. The first item added carries the value -1, which no
        ' enumOperation member uses, so it cannot be confused with a real operation.
        combo.Items.Clear()

        '第１番目にすべて
        combo.Items.Add(New ModuleComboListBox.ComboItem("すべての履歴", -1, ""))


        ' Because of that first entry, each operation sits at its OperationList index plus 1. The
        ' stored value is the integer code, for example 12 for EditSyokuinEnd.
        For cnt As Integer = 0 To OperationList.Length - 1
            Dim operation As stOperation = OperationList(cnt)
            combo.Items.Add(New ModuleComboListBox.ComboItem(operation.OperationName, CInt(operation.OperationType), ""))
        Next

    End Sub


End Module
