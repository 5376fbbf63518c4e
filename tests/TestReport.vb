Imports System.IO
Imports NPOI.SS.UserModel

''' <summary>
''' For the jobs' tests: answers the forms a job opens and reads the workbook that the preview
''' stand-in wrote.
''' </summary>
Public Module TestReport

    ''' <summary>Runs job; the modal forms it opens go, in the order they appear, to answers.</summary>
    Public Sub Answer(job As Action, ParamArray answers As Action(Of Form)())
        Dim seen As New List(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                           seen.Add(f)
                                           Dim d As Form = f
                                           Dim a As Action(Of Form) = If(seen.Count > answers.Length, Sub(x) x.Close(), answers(seen.Count - 1))
                                           ' Later, from the dialog's own loop: a tick does not come again while its handler runs.
                                           f.BeginInvoke(New Action(Sub() a(d)))
                                       End If
                                   Next
                               End Sub
            t.Start()
            job()
        End Using
        If seen.Count <> answers.Length Then Throw New InvalidOperationException(String.Join(", ", seen.Select(Function(f) f.Text)) & ": " & seen.Count & " dialogs, not " & answers.Length)
    End Sub

    ''' <summary>Calls act once with the first open form that matches, from inside whichever modal loop runs then.</summary>
    Public Sub WhenShown(match As Func(Of Form, Boolean), act As Action(Of Form))
        Dim tm As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler tm.Tick, Sub()
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(match)
                                If f IsNot Nothing Then tm.Dispose() : act(f)
                            End Sub
    End Sub

    ''' <summary>The numbers in a column of the grid, row by row.</summary>
    Public Function Ids(grid As DataGridView, column As Integer) As List(Of Integer)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(column).Value)).ToList()
    End Function

    ''' <summary>The workbook that the last preview wrote.</summary>
    Public Function Printed() As IWorkbook
        Using fs As FileStream = File.OpenRead(PPLib.frmPreview.LastFile)
            Return WorkbookFactory.Create(fs)
        End Using
    End Function

    ''' <summary>Each row of the sheet as its non-empty cell texts joined with "|".</summary>
    Public Function Lines(sheet As ISheet) As List(Of String)
        Dim fmt As New DataFormatter
        Return sheet.Cast(Of IRow).Select(Function(r) String.Join("|", r.Cells.Select(Function(c) fmt.FormatCellValue(c)).Where(Function(s) s <> ""))).ToList
    End Function

End Module
