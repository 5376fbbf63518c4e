''' <summary>
''' Form helpers that walk a control tree depth first. They can collect every descendant,
''' concatenate the trimmed contents of text, combo, check, radio and grid controls into one string,
''' clear those inputs, and turn on double buffering through reflection. GetControlData builds its
''' string from GetAllControls, so it covers every nested control. Two calls on unchanged controls
''' return the same string.
''' </summary>
Module ModuleCommon
    Public FOCUS_COLOR As Color = Color.LemonChiffon
    Public LOST_COLOR As Color = SystemColors.Window

    ''' <summary>
    ''' Adds each child before that child's own descendants and leaves out the top control itself,
    ''' e.g. a form holding a panel with a textbox gives {panel, textbox}.
    ''' </summary>
    Public Function GetAllControls(ByVal top As Control) As Control()
        Dim controls As New ArrayList()
        For Each c As Control In top.Controls
            controls.Add(c)
            controls.AddRange(GetAllControls(c))
        Next
        Return DirectCast(controls.ToArray(GetType(Control)), Control())
    End Function

    ''' <summary>
    ''' Values are joined with no separator, so "ab"+"c" and "a"+"bc" give the same result; check
    ''' states appear as True or False, and an empty grid cell adds nothing.
    ''' </summary>
    Public Function GetControlData(ByVal top As Control) As Object

        Dim ms As String = ""

        Dim allctl() As Control = GetAllControls(top)
        For Each ctl As Control In allctl
            If TypeOf ctl Is TextBox Then
                ms &= CType(ctl, TextBox).Text.Trim()
            ElseIf TypeOf ctl Is ComboBox Then
                ms &= CType(ctl, ComboBox).Text.Trim()
            ElseIf TypeOf ctl Is CheckBox Then
                ms &= CType(ctl, CheckBox).Checked.ToString.Trim
            ElseIf TypeOf ctl Is RadioButton Then
                ms &= CType(ctl, RadioButton).Checked.ToString.Trim

            ElseIf TypeOf ctl Is DataGridView Then
                For Each row As DataGridViewRow In CType(ctl, DataGridView).Rows
                    ' The grid's placeholder row for new entries is skipped, so a grid with no
                    ' data rows adds nothing.
                    If row.IsNewRow = False Then
                        For Each cell As DataGridViewCell In row.Cells
                            If cell Is Nothing Then
                                ms &= ""
                            Else
                                ms &= If(cell.Value Is Nothing, "", cell.Value.ToString())
                            End If
                        Next
                    End If
                Next

            End If
        Next

        GetControlData = ms

    End Function

    ''' <summary>
    ''' ComboBox items are removed rather than deselected, so lists must be refilled afterwards;
    ''' recursion still visits the children of every control.
    ''' </summary>
    Public Sub ControlClear(ByVal top As Control)
        For Each c As Control In top.Controls
            If TypeOf c Is TextBox Then
                CType(c, TextBox).Clear()
            ElseIf TypeOf c Is ComboBox Then
                CType(c, ComboBox).Items.Clear()
            ElseIf TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = False
            ElseIf TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = False
            End If
            ControlClear(c)
        Next
    End Sub

    ''' <summary>
    ''' DoubleBuffered is protected, so it is set by reflection with NonPublic binding against the
    ''' control's runtime type, which lets derived controls work too.
    ''' </summary>
    Public Sub EnableDoubleBuffering(ByVal control As Control)
        control.GetType().InvokeMember("DoubleBuffered", _
         Reflection.BindingFlags.SetProperty Or _
         Reflection.BindingFlags.Instance Or _
         Reflection.BindingFlags.NonPublic, _
        Nothing, control, New Object() {True})
    End Sub
End Module
