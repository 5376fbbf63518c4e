' Wraps the user32 SendMessage call for two window messages: WM_SETREDRAW to turn drawing off or
' on, and CB_SETITEMHEIGHT to set a combo box's item height.
Imports System.Runtime.InteropServices

Module ModuleMessage

    Const CB_SETITEMHEIGHT = &H153

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" ( _
    ByVal hWnd As IntPtr, _
    ByVal wMsg As Integer, _
    ByVal wParam As Integer, _
    <MarshalAs(UnmanagedType.AsAny)> ByVal lParam As Object) As Integer

    Public Sub SetRedraw(ByVal hwnd As IntPtr, _
    ByVal value As Integer)

        Const WM_SETREDRAW As Integer = 11
        ' A value of 0 suspends redrawing and a nonzero value resumes it.
        SendMessage(hwnd, WM_SETREDRAW, value, 0)

    End Sub

    Public Sub SetItemHeight(ByVal combo As Control, ByVal height As Integer)
        SendMessage(combo.Handle, CB_SETITEMHEIGHT, 0, height)
    End Sub

End Module
