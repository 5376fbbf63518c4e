' Draws a configurable border over the combo box after every WM_PAINT it receives. BorderColor and
' BorderStyle store the border settings and invalidate the control so the border is repainted with
' them.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class ComboBoxEx
    Inherits System.Windows.Forms.ComboBox

    Private _borderColor As Color = Color.Silver
    Private _borderStyle As ButtonBorderStyle = ButtonBorderStyle.Solid

    Private Shared WM_PAINT As Integer = &HF
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base class paints first, so the border is drawn on top; drawing it earlier would be
        ' painted over.
        MyBase.WndProc(m)
        If (m.Msg = ComboBoxEx.WM_PAINT) Then
            Using g As Graphics = Graphics.FromHwnd(Me.Handle)
                Dim rect As New Rectangle(0, 0, Width, Height)
                ControlPaint.DrawBorder(g, rect, _borderColor, _borderStyle)
            End Using
        End If
    End Sub

    <Category("Appearance")> _
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("Appearance")> _
    Public Property BorderStyle() As ButtonBorderStyle
        Get
            Return _borderStyle
        End Get
        Set(ByVal value As ButtonBorderStyle)
            _borderStyle = value
            Me.Invalidate()
        End Set
    End Property
End Class
