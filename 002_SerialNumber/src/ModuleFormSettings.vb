''' <summary>
''' Saves and restores a form's location, size and window state as five ini entries under a section
''' named by FormName, using GetiniFile and PutiniFile. SetFormPosition writes the values as text,
''' and GetFormPosition converts them back into the caller's stFormPosition.
''' </summary>
Module ModuleFormSettings

    Private Const KEY_LOCATION_X As String = "Location_X"
    Private Const KEY_LOCATION_Y As String = "Location_Y"
    Private Const KEY_SIZE_H As String = "Size_H"
    Private Const KEY_SIZE_W As String = "Size_W"
    Private Const KEY_WINDOWSTATE As String = "WindowState"

    Public Structure stFormPosition
        Dim FormLocation As Point
        Dim FormSize As Size
        Dim WindowState As FormWindowState
    End Structure

    Public Function GetFormPosition(FormName As String, ByRef FormPosition As stFormPosition) As Boolean
        GetFormPosition = False
        Dim Default_Value As String = ""
        Try
            ' If any value cannot be converted to a number, the Catch returns False and leaves in
            ' place the fields set before the failure.
            FormPosition.FormLocation.X = GetiniFile(FormName, KEY_LOCATION_X, Default_Value, "")
            FormPosition.FormLocation.Y = GetiniFile(FormName, KEY_LOCATION_Y, Default_Value, "")
            FormPosition.FormSize.Height = GetiniFile(FormName, KEY_SIZE_H, Default_Value, "")
            FormPosition.FormSize.Width = GetiniFile(FormName, KEY_SIZE_W, Default_Value, "")
            FormPosition.WindowState = CType(CInt(GetiniFile(FormName, KEY_WINDOWSTATE, Default_Value, "")), FormWindowState)
            GetFormPosition = True
        Catch
        End Try
    End Function

    Public Sub SetFormPosition(FormName As String, FormLocation As Point, FormSize As Size, WindowState As FormWindowState)
        PutiniFile(FormName, KEY_LOCATION_X, FormLocation.X.ToString, "")
        PutiniFile(FormName, KEY_LOCATION_Y, FormLocation.Y.ToString, "")
        PutiniFile(FormName, KEY_SIZE_H, FormSize.Height.ToString, "")
        PutiniFile(FormName, KEY_SIZE_W, FormSize.Width.ToString, "")
        ' Stored as the enum's integer value, matching the CInt used when reading it back.
        PutiniFile(FormName, KEY_WINDOWSTATE, CType(WindowState, Integer).ToString, "")
    End Sub

End Module
