' Stand-in for the third-party preview form PPLib.frmPreview. Its viewer control, a renderer of
' the report, is not rebuilt: this plain form shows the title and page count and writes the
' finished workbook to a file in Folder, whose path it shows and keeps in LastFile.
Imports System.IO
Imports NPOI.SS.UserModel

Namespace Global.PPLib

    Public Class frmPreview
        Inherits Form

        Public Class Viewer
            Public Document As IWorkbook
            Public EnableSaveButton As Boolean

            Public Sub Clear()
                Document = Nothing
            End Sub
        End Class

        Public ReadOnly ViewerControl1 As New Viewer
        Public DocumentTitle As String
        Public TotalPage As Integer
        Public Shared Folder As String = Path.Combine(Path.GetTempPath(), "PNPreview")
        Public Shared LastFile As String

        Protected Overrides Sub OnLoad(e As EventArgs)
            Directory.CreateDirectory(Folder)
            LastFile = Path.Combine(Folder, DocumentTitle & Now.ToString("_yyyyMMdd_HHmmss_fff") & If(TypeOf ViewerControl1.Document Is NPOI.HSSF.UserModel.HSSFWorkbook, ".xls", ".xlsx"))
            Using fs As New FileStream(LastFile, FileMode.Create)
                ViewerControl1.Document.Write(fs, False)
            End Using
            Text = DocumentTitle
            Dim ButtonClose As New Button With {.Dock = DockStyle.Bottom, .Height = 32, .Text = "閉じる(ESC)", .DialogResult = DialogResult.Cancel}
            CancelButton = ButtonClose
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .Font = New Font("MS UI Gothic", 12),
                         .Text = DocumentTitle & vbCrLf & TotalPage & " ページ" & vbCrLf & LastFile})
            Controls.Add(ButtonClose)
            MyBase.OnLoad(e)
        End Sub
    End Class

End Namespace
