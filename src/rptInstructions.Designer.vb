<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptInstructions
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.tbMessage = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        '
        'Detail
        '
        Me.Detail.Controls.Add(Me.tbMessage)
        '
        'rptInstructions
        '
        Me.Sections.Add(Me.Detail)

    End Sub
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Friend WithEvents tbMessage As GrapeCity.ActiveReports.SectionReportModel.TextBox

End Class
