Imports System.Windows.Forms

''' <summary>
''' DataGridViewCalendarColumn.vb
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        ' Cells created from the column template are CalendarCells.
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(value As DataGridViewCell)
            ' Nothing is accepted; any other template must pass the IsAssignableFrom test or an
            ' InvalidCastException is thrown.
            If value IsNot Nothing AndAlso Not value.GetType().IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

''' <summary>
''' DataGridViewCalendarCell.vb
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        ' セルに書式設定を行う場合は，明示的に日付書式を与えないと，内部の TextBox に
        ' 表示される時の msec 部分まで一緒に転送されてしまう．
        ' これにより一度編集すると日付・時刻・msec の格納値が変わってしまう．
        Me.Style.Format = "d"
    End Sub

    'Override the initialize editing control routine and set the starting date
    'The dataGridViewCellStyle contains the style of the DataGridView that is
    'making the call. The rowIndex is the row of the cell being selected.
    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The grid builds its editing control from EditType, so this cast holds only while
        ' EditType returns CalendarEditingControl.
        Dim ctl As CalendarEditingControl = DirectCast(Me.DataGridView.EditingControl, CalendarEditingControl)

        'Set the default date value.
        If Value Is Nothing Then
            ' An empty cell opens on the current date and time.
            ctl.Value = CDate(DefaultNewRowValue)
        Else
            ' The stored value must be convertible by CDate, or this throws.
            ctl.Value = CDate(Value)
        End If
    End Sub

    'Override and define type of the editing control used in the DataGridView
    'In this case define the control to be the CalendarEditingControl.
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    'Override and define the type of content stored in the cell.
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Declaring DateTime makes the grid parse edited text back to a DateTime.
            Return GetType(DateTime)
        End Get
    End Property

    'Override and define the default cell value of the content stored in the adjacent
    'newrow cell.
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' Evaluated on every read, so each new row gets the time at that moment, including the
            ' time of day.
            Return System.DateTime.Now
        End Get
    End Property
End Class


Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl
    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()
        ' Short format matches the cell's "d" format, so picker and cell show the same text.
        Format = DateTimePickerFormat.[Short]
    End Sub

    'Implements the IDataGridViewEditingControl.EditingControlFormattedValue 
    'property.
    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' Current-culture short date, the same pattern as the cell's "d" format.
            Return Value.ToShortDateString()
        End Get
        Set(value As Object)
            ' Empty or unparseable text becomes today's date, so no parse error reaches the grid.
            Try
                ' This will succeed if the user has entered something
                ' such as "Jul 2007" rather than specific day.
                Me.Value = DateTime.Parse(CStr(value))
            Catch
                ' If the user hasn't entered anything or a
                ' nonparsable day, just put today's date in.
                Me.Value = DateTime.Now
            End Try
        End Set
    End Property

    'Implements the 
    '     IDataGridViewEditingControl.GetEditingControlFormattedValue method.
    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Value.ToShortDateString()
    End Function

    'Implements the 
    '     IDataGridViewEditingControl.ApplyCellStyleToEditingControl method.
    Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Font = dataGridViewCellStyle.Font
        CalendarForeColor = dataGridViewCellStyle.ForeColor
        CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    'Implements the IDataGridViewEditingControl.EditingControlRowIndex 
    'property.
    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(value As Integer)
            rowIndexNum = value
        End Set
    End Property

    'Implements the IDataGridViewEditingControl.EditingControlWantsInputKey 
    'method.
    Public Function EditingControlWantsInputKey(key As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            ' Navigation keys stay in the picker so arrows change date parts instead of moving to
            ' another cell.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right,
                Keys.Home, Keys.[End], Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                ' Other keys go to the picker only when the grid does not want them.
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    'Implements the IDataGridViewEditingControl.PrepareEditingControlForEdit 
    'method.
    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.
    End Sub

    'Implements the IDataGridViewEditingControl
    '    .RepositionEditingControlOnValueChange property.
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' Value changes do not change the control's size, so no repositioning is needed.
            Return False
        End Get
    End Property

    'Implements the IDataGridViewEditingControl
    '   .EditingControlDataGridView property.
    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    'Implements the IDataGridViewEditingControl
    '    .EditingControlValueChanged property.
    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    'Implements the IDataGridViewEditingControl
    '    .EditingPanelCursor property.
    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' Marks the cell dirty so the grid commits the new date when editing ends.
        ' EditingControlDataGridView must already be set when the value changes.
        EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
