' Holds the designer-managed half of a partial Windows Forms dialog class: the control fields, a
' disposal override and the constructor that builds the controls. The form's private state fields
' are declared at the end of the class. The constructor must run InitializeComponent before any
' control field is used. Dispose then releases the designer's component container and calls the
' base form's cleanup.
Imports ExcelOpen = VBReport7.Xlsx.Report.Document    '独自Excelクラス内の「Document(実態はExcelOpen)」クラスとの同名対策
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the components container
        ' throws, so the form's own resources are still released.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' not touched, and components stays Nothing when the designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through keeps the base class on the same managed-or-finalizer path
            ' as this override.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class attach to these
    ''' controls, and assigning a new instance moves those handlers to it automatically.
    ''' </summary>
    Friend WithEvents PanelHaigusyaTitle As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PanelKazokuTitle As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PanelNoMimotoKakunin As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxKenkouHoken As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMimotoSonota As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMikakuninSonota As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxMimotoSonota As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKouki As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNenkin As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxJuminHyou As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelHaigusyaSelect As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RadioButtonNoHaigusya As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonHaigusyaTokubetsu As System.Windows.Forms.RadioButton
    Friend WithEvents gridKazoku As SerialNumber.DataGridViewEx
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents RadioButtonNoneHaigusyaKoujo As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents PanelKazokuButton As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonKazokuUp As System.Windows.Forms.Button
    Friend WithEvents ButtonKazokuDown As System.Windows.Forms.Button
    Friend WithEvents ButtonKazokuDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' The grid columns are typed by cell kind: check box, text and combo box columns.
    ''' </summary>
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanelHaigusyaSyougai As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxKakunin As SerialNumber.ComboBoxEx
    Friend WithEvents CheckBoxHaigusyaHikyoju As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonHaigusyaDouitu As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' At class level Dim declares a Private field, so these fields are private to the form, the
    ''' same as _syokuinID.
    ''' </summary>
    Dim DB_NUMBER As ClassNumberDB
    Private _syokuinID As Integer
    Dim _birthDay As DateTime
    Dim defaultCellStyle As DataGridViewCellStyle
    Dim mouseCellStyle As DataGridViewCellStyle
    Dim HaigusyaYomiConv As ImeComposition.ImeYomiConversion
    Dim KazokuYomiConv As ImeComposition.ImeYomiConversion
    ''' <summary>
    ''' These three strings start as empty strings rather than Nothing.
    ''' </summary>
    Dim MyNumberData As String = ""
    Dim HaigusyaData As String = ""
    Dim KazokuData As String = ""
    Dim NewRecord As Integer
    Dim KazokuFocused As Boolean = False
    ''' <summary>
    ''' Holds no editing control until one is assigned; it starts as Nothing.
    ''' </summary>
    Dim dataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing
    Dim FormCloseSaveError As Boolean = False

    ''' <summary>
    ''' Until InitializeComponent runs, every control field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
