' Changes the keyboard behaviour of a DataGridView so that Enter, Tab and the arrow keys move only
' to cells that are editable and visible, PageUp and PageDown scroll by whole screens, and Ctrl+C
' copies the selected text while a cell is being edited. Keys are handled in two places,
' ProcessDialogKey and ProcessDataGridViewKey, which share the same row-major forward search, and
' cursorKey decides which keys they take over. When the search finds no editable cell and the
' bottom-right cell is current, focus passes to the next control on the form. Separately, an
' unchanged edit of the entry row is cancelled before the current cell changes, on mouse down and
' when the grid is left.
Imports System.Windows.Forms.Layout
Imports System.Windows.Forms.Design
Imports System.Windows.Forms

Public Class DataGridViewEx
    Inherits DataGridView

    Public Sub New()
        MyBase.New()
    End Sub

    <Security.Permissions.UIPermissionAttribute(Security.Permissions.SecurityAction.LinkDemand, Window:=Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey(ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        ' KeyData : キーの情報. キーコードとモディファイア（Shift, Control, Altのビットマスク）
        ' KeyCode : キーの定数　例：VK_LEFT

        ' キーコードとモディファイア値を分解して取り出す
        Dim keyCode As Keys = KeyData And Keys.KeyCode

        '// Checks for Copy of modified DataGridView to Clipboard
        If ((KeyData And Keys.Control) = Keys.Control) And (keyCode = Keys.C) Then
            '// Gets a reference to the current Control if it is a DataGridViewTextBoxEditingControl 
            If TypeOf EditingControl Is DataGridViewTextBoxEditingControl Then

                ' Only a text box editing control is handled; in other editing controls Ctrl+C
                ' falls through to the checks below.
                Dim _dataGridViewTextBoxEditingControl As DataGridViewTextBoxEditingControl = _
                    CType(EditingControl, DataGridViewTextBoxEditingControl)
                '// Copies the selected text to the clipboard
                If _dataGridViewTextBoxEditingControl.SelectedText <> "" Then
                    Clipboard.SetDataObject(_dataGridViewTextBoxEditingControl.SelectedText)
                End If
                ' Returns True even when nothing is selected, so Ctrl+C in a text cell never
                ' reaches the base grid's own copy.
                Return True
            End If
        End If
        ' KeyData still carries the modifier bits here, so Shift+Enter, Shift+Tab, Ctrl+Down and
        ' similar combinations all go to the base class; only the plain keys are taken over.
        If KeyData <> Keys.Enter And KeyData <> Keys.Tab And cursorKey(KeyData) = False Then
            '// Any other key press is left to the base class to process.  
            Return MyBase.ProcessDialogKey(KeyData)
        End If


        Dim _enterProcessedCellCount, _cellCount As Long
        Dim _columnIndex, _rowIndex, _columnCount As Integer

        ' Bounds the search by the number of cells outside the last row; for example, 5 rows of 4
        ' columns allow 16 steps.
        _cellCount = (Me.Rows.Count - 1) * Me.Columns.Count

        _enterProcessedCellCount = 0

        ' Without a current cell the key is left to the base class. The search starts one column to
        ' the right of it.
        If CurrentCell Is Nothing Then
            Return MyBase.ProcessDialogKey(KeyData)
        End If
        ' If the current cell is in the last column, the For loop below does not run and the
        ' search starts at column 0 of the next row.
        _columnIndex = CurrentCell.ColumnIndex + 1
        _rowIndex = CurrentCell.RowIndex

        ' Scans the rest of the current row, then each following row from column 0, counting
        ' skipped cells; reaching the last row also ends the loop, and the search never wraps to
        ' the top.
        Do While _enterProcessedCellCount <= _cellCount
            For _columnCount = _columnIndex To Me.Columns.Count - 1

                ' Cell.ReadOnly also reflects a read-only row or column, so such cells are skipped
                ' as well.
                If Rows(_rowIndex).Cells(_columnCount).ReadOnly = False AndAlso _
                    Rows(_rowIndex).Cells(_columnCount).Visible = True Then
                    Try
                        ' If the move throws, the key is still reported as handled and the current
                        ' cell stays where it was.
                        CurrentCell = Rows(_rowIndex).Cells(_columnCount)
                    Catch ex As Exception
                        Return True
                    End Try
                    Return True
                End If

                _enterProcessedCellCount = _enterProcessedCellCount + 1
            Next

            _columnIndex = 0

            ' 最後ならループを外へ抜ける
            If _rowIndex < Rows.Count - 1 Then
                _rowIndex += 1
            Else
                Exit Do
            End If
        Loop
        ' 最終セルなら次のコントロールへ移動する
        If CurrentCell.RowIndex = Rows.Count - 1 And CurrentCell.ColumnIndex = Columns.Count - 1 Then
            FindForm.SelectNextControl(FindForm.ActiveControl, True, True, True, True)
        End If
        ' Whether or not focus moved, the base class still processes the key.
        Return MyBase.ProcessDialogKey(KeyData)
    End Function

    <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        ' Same search bound as in ProcessDialogKey, for example 16 for 5 rows and 4 columns.
        Dim _cellCount As Long = (Rows.Count - 1) * Columns.Count
        Dim _enterProcessedCellCount As Long
        Dim _columnIndex, _rowIndex, _columnCount As Integer
        Dim _cellPosition, _leftStartColumn, _leftRow, _leftColumn As Integer
        Dim _downColumn, _downStartRow, _downRow As Integer
        Dim _upColumn, _upStartRow, _upRow As Integer
        Dim _pageDownColumn, _pageDownOffset, _pageDownTopRow As Integer
        Dim _pageUpColumn, _pageUpOffset, _pageUpTopRow As Integer

        ' Any other key is left to the base implementation.
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Tab And cursorKey(e.KeyCode) = False Then
            Return MyBase.ProcessDataGridViewKey(e)
        End If

        ' Enter, Tab and Right share the same forward search.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Right Then
            If CurrentCell Is Nothing Then
                ' Leaving without assigning returns False, and the base class is not called for
                ' this key.
                Exit Function
            End If

            _enterProcessedCellCount = 0
            _columnIndex = CurrentCell.ColumnIndex + 1
            _rowIndex = CurrentCell.RowIndex

            Do While _enterProcessedCellCount <= _cellCount
                For _columnCount = _columnIndex To Columns.Count - 1
                    If Rows(_rowIndex).Cells(_columnCount).ReadOnly = False AndAlso _
                        Rows(_rowIndex).Cells(_columnCount).Visible = True Then
                        Try
                            CurrentCell = Rows(_rowIndex).Cells(_columnCount)
                        Catch
                        End Try
                        ' The key counts as handled even if the move above was refused.
                        e.Handled = True
                        ProcessDataGridViewKey = True
                        Exit Function
                    End If
                    _enterProcessedCellCount = _enterProcessedCellCount + 1
                Next

                _columnIndex = 0

                If _rowIndex < Rows.Count - 1 Then
                    _rowIndex += 1
                Else
                    Exit Do
                End If
            Loop

        ElseIf e.KeyCode = Keys.Left Then
            If CurrentCell Is Nothing Then
                Exit Function
            End If

            ' Mirrors the forward search backwards, using a linear position row * columns +
            ' column. For example, row 2 and column 1 with 4 columns gives 9; each skipped cell
            ' lowers it, and the search stops below 0. From column 0 the start is -1, so the
            ' search goes straight to the last column of the previous row.
            _leftStartColumn = CurrentCell.ColumnIndex - 1
            _leftRow = CurrentCell.RowIndex
            _cellPosition = _leftRow * Columns.Count + _leftStartColumn

            Do While _cellPosition >= 0
                For _leftColumn = _leftStartColumn To 0 Step -1
                    If Rows(_leftRow).Cells(_leftColumn).ReadOnly = False AndAlso _
                        Rows(_leftRow).Cells(_leftColumn).Visible = True Then
                        Try
                            CurrentCell = Rows(_leftRow).Cells(_leftColumn)
                        Catch
                        End Try
                        e.Handled = True
                        ProcessDataGridViewKey = True
                        Exit Function
                    End If
                    _cellPosition = _cellPosition - 1
                Next

                _leftStartColumn = Columns.Count - 1

                If _leftRow > 0 Then
                    _leftRow -= 1
                Else
                    Exit Do
                End If
            Loop

        ElseIf e.KeyCode = Keys.Down Then
            If CurrentCell Is Nothing Then
                Exit Function
            End If

            ' Down stays in the current column and takes the first later row whose cell there is
            ' editable and visible.
            _downColumn = CurrentCell.ColumnIndex
            _downStartRow = CurrentCell.RowIndex + 1

            For _downRow = _downStartRow To Rows.Count - 1
                If Rows(_downRow).Cells(_downColumn).ReadOnly = False AndAlso _
                    Rows(_downRow).Cells(_downColumn).Visible = True Then
                    Try
                        CurrentCell = Rows(_downRow).Cells(_downColumn)
                    Catch
                    End Try
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
                ' With full-row selection the very next row is taken even if its cell is read-only
                ' or hidden, so the selection always moves exactly one row.
                If SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    Try
                        CurrentCell = Rows(_downRow).Cells(_downColumn)
                    Catch
                    End Try
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
            Next

        ElseIf e.KeyCode = Keys.Up Then
            If CurrentCell Is Nothing Then
                Exit Function
            End If

            _upColumn = CurrentCell.ColumnIndex
            _upStartRow = CurrentCell.RowIndex - 1

            ' Mirrors Down, walking up toward row 0 in the same column.
            For _upRow = _upStartRow To 0 Step -1
                If Rows(_upRow).Cells(_upColumn).ReadOnly = False AndAlso _
                    Rows(_upRow).Cells(_upColumn).Visible = True Then
                    Try
                        CurrentCell = Rows(_upRow).Cells(_upColumn)
                    Catch
                    End Try
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
                If SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    Try
                        CurrentCell = Rows(_upRow).Cells(_upColumn)
                    Catch
                    End Try
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
            Next

        ElseIf e.KeyCode = Keys.PageDown Then
            If CurrentCell Is Nothing Then
                Exit Function
            End If

            ' Paired with the call with 1 and the Refresh in Finally, which run on every exit from
            ' the Try, including the Exit Function lines and swallowed exceptions.
            ModuleMessage.SetRedraw(Me.Handle, 0)
            Try
                _pageDownColumn = CurrentCell.ColumnIndex
                ' The next page starts one full screen further down. The offset keeps the cursor
                ' at the same height on screen. Example: 10 rows fully visible, current row 23,
                ' first displayed row 20. That gives top 30, offset 3, and row 33 is selected.
                _pageDownTopRow = FirstDisplayedScrollingRowIndex + DisplayedRowCount(False)
                _pageDownOffset = CurrentCell.RowIndex - FirstDisplayedScrollingRowIndex
                ' An offset that is out of range, as when the current row is above the first
                ' displayed row, falls back to the top of the page.
                If Not (_pageDownOffset >= 0 AndAlso _pageDownOffset < RowCount) Then
                    _pageDownOffset = 0
                End If
                If _pageDownTopRow < RowCount Then
                    FirstDisplayedScrollingRowIndex = _pageDownTopRow
                    ' The current cell moves there, so the next press goes on from it.
                    CurrentCell = Rows(FirstDisplayedScrollingRowIndex + _pageDownOffset).Cells(_pageDownColumn)
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
                ' Near the end, the view scrolls to the last full screen and the last row is
                ' selected. For example, with 50 rows and 10 displayed, the first displayed row
                ' becomes 40, the offset 9, and row 49 is selected.
                FirstDisplayedScrollingRowIndex = RowCount - DisplayedRowCount(False)
                _pageDownOffset = Rows.Count - FirstDisplayedScrollingRowIndex - 1
                CurrentCell = Rows(FirstDisplayedScrollingRowIndex + _pageDownOffset).Cells(_pageDownColumn)
                e.Handled = True
                ProcessDataGridViewKey = True
                Exit Function
            Catch ex As Exception
            Finally
                ModuleMessage.SetRedraw(Me.Handle, 1)
                Me.Refresh()
            End Try

        ElseIf e.KeyCode = Keys.PageUp Then
            If CurrentCell Is Nothing Then
                Exit Function
            End If

            ModuleMessage.SetRedraw(Me.Handle, 0)
            Try
                _pageUpColumn = CurrentCell.ColumnIndex
                ' Example: first displayed row 30, 10 rows displayed, current row 33 gives top 20,
                ' offset 3, and row 23 is selected.
                _pageUpTopRow = FirstDisplayedScrollingRowIndex - DisplayedRowCount(False)
                _pageUpOffset = CurrentCell.RowIndex - FirstDisplayedScrollingRowIndex
                If Not (_pageUpOffset >= 0 AndAlso _pageUpOffset < RowCount) Then
                    _pageUpOffset = 0
                End If
                ' A top of exactly 0 is not taken here; it falls to the branch below, which shows
                ' row 0 but selects row 0 instead of keeping the same height on screen.
                If _pageUpTopRow > 0 Then
                    FirstDisplayedScrollingRowIndex = _pageUpTopRow
                    CurrentCell = Rows(FirstDisplayedScrollingRowIndex + _pageUpOffset).Cells(_pageUpColumn)
                    e.Handled = True
                    ProcessDataGridViewKey = True
                    Exit Function
                End If
                FirstDisplayedScrollingRowIndex = 0
                _pageUpOffset = 0
                CurrentCell = Rows(FirstDisplayedScrollingRowIndex + _pageUpOffset).Cells(_pageUpColumn)
                e.Handled = True
                ProcessDataGridViewKey = True
                Exit Function
            Catch ex As Exception
            Finally
                ModuleMessage.SetRedraw(Me.Handle, 1)
                Me.Refresh()
            End Try
        End If

        ' 最終セルなら次のコントロールへ移動する
        If CurrentCell.RowIndex = Rows.Count - 1 And CurrentCell.ColumnIndex = Columns.Count - 1 Then
            FindForm.SelectNextControl(FindForm.ActiveControl, True, True, True, True)
        End If

    End Function

    ''' <summary>
    ''' Mono makes the entry row a row whenever an edit begun in it ends, typed into or not; Windows adds the
    ''' row only once a cell of it changes. An edit that changed nothing in the entry row is cancelled before
    ''' the current cell moves, the grid is clicked or left, so the entry row stays the entry row.
    ''' </summary>
    Private Sub CancelUnchangedNewRowEdit()
        ' Compares the texts, so an untouched empty cell matches; a Nothing and an empty string
        ' also compare equal in Visual Basic, whereas a typed "a" keeps the edit.
        If IsCurrentCellInEditMode AndAlso CurrentRow.IsNewRow AndAlso CStr(CurrentCell.EditedFormattedValue) = CStr(CurrentCell.FormattedValue) Then
            CancelEdit()
        End If
    End Sub

    ''' <summary>
    ''' The CurrentCell assignments in the key handlers above also pass through here, so every move
    ''' cancels first.
    ''' </summary>
    Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
        CancelUnchangedNewRowEdit()
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' Runs before the base class handles the click, so the cancel happens before any cell
        ' change the click causes.
        CancelUnchangedNewRowEdit()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        ' Runs before the base class handles leaving, so the edit is cancelled before focus leaves
        ' the grid.
        CancelUnchangedNewRowEdit()
        MyBase.OnLeave(e)
    End Sub

    ''' <summary>
    ''' Takes a plain Integer, so a value with modifier bits never equals one of the six keys and is
    ''' not claimed.
    ''' </summary>
    Private Function cursorKey(ByVal keyCode As Integer) As Boolean
        If keyCode = Keys.Up OrElse keyCode = Keys.Down OrElse keyCode = Keys.Left OrElse _
            keyCode = Keys.Right OrElse keyCode = Keys.PageDown OrElse keyCode = Keys.PageUp Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
