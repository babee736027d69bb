' Stand-in for the framework's internal books: subsets (views over a book) with their visual buttons,
' kept as records in the system database, and the verification of the internal books.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
    Public Class CLS_SubsetInfo
        Public Enum eSubSetSourceType
            BOOK
            SUBSET
        End Enum

        Public Property Id As Integer
        Public Property Code As String
        Public Property Title As String
        Public Property SourceId As Integer
        Public Property SourceType As eSubSetSourceType
        Public Property AllowEdit As Boolean
        Public Property AllowNew As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property AllowDelete As Boolean
        Public Property DisplayEmailButton As Boolean
        Public Property DisplayExcelButton As Boolean
        Public Property DisplayPreviewButton As Boolean
        Public Property Processes As List(Of CLS_SubsetProcessInfo)
    End Class

    ''' <summary>A process that a subset window offers.</summary>
    Public Class CLS_SubsetProcessInfo
        Public Property Id As Integer
        Public Property SubsetId As Integer
        Public Property Name As String
    End Class

    Public Class CLS_OptionTypeInfo
        Public Enum eMinetraElement
            NONE
        End Enum
    End Class

    ''' <summary>A button of a subset window that starts a process.</summary>
    Public Class CLS_ButtonInfo
        Public Enum eProgramName
            Licencias
        End Enum
        Public Enum eSectionProgramName
            Botones_Visuales
        End Enum
        Public Enum eOptionType
            NONE
        End Enum
        Public Enum eType
            Exe
        End Enum

        Public Property Id As Integer
        Public Property IdConfiguracion As Integer
        Public Property ProgramName As String
        Public Property ProgramSectionName As String
        Public Property Prompt As String
        Public Property Description As String
        Public Property MinetraOptionType As CLS_OptionTypeInfo.eMinetraElement
        Public Property OptionTypeId As eOptionType
        Public Property ExeFullPath As String
        Public Property ExeParameters As String
        Public Property Order As Integer
        Public Property ProcessType As eType
        Public Property Enabled As Boolean
        Public Property UpdateAfterExecution As Boolean
        Public Property IconPath As String
        Public Property Icon As Byte()
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
    Public Class CLS_SubSet
        Public Const TableName As String = "dbSubsets"

        ''' <summary>The subset saved under this code, or Nothing.</summary>
        Public Function GetSubSetConfiguration(code As String) As CLS_SubsetInfo
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, TableName, New CLS_SubsetInfo With {.Code = code}).FirstOrDefault()
        End Function

        Public Function Save(subset As CLS_SubsetInfo) As Integer
            Return RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, TableName, subset)
        End Function

        Public Function GetSubsetProcessList(subsetId As Integer) As List(Of CLS_SubsetProcessInfo)
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, "dbSubsetProcesses", New CLS_SubsetProcessInfo With {.SubsetId = subsetId})
        End Function
    End Class

    Public Class CLS_Button
        Public Const TableName As String = "dbButtons"

        Public Function FindBy(filter As CLS_ButtonInfo) As List(Of CLS_ButtonInfo)
            Return RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, TableName, filter)
        End Function

        Public Function Save(button As CLS_ButtonInfo) As Integer
            Return RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, TableName, button)
        End Function

        ''' <summary>Stores the icon file's bytes on the button with that Id (when it exists).</summary>
        Public Sub UploadIconImageFile(buttonId As Integer, iconPath As String, userInitials As String)
            Dim button = RecordStore.FindBy(PROCNASA.[GLOBAL].CONFIG.SystemConnectionString, TableName, New CLS_ButtonInfo With {.Id = buttonId}).FirstOrDefault()
            If button Is Nothing OrElse buttonId <= 0 Then Return
            button.Icon = IO.File.ReadAllBytes(iconPath)
            Save(button)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>Checks the internal books of the system database: their catalogue tables exist.</summary>
    Public Class CLS_InternalBook_StructVerification
        Public Property ProgressTable As PROCNASA.Data.GeneralTables.ProgressTableDataTable

        Public Sub ExecuteBookVerification()
            DataLayer.BookStore.OpenSystem().Dispose()
        End Sub
    End Class
End Namespace
