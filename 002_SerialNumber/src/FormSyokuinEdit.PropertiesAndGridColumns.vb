' Exposes the form's number database object, staff ID and birth date as read/write properties
' backed by private fields, and sets up the family grid's three combo box columns. The
' dependent-support, disability and living-together columns are each configured the same way and
' filled from their module's list in list order, using ComboCellItem entries and
' CustomComboBoxCell templates.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports KyugenLib
Imports ZUTL
Imports ZDBL

Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

#Region "プロパティ"
    Public Property Database() As ClassNumberDB
        Get
            Database = DB_NUMBER
        End Get
        Set(ByVal value As ClassNumberDB)
            DB_NUMBER = value
        End Set
    End Property

    Public Property SyokuinID() As Integer
        Get
            SyokuinID = _syokuinID
        End Get
        Set(ByVal value As Integer)
            _syokuinID = value
        End Set
    End Property

    Public Property BirthDay() As Date
        Get
            BirthDay = _birthDay
        End Get
        Set(ByVal value As Date)
            _birthDay = value
        End Set
    End Property
#End Region

#Region "private Module"
    Private Sub FormSyokuinEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' 家族一覧の列を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGridKazokuColumns()
        '扶養区分
        Dim colFuyou As DataGridViewComboBoxColumn = CType(Me.gridKazoku.Columns(enumGridKazoku.FuyouKubun), DataGridViewComboBoxColumn)
        If TypeOf colFuyou Is DataGridViewComboBoxColumn Then
            Dim combo As DataGridViewComboBoxColumn = colFuyou
            combo.ValueType = GetType(ComboCellItem)
            combo.CellTemplate = New CustomComboBoxCell
            ' The column shows each ComboCellItem's Text property and stores its Data property as
            ' the cell value.
            combo.DisplayMember = "Text"
            combo.ValueMember = "Data"
            ' Clearing first means calling this again rebuilds the entries rather than appending
            ' duplicates.
            combo.Items.Clear()
            For Each f As ModuleFuyouKubun.stFuyouKubun In ModuleFuyouKubun.FuyouKubunList
                ' Each entry is built from the list item's name and ID, with an empty third
                ' argument.
                combo.Items.Add(New ComboCellItem(f.Name, f.ID, ""))
            Next
        End If
        '障害
        Dim col As DataGridViewColumn = Me.gridKazoku.Columns(enumGridKazoku.Syougai)
        ' This column is read as a plain DataGridViewColumn and cast only after the type check, so
        ' a column of another type is left unchanged.
        If TypeOf col Is DataGridViewComboBoxColumn Then
            Dim combo As DataGridViewComboBoxColumn = CType(col, DataGridViewComboBoxColumn)
            combo.ValueType = GetType(ComboCellItem)
            combo.CellTemplate = New CustomComboBoxCell
            combo.DisplayMember = "Text"
            combo.ValueMember = "Data"
            combo.Items.Clear()
            For Each f As ModuleSyougai.stSyougai In ModuleSyougai.SyougaiList
                combo.Items.Add(New ComboCellItem(f.Name, f.ID, ""))
            Next
        End If
        '同居
        col = Me.gridKazoku.Columns(enumGridKazoku.Doukyo)
        If TypeOf col Is DataGridViewComboBoxColumn Then
            Dim combo As DataGridViewComboBoxColumn = CType(col, DataGridViewComboBoxColumn)
            combo.ValueType = GetType(ComboCellItem)
            combo.CellTemplate = New CustomComboBoxCell
            combo.DisplayMember = "Text"
            combo.ValueMember = "Data"
            combo.Items.Clear()
            For Each f As ModuleDoukyo.stDoukyo In ModuleDoukyo.DoukyoList
                combo.Items.Add(New ComboCellItem(f.Name, f.ID, ""))
            Next
        End If
    End Sub
#End Region
End Class
