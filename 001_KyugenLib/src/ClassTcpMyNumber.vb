' Exposes a TextBox whose Validated event the constructor wires to a private handler, and declares
' a delegate type that takes a log string.
Imports System.Windows.Forms

Public Class ClassTcpMyNumber

    Public Delegate Sub dlgWriteLog(ByVal text As String)
    Public textBoxRead As New TextBox

    Public Sub New()

        AddHandler Me.textBoxRead.Validated, AddressOf textBoxRead_Validated
    End Sub


    Private Sub textBoxRead_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
