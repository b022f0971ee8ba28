' Stand-in for the GrapeCity ActiveReports report library and its printer, which no registry here
' serves. Run lays a report's text boxes out into pages of lines, and Print writes those pages to a
' file named after the document in the temp folder, with a form feed between pages.
Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        ' Lines that one printed page holds.
        Private Const LinesPerPage As Integer = 60

        Public ReadOnly Property Sections As New List(Of SectionReportModel.Detail)
        Public Property Document As Global.GrapeCity.ActiveReports.Document.SectionDocument

        Public Sub Run()
            Dim lines As New List(Of String)
            For Each section In Sections
                For Each textBox In section.Controls
                    lines.AddRange(CStr(textBox.Value).Split({vbCrLf, vbLf}, StringSplitOptions.None))
                Next
            Next
            Document = New Global.GrapeCity.ActiveReports.Document.SectionDocument
            For first As Integer = 0 To lines.Count - 1 Step LinesPerPage
                Document.Pages.Add(String.Join(Environment.NewLine, lines.Skip(first).Take(LinesPerPage)))
            Next
        End Sub
    End Class

    Public Module PrintExtension
        Public Sub Print(ByVal document As Global.GrapeCity.ActiveReports.Document.SectionDocument)
            IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath(), document.Name & ".txt"),
                                 String.Join(Environment.NewLine & vbFormFeed, document.Pages))
        End Sub
    End Module

End Namespace

Namespace GrapeCity.ActiveReports.SectionReportModel

    Public Class Detail
        Public ReadOnly Property Controls As New List(Of TextBox)
    End Class

    Public Class TextBox
        Public Property Value As Object
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document

    Public Class SectionDocument
        Public Property Name As String
        Public ReadOnly Property Pages As New List(Of String)
    End Class

End Namespace
