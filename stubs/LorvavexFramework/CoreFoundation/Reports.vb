' Stand-in for the framework's reports, mail templates and integrator settings: records of the system
' database, found by the fields a caller sets.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
    ''' <summary>A report over a book: its name and the fields it lists.</summary>
    Public Class CLS_ReportInfo
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property BookId As Integer
        Public Property Fields As String
        Public Property ProgramCode As String
    End Class

    Public Class CLS_EmailTemplateInfo
        Public Property Id As Integer
        Public Property Name As String
        Public Property Subject As String
        Public Property Body As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
    Public Class CLS_IntegradorConfigInfo
        Public Property Id As Integer
        Public Property Key As String
        Public Property Value As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    Public Class CLS_ReportBAL
        Public Function FindBy(filter As CLS_ReportInfo) As List(Of CLS_ReportInfo)
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbReports", filter)
        End Function

        Public Function Save(report As CLS_ReportInfo) As Integer
            Return RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbReports", report)
        End Function
    End Class

    Public Class CLS_EmailTemplate
        Public Function FindBy(filter As CLS_EmailTemplateInfo) As List(Of CLS_EmailTemplateInfo)
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbEmailTemplates", filter)
        End Function

        Public Function Save(template As CLS_EmailTemplateInfo) As Integer
            Return RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbEmailTemplates", template)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
    Public Class CLS_IntegradorConfigBAL
        ''' <summary>The integrator setting saved under this key, or Nothing.</summary>
        Public Function GetEntityObject(key As String) As CLS_IntegradorConfigInfo
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbIntegradorConfig", New CLS_IntegradorConfigInfo With {.Key = key}).FirstOrDefault()
        End Function
    End Class
End Namespace
