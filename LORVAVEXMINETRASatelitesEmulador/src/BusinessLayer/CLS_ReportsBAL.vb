Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' The reports of the demo tools.
    ''' </summary>
    Public Class CLS_ReportsBAL
        ''' <summary>
        ''' The report is found by this exact name, so renaming it creates a second report.
        ''' </summary>
        Public Const DatesExpirationReport As String = "Reporte Proyectos Demo"

        ''' <summary>
        ''' The report of the demos' creation and expiry dates over the Control_Demos book, created once.
        ''' </summary>
        Public Function GetOrCreateDatesExpiration() As Integer
            Dim ReportBAL As New CLS_ReportBAL
            ' When a report with this name exists, the first match's Id is returned and nothing
            ' else is checked. Changes to the fields below never reach a report already saved.
            Dim Existing = ReportBAL.FindBy(New CLS_ReportInfo With {.Name = DatesExpirationReport})
            If Existing.Count > 0 Then Return Existing(0).Id
            Dim Fields As String = String.Join(",", {CLS_Control_DemosInfo.FieldNames.NombreProyectoD, CLS_Control_DemosInfo.FieldNames.Licencia,
                                                     CLS_Control_DemosInfo.FieldNames.FechaCreacion, CLS_Control_DemosInfo.FieldNames.FechaVencimient})
            ' BookId is looked up by the Control_Demos book's name. Fields holds the four entity
            ' field names, joined with commas in the order listed.
            Return ReportBAL.Save(New CLS_ReportInfo With {.Name = DatesExpirationReport, .Description = "Fechas de vencimiento de los proyectos demo.",
                                  .BookId = New CLS_Book().GetId(CLS_Control_DemosBAL.BookName), .Fields = Fields})
        End Function
    End Class
End Namespace
