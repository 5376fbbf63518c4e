''' <summary>
''' Controls which authority levels a logged-in user may assign on the user registration screen.
''' UserAuthList holds the levels that can be assigned, in rising order. SetComboUserAuth offers the
''' first one, two or three of them, depending on the current user's authority and on whether a user
''' is being added or edited. GetUserAuthName maps a stored level back to its label.
''' </summary>
Public Module ModuleUserAuth

    ''' <summary>ユーザー登録画面用編集モード</summary>
    Public Enum enumEditMode

        ''' <summary>新規モード</summary>
        AddNew = 0
        ''' <summary>編集モード</summary>
        Edit

    End Enum

    ''' <summary>ユーザー認証構造体</summary>
    Public Structure stUserAuth

        'ユーザーID
        Dim ID As Integer
        '名前
        Dim Name As String

        '新規作成
        Public Sub New(_id As Integer, _
                       ByVal _name As String)

            ID = _id
            Name = _name

        End Sub

    End Structure

    ''' <summary>
    ''' Order matters: the loops below take the first one, two or three entries, so General (index
    ''' 0), Admin (1) and System (2) must stay in this order.
    ''' </summary>
    Public UserAuthList() As stUserAuth = {
                                            New stUserAuth(ModuleShare.enumUserAuth.GeneralUser, "一般事務ユーザー"), _
                                            New stUserAuth(ModuleShare.enumUserAuth.AdminUser, "個人番号管理ユーザー"), _
                                            New stUserAuth(ModuleShare.enumUserAuth.SystemUser, "システム管理ユーザー")
                                          }

    ''' <summary>
    ''' ユーザー認証コンボボックスにデータをセットする
    ''' </summary>
    ''' <param name="combo">ユーザー認証コンボボックス</param>
    ''' <param name="EditMode">編集モード</param>
    ''' <remarks></remarks>
    Public Sub SetComboUserAuth(ByVal combo As System.Windows.Forms.ComboBox, _
                                ByVal EditMode As enumEditMode)
        ' The combo is cleared before the authority check, so a current user of None or
        ' GeneralUser level matches neither branch and ends with an empty combo.
        combo.Items.Clear()

        '管理者ログインの場合、一般ユーザーと管理者を編集できる
        '新規は一般ユーザーしか作成できない
        If ModuleLogUser.LogUser.UserAuth = ModuleShare.enumUserAuth.AdminUser Then
            If EditMode = enumEditMode.AddNew Then
                For cnt As Integer = 0 To 0
                    Dim auth As stUserAuth = UserAuthList(cnt)
                    combo.Items.Add(New ModuleComboListBox.ComboItem(auth.Name, auth.ID, ""))
                Next
            Else
                For cnt As Integer = 0 To 1
                    Dim auth As stUserAuth = UserAuthList(cnt)
                    combo.Items.Add(New ModuleComboListBox.ComboItem(auth.Name, auth.ID, ""))
                Next
            End If

            'System/Specialの場合
        ElseIf ModuleLogUser.LogUser.UserAuth >= ModuleShare.enumUserAuth.SystemUser Then
            ' Reached for SystemUser (3) and SpecialUser (4) through the enum's numeric order.
            ' Adding offers general and admin; editing offers all three levels.
            If EditMode = enumEditMode.AddNew Then
                For cnt As Integer = 0 To 1
                    Dim auth As stUserAuth = UserAuthList(cnt)
                    combo.Items.Add(New ModuleComboListBox.ComboItem(auth.Name, auth.ID, ""))
                Next
            Else
                For cnt As Integer = 0 To 2
                    Dim auth As stUserAuth = UserAuthList(cnt)
                    combo.Items.Add(New ModuleComboListBox.ComboItem(auth.Name, auth.ID, ""))
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' ユーザー認証IDから認証名称を返す
    ''' </summary>
    ''' <param name="AuthID">認証ユーザーID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserAuthName(ByVal AuthID As Integer) As String
        Dim rtnname As String = ""

        For cnt As Integer = 0 To UserAuthList.Length - 1
            Dim Auth As stUserAuth = UserAuthList(cnt)

            ' Levels that are not in the list, None (0) and SpecialUser (4), return the empty
            ' string.
            If Auth.ID = AuthID Then
                rtnname = Auth.Name
                Exit For
            End If
        Next

        Return rtnname
    End Function
End Module
