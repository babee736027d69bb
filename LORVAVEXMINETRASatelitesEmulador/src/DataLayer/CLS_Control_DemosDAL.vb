' Keeps the demo records of the Control_Demos book and builds or removes the demo each record
' describes. Reads are plain SELECTs on the header table named in the constructor. Writes go
' through the eBOOK InsertinBook and UpdateinBook helpers with lists of typed field values.
' RestoreProjectDatabases takes a record through licence checks, database restores, Loaddataset
' and CreateProject, and marks it as generated. DeleteAreaDemo goes the other way: it reads the
' demo's Lorvavex.sys, removes the project from the licence server, deletes the folder and
' soft-deletes the record. LicenseInfo, LicenseServiceProxy, ProgressRow and the process-wide
' PROCNASA.GLOBAL.CONFIG are shared between these steps, so their order matters.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Enum
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService
Imports System.IO
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.PROCNASA.Classes

Namespace DataLayer

  ''' <summary>
  ''' This class reads and writes the demo records of the Control_Demos book. It also creates and
  ''' removes the demo itself: its databases, its licence-server project, its local folder and its
  ''' Lorvavex.sys.
  ''' </summary>
  Public Class CLS_Control_DemosDAL
    ''' <summary>
    ''' Book name passed to GetHeaderTableName, InsertinBook and UpdateinBook. It ties the raw
    ''' SELECT and UPDATE statements here to the same table that the eBOOK helpers write.
    ''' </summary>
    Public Const BookName As String = "Control_Demos"
    ''' <summary>
    ''' Stays empty unless the constructor finds a usable global config. Every SELECT and UPDATE in
    ''' this class puts it straight after FROM or UPDATE.
    ''' </summary>
    Public HeaderTableName As String = String.Empty
    ''' <summary>
    ''' One proxy shared by every licence call in this class. ValidateLicenceAndSecurityCode
    ''' switches it to the Secondary service, and that choice stays for the later GetProjects,
    ''' CreateProject and DeleteProject calls on the same instance.
    ''' </summary>
    Public LicenseServiceProxy As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
    ''' <summary>
    ''' Replaced by ValidateLicenceAndSecurityCode with whatever GetLicense returns.
    ''' GetProjectConfigurationObject needs its Id above zero, and ValidateProjectNameAndCode reads
    ''' its SerialKey, so licence validation must run before either.
    ''' </summary>
    Public LicenseInfo As New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo()
    ''' <summary>
    ''' Filled in and returned by GetProjectConfigurationObject. The same instance is reused on each
    ''' call, so a second call overwrites the values of the first.
    ''' </summary>
    Public ProjectInfo As New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo()
    ''' <summary>
    ''' Current progress row. It is Nothing until Loaddataset runs, and the CreateProject overload
    ''' with licence parameters writes to it at every step, so Loaddataset must come first.
    ''' </summary>
    Public ProgressRow As LORVAVEX.PROCNASA.Data.GeneralTables.ProgressTableRow
    ''' <summary>
    ''' Created once by Loaddataset. It is passed to the progress form and to the book structure
    ''' verification, so both show the same rows.
    ''' </summary>
    Public ProgressTable As LORVAVEX.PROCNASA.Data.GeneralTables.ProgressTableDataTable

    ' Retrieves ConnectionString for the layer.
    Private m_ConnectionString As String
    Public Property ConnectionString() As String
      Get
        Return Me.m_ConnectionString
      End Get
      Set(ByVal Value As String)
        Me.m_ConnectionString = Value
      End Set
    End Property

    ''' <summary>
    ''' Sets the connection string and resolves the header table name only when
    ''' PROCNASA.GLOBAL.CONFIG exists and has a non-empty SystemConnectionString. Otherwise both
    ''' stay unset and queries have no table or connection to use.
    ''' </summary>
    Public Sub New()
      If Not PROCNASA.GLOBAL.CONFIG Is Nothing AndAlso _
          Not String.IsNullOrEmpty(PROCNASA.GLOBAL.CONFIG.SystemConnectionString) Then

        Me.ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString
        Dim bus As New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA
        Me.HeaderTableName = bus.GetHeaderTableName(BookName)
      End If
    End Sub

#Region " Misc "

    ''' <summary>
    ''' Returns every live record, meaning NUM_DOC above zero, which leaves out rows that Delete has
    ''' negated. An empty result comes back as Nothing rather than as an empty table, unlike
    ''' GetDemoProjectsList.
    ''' </summary>
    Public Function GetEntityObject() As DataTable
      Try
        Dim Sql As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0", HeaderTableName)
        Dim dt As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Sql, Me.ConnectionString)

        If (Not dt Is Nothing AndAlso dt.Rows.Count > 0) Then
          Return dt
        Else
          Return Nothing
        End If
      Catch ex As Exception
        ' Every catch in this class follows this pattern: prefix the message with the method name,
        ' write it to the console, and throw a new Exception. Only the message text is carried on,
        ' not the original exception object.
        Dim s As String = String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try
    End Function

#End Region

#Region " CRUD "

    ' Retrieves a Control_DemosInfo from the DB.
    Public Function GetEntityObject(ByVal Row As DataRow) As CLS_Control_DemosInfo
      Try
        ' A missing row is thrown here and caught by this method's own catch, so the caller sees
        ' it with the "CLS_Control_DemosDAL.GetEntityObject:" prefix.
        If Row Is Nothing Then Throw New Exception("No recibí los datos para llenar el objeto entidad.")
        Dim Control_DemosInfo As New CLS_Control_DemosInfo()
        With Control_DemosInfo
          If Not Row Is Nothing Then
            ' Each column is copied only when it is not DBNull, so a null column leaves the new
            ' entity's default value. Indexing a column name that the row lacks throws in ADO.NET,
            ' so the row must carry every column named below, as a SELECT * of the header table
            ' does.
            If Not IsDBNull(Row("Num_Doc")) Then
              ' Num_Doc becomes the entity Id. Update, UpdateCreateDemo and Delete use it to pick
              ' the row.
              .Id = Row("Num_Doc")
            End If
            If Not IsDBNull(Row("NombreProyectoD")) Then
              .NombreProyectoD = Row("NombreProyectoD")
            End If
            If Not IsDBNull(Row("NombreProyectoB")) Then
              .NombreProyectoB = Row("NombreProyectoB")
            End If
            If Not IsDBNull(Row("DirectorioDlls")) Then
              .DirectorioDlls = Row("DirectorioDlls")
            End If
            If Not IsDBNull(Row("DB_Server")) Then
              .DB_Server = Row("DB_Server")
            End If
            If Not IsDBNull(Row("DB_User")) Then
              .DB_User = Row("DB_User")
            End If
            If Not IsDBNull(Row("Demo_DB_Server")) Then
              .Demo_DB_Server = Row("Demo_DB_Server")
            End If
            If Not IsDBNull(Row("Demo_DB_User")) Then
              .Demo_DB_User = Row("Demo_DB_User")
            End If
            If Not IsDBNull(Row("FechaCreacion")) Then
              .FechaCreacion = Row("FechaCreacion")
            End If
            If Not IsDBNull(Row("FechaVencimient")) Then
              .FechaVencimient = Row("FechaVencimient")
            End If
            If Not IsDBNull(Row("DB_Ebook_Base")) Then
              .DB_Ebook_Base = Row("DB_Ebook_Base")
            End If
            If Not IsDBNull(Row("DB_Estuder_Base")) Then
              .DB_Estuder_Base = Row("DB_Estuder_Base")
            End If
            If Not IsDBNull(Row("DB_Password_Bas")) Then
              .DB_Password_Bas = Row("DB_Password_Bas")
            End If
            If Not IsDBNull(Row("DB_Ebook_Demo")) Then
              .DB_Ebook_Demo = Row("DB_Ebook_Demo")
            End If
            If Not IsDBNull(Row("DB_Estuder_Demo")) Then
              .DB_Estuder_Demo = Row("DB_Estuder_Demo")
            End If
            If Not IsDBNull(Row("DB_Password_Dem")) Then
              .DB_Password_Dem = Row("DB_Password_Dem")
            End If
            If Not IsDBNull(Row("Licencia")) Then
              .Licencia = Row("Licencia")
            End If
            If Not IsDBNull(Row("Generado")) Then
              .Generado = Row("Generado")
            End If
            If Not IsDBNull(Row("ClavedelProyect")) Then
              .ClavedelProyect = Row("ClavedelProyect")
            End If
            If Not IsDBNull(Row("RutaMinetra")) Then
              .RutaMinetra = Row("RutaMinetra")
            End If
            If Not IsDBNull(Row("DB_Pass")) Then
              .DB_Pass = Row("DB_Pass")
            End If
            If Not IsDBNull(Row("Demo_DB_Pass")) Then
              .Demo_DB_Pass = Row("Demo_DB_Pass")
            End If
            If Not IsDBNull(Row("CodigoSeguridad")) Then
              .CodigoSeguridad = Row("CodigoSeguridad")
            End If
            If Not IsDBNull(Row("Correo")) Then
              .Correo = Row("Correo")
            End If
            If Not IsDBNull(Row("IdProject")) Then
              .IdProject = Row("IdProject")
            End If
            If Not IsDBNull(Row("UsuarioDemo")) Then
              .UsuarioDemo = Row("UsuarioDemo")
            End If
            If Not IsDBNull(Row("PasswordDemo")) Then
              .PasswordDemo = Row("PasswordDemo")
            End If
            If Not IsDBNull(Row("Disponible")) Then
              .Disponible = Row("Disponible")
            End If
            If Not IsDBNull(Row("CorreoDemo")) Then
              .CorreoDemo = Row("CorreoDemo")
            End If
            If Not IsDBNull(Row("RequestId")) Then
              .RequestId = Row("RequestId")
            End If
            If Not IsDBNull(Row("AccessLink")) Then
              .AccessLink = Row("AccessLink")
            End If
            If Not IsDBNull(Row("UserAD")) Then
              .UserAD = Row("UserAD")
            End If
            If Not IsDBNull(Row("PasswordAD")) Then
              .PasswordAD = Row("PasswordAD")
            End If
          End If
        End With
        Return Control_DemosInfo
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try
    End Function

    ' Retrieves a Control_DemosInfo from the DB.
    Public Function GetEntityObject(ByVal Id As Integer) As CLS_Control_DemosInfo

      ' Both conditions must hold, so a soft-deleted record never matches. For example, Id 5
      ' matches a row with NUM_DOC 5, while Id -5 matches nothing. When no row matches, a fresh
      ' empty entity is returned, not Nothing.
      Try
        Dim Sql As String = _
        String.Format("SELECT * FROM {0} WHERE NUM_DOC = {1} AND NUM_DOC > 0", _
                      HeaderTableName, Id)
        Dim dt As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Sql, Me.ConnectionString)
        Dim Control_DemosInfo As New CLS_Control_DemosInfo()
        ' Only the first returned row is mapped. A NUM_DOC value is expected to identify one
        ' record.
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then Control_DemosInfo = Me.GetEntityObject(dt.Rows(0))
        Return Control_DemosInfo
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.GetEntityObject: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try

    End Function

    ' Inserts a Control_DemosInfo into the DB.
    Public Function Insert(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer

      Try
        ' A Nothing argument is thrown below and rewrapped by the catch as
        ' "CLS_Control_DemosDAL.Insert: ...".
        If Not Control_DemosInfo Is Nothing Then

          With Control_DemosInfo
            ' One entry per column to write: column name, value as a string and field type. The
            ' eBOOK helper builds the insert from this list.
            Dim FieldValues As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoD", .NombreProyectoD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoB", .NombreProyectoB, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DirectorioDlls", .DirectorioDlls, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Server", .DB_Server, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_User", .DB_User, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Server", .Demo_DB_Server, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_User", .Demo_DB_User, FieldType.Text))
            ' A date with year 1900 or earlier is left out of the list. The default Date value has
            ' year 1, so an unset date is never written. A date in 1901 is kept.
            If .FechaCreacion.Year > 1900 Then
              FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaCreacion", CType(.FechaCreacion, String), FieldType.Series))
            End If
            If .FechaVencimient.Year > 1900 Then
              FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaVencimient", CType(.FechaVencimient, String), FieldType.Series))
            End If
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Base", .DB_Ebook_Base, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Base", .DB_Estuder_Base, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Bas", .DB_Password_Bas, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Demo", .DB_Ebook_Demo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Demo", .DB_Estuder_Demo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Dem", .DB_Password_Dem, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Licencia", .Licencia, FieldType.Text))
            ' Booleans and numbers are turned into strings with CType before being tagged with
            ' their field type. For example, Generado True becomes "True" with FieldType.Boolean.
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Generado", CType(.Generado, String), FieldType.Boolean))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavedelProyect", .ClavedelProyect, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaMinetra", .RutaMinetra, FieldType.Text))
            ' The three password and security-code fields are tagged EncryptedText, unlike the
            ' other text columns.
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Pass", .DB_Pass, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Pass", .Demo_DB_Pass, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Correo", .Correo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("IdProject", CType(.IdProject, String), FieldType.Number))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UsuarioDemo", .UsuarioDemo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordDemo", .PasswordDemo, FieldType.Text))
            ' Disponible is converted to a string but tagged Text, not Boolean like Generado.
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Disponible", CType(.Disponible, String), FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CorreoDemo", .CorreoDemo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RequestId", CType(.RequestId, String), FieldType.Number))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("AccessLink", .AccessLink, FieldType.Text))

            ' Returns whatever InsertinBook returns for this book and field list. No value is
            ' passed for the third argument.
            Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName, FieldValues, Nothing, Me.ConnectionString)
          End With

        Else
          Throw New Exception("No recibí el parámetro correcto.")
        End If
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.Insert: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try

    End Function

    ' Updates a Control_DemosInfo into the DB.
    Public Function Update(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer

      Try
        If Not Control_DemosInfo Is Nothing Then

          ' Builds the same field list as Insert, with the same date rule. A date of year 1900 or
          ' earlier is simply not in the list for this update.
          With Control_DemosInfo
            Dim FieldValues As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoD", .NombreProyectoD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NombreProyectoB", .NombreProyectoB, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DirectorioDlls", .DirectorioDlls, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Server", .DB_Server, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_User", .DB_User, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Server", .Demo_DB_Server, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_User", .Demo_DB_User, FieldType.Text))
            If .FechaCreacion.Year > 1900 Then
              FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaCreacion", CType(.FechaCreacion, String), FieldType.Series))
            End If
            If .FechaVencimient.Year > 1900 Then
              FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaVencimient", CType(.FechaVencimient, String), FieldType.Series))
            End If
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Base", .DB_Ebook_Base, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Base", .DB_Estuder_Base, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Bas", .DB_Password_Bas, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Ebook_Demo", .DB_Ebook_Demo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Estuder_Demo", .DB_Estuder_Demo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Password_Dem", .DB_Password_Dem, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Licencia", .Licencia, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Generado", CType(.Generado, String), FieldType.Boolean))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavedelProyect", .ClavedelProyect, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaMinetra", .RutaMinetra, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("DB_Pass", .DB_Pass, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Demo_DB_Pass", .Demo_DB_Pass, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Correo", .Correo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("IdProject", CType(.IdProject, String), FieldType.Number))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UsuarioDemo", .UsuarioDemo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordDemo", .PasswordDemo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Disponible", CType(.Disponible, String), FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CorreoDemo", .CorreoDemo, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RequestId", CType(.RequestId, String), FieldType.Number))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("UserAD", .UserAD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("PasswordAD", .PasswordAD, FieldType.Text))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("AccessLink", .AccessLink, FieldType.Text))

            ' The row to change is chosen by Control_DemosInfo.Id, which GetEntityObject filled
            ' from Num_Doc.
            Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, FieldValues, Nothing, Control_DemosInfo.Id, Me.ConnectionString)
          End With

        Else
          Throw New Exception("No recibí el parámetro correcto.")
        End If
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.Update: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try

    End Function

    ' Delete from the DB.
    Public Function Delete(ByVal Id As Integer) As Integer

      ' Soft delete: NUM_DOC is negated, so every query here, all of which require NUM_DOC > 0,
      ' stops seeing the record. For example, 12 becomes -12. A second call with 12 then matches
      ' nothing and returns 0 from @@RowCount.
      Dim sql As String = String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 " + _
          "WHERE NUM_DOC = {1}; SELECT @@RowCount ", _
          HeaderTableName, Id)

      ' Nothing is caught here, so errors reach the caller without the class-name prefix the other
      ' methods add.
      Return LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteScalar(sql, Me.ConnectionString)

    End Function

    ''' <summary>
    ''' Writes only the five fields that change when a demo is generated. Unlike Update, both dates
    ''' are always written, whatever their year.
    ''' </summary>
    Public Function UpdateCreateDemo(ByVal Control_DemosInfo As CLS_Control_DemosInfo) As Integer

      Try
        If Not Control_DemosInfo Is Nothing Then

          With Control_DemosInfo
            Dim FieldValues As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)

            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaCreacion", CType(.FechaCreacion, String), FieldType.Series))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FechaVencimient", CType(.FechaVencimient, String), FieldType.Series))

            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("CodigoSeguridad", .CodigoSeguridad, FieldType.EncryptedText))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Generado", CType(.Generado, String), FieldType.Boolean))
            FieldValues.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("RutaMinetra", .RutaMinetra, FieldType.Text))

            ' Uses the same UpdateinBook call as Update, so the record is chosen by Id. Errors are
            ' reported with the "CLS_Control_DemosDAL.Update:" prefix.
            Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, FieldValues, Nothing, Control_DemosInfo.Id, Me.ConnectionString)
          End With

        Else
          Throw New Exception("No recibí el parámetro correcto.")
        End If
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.Update: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try

    End Function

#End Region

    Public Function NewDemo(ByVal Splash As SplashScreenManager, ByVal num_doc As Integer, ByVal OriginType As OriginType)
      Try
        ' Only positive document numbers are processed. Zero or a negative number just shows
        ' "Proceso cancelado".
        If num_doc > 0 Then
          ' Any exception from the restore ends in the message box below. The caller gets no sign
          ' of success or failure.
          RestoreProjectDatabases(num_doc, Splash, OriginType)
        Else
          MessageBox.Show("Proceso cancelado", "Crear")
        End If
      Catch ex As Exception
        ' Shows the full chained message, which starts with "RestoreProjectDatabases:" when the
        ' failure came from the restore.
        MessageBox.Show(String.Format("GetImageIndex: {0}", ex.Message))
      End Try
    End Function


    Public Function RestoreProjectDatabases(ByVal Num_doc As Integer, _
                                            ByVal Splash As SplashScreenManager, _
                                            ByVal OriginType As OriginType) As Boolean

      Try
        ' Used twice: as the maximum age in days of the administrator's eBook backup, and as the
        ' demo lifetime added to the creation date.
        Const MAX_DAYS As Integer = 30

        Dim obj As New CLS_Control_DemosInfo
        Dim bus As New CLS_Control_DemosBAL
        Dim DemoExpired As Boolean = False

        obj = bus.GetEntityObject(Num_doc)

        ' DB_Ebook_Base is read as a file path here. The creation time of that backup file sets
        ' its age, and its folder is where a new backup is requested.
        Dim fi As New FileInfo(obj.DB_Ebook_Base)
        If OriginType = EntityObjects.CLS_Enum.OriginType.Administrador Then
          'Verificamos fecha de creacion de back up con la que cuenta el administrador.
          Dim CreationTime As Date = fi.CreationTime
          ' Whole days between the backup file's creation and today. A backup made 31 days ago
          ' gives 31, which is above 30, so the demo counts as expired. Exactly 30 days does not.
          ' For other origins DemoExpired stays False.
          Dim dif As Integer = DateDiff(DateInterval.Day, CreationTime, Now.Date)
          If dif > MAX_DAYS Then
            DemoExpired = True
          End If
        End If

        If Not obj Is Nothing Then
          ' Only a record not yet generated is processed. A second call for the same record ends
          ' with "El proyecto ya ha sido creado."
          If obj.Generado = False Then

            If DemoExpired Then
              ' For an expired backup, the principal project for IdProject is looked up, and a
              ' missing project stops the process.
              Dim proy As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = (New CLS_FuncionesBAL).ProjectPrincipal(obj.IdProject)
              If proy Is Nothing Then Throw New Exception("No se encontro el proyecto.")

              'Crear respaldo de proyecto principal.
              Dim P As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
              ' A fresh backup is offered only when BackupCanBeDone allows it. If the user answers
              ' No, or the check fails, the process goes on with the existing backups.
              If P.BackupCanBeDone(obj.DB_Server, obj.DB_User, obj.DB_Pass, proy.EbookDatabase, proy.PasswordDatabase, proy.EstuderDatabase) Then
                If MessageBox.Show("¿Desea generar nuevo respaldo de las bases de datos de este proyecto y usarlas para proyecto demo?", _
                                   "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                  Dim func As New CLS_FuncionesBAL
                  func.BackUpProject(proy.EbookServer, _
                                       proy.EbookUser, proy.EbookPassword, proy.EbookDatabase, proy.PasswordDatabase, proy.EstuderDatabase, fi.Directory.ToString, obj)
                End If
              End If
            End If

            ' Progress text goes through SplashScreenManager.Default, not through the Splash
            ' parameter, so a wait form must already be registered as the default.
            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Validar licencia y clave del proyecto, {0}y proyecto existente...", vbNewLine))

            ' Besides checking the name and key against the licence server, this replaces
            ' LicenseInfo. GetProjectConfigurationObject needs that later, inside CreateProject.
            ' Failures come as exceptions; the return value is not used.
            ValidateProjectNameAndCode(obj.NombreProyectoD, obj.ClavedelProyect, obj.Licencia, obj.CodigoSeguridad)

            '****************************************************************************
            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Validar si existe base de datos {0}password...", vbNewLine))
            '****************************************************************************
            Dim ExistsDatabase As Boolean = False
            Try
              ' A successful connection means the target database already exists. Any exception
              ' while connecting is taken as "does not exist", and the flow goes on toward the
              ' restore.
              ExistsDatabase = LORVAVEX.PROCNASA.DataAccess.SqlHelper.VerifyDatabaseConnection(obj.Demo_DB_Server, obj.Demo_DB_User, obj.Demo_DB_Pass, obj.DB_Password_Dem)
            Catch ex As Exception
              ExistsDatabase = False
            End Try
            ' The three checks run in order: password, Estuder, eBook. The first existing database
            ' stops the whole process before any restore starts.
            If ExistsDatabase Then Throw New Exception(String.Format("La base de datos especificada [{0}] ya existe. Favor de especificar otro nombre de base de datos.", obj.DB_Password_Dem))
            '****************************************************************************
            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Validar si existe base {0}de datos Estuder...", vbNewLine))
            '****************************************************************************
            Try
              ExistsDatabase = LORVAVEX.PROCNASA.DataAccess.SqlHelper.VerifyDatabaseConnection(obj.Demo_DB_Server, obj.Demo_DB_User, obj.Demo_DB_Pass, obj.DB_Estuder_Demo)
            Catch ex As Exception
              ExistsDatabase = False
            End Try
            If ExistsDatabase Then Throw New Exception(String.Format("La base de datos especificada [{0}] ya existe. Favor de especificar otro nombre de base de datos.", obj.DB_Estuder_Demo))
            '****************************************************************************
            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Validar si existe base {0} de datos Ebook...", vbNewLine))
            '****************************************************************************
            Try
              ExistsDatabase = LORVAVEX.PROCNASA.DataAccess.SqlHelper.VerifyDatabaseConnection(obj.Demo_DB_Server, obj.Demo_DB_User, obj.Demo_DB_Pass, obj.DB_Ebook_Demo)
            Catch ex As Exception
              ExistsDatabase = False
            End Try
            If ExistsDatabase Then Throw New Exception(String.Format("La base de datos especificada [{0}] ya existe. Favor de especificar otro nombre de base de datos.", obj.DB_Ebook_Demo))

            '****************************************************************************
            'RESTAURA DB PASSWORD.
            Const MasterDb As String = "master"
            ' Restores use a connection to master, because the target databases do not exist yet.
            Dim ConnectionString As String = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(obj.Demo_DB_Server, obj.Demo_DB_User, obj.Demo_DB_Pass, MasterDb)
            ' The server data directory is passed to every restore below.
            Dim DataDirectory As String = LORVAVEX.PROCNASA.DataAccess.SqlHelper.GetSQLDataDirectory(ConnectionString)
            Dim BackUpInforestore As DataTable

            SplashScreenManager.Default.SetWaitFormDescription("Restaurando DB Password...")
            ' Backup details are read from the base backup and then restored under the demo name.
            ' If a later restore fails, the databases already restored stay, and Generado stays
            ' False. A retry then stops at the existence checks for those databases.
            BackUpInforestore = LORVAVEX.PROCNASA.DataAccess.SqlHelper.InfoBackUpToRestore(obj.DB_Password_Bas, ConnectionString)
            LORVAVEX.PROCNASA.DataAccess.SqlHelper.RestoreDatabase(obj.DB_Password_Dem, obj.DB_Password_Bas, _
                                                               DataDirectory, BackUpInforestore, ConnectionString)

            'RESTAURA DB ESTUDER.
            SplashScreenManager.Default.SetWaitFormDescription("Restaurando DB Estuder...")
            BackUpInforestore = LORVAVEX.PROCNASA.DataAccess.SqlHelper.InfoBackUpToRestore(obj.DB_Estuder_Base, ConnectionString)
            LORVAVEX.PROCNASA.DataAccess.SqlHelper.RestoreDatabase(obj.DB_Estuder_Demo, obj.DB_Estuder_Base, _
                                                      DataDirectory, BackUpInforestore, ConnectionString)

            'RESTAURA DB EBOOK.
            SplashScreenManager.Default.SetWaitFormDescription("Restaurando DB eBook....")

            BackUpInforestore = LORVAVEX.PROCNASA.DataAccess.SqlHelper.InfoBackUpToRestore(obj.DB_Ebook_Base, ConnectionString)
            LORVAVEX.PROCNASA.DataAccess.SqlHelper.RestoreDatabase(obj.DB_Ebook_Demo, obj.DB_Ebook_Base, _
                                                       DataDirectory, BackUpInforestore, ConnectionString)

            Dim gconf As CLS_Config_EmuladorInfo
            Dim gconfbus As New CLS_Config_EmuladorBAL
            gconf = gconfbus.LoadGeneralConfiguracion()

            'CrearNuevaArea
            'RESTORE AREA MINETRA
            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Creando nueva area {0}de consof....", vbNewLine))
            ' Must run before CreateProject, which reports every step through the ProgressRow this
            ' creates.
            Loaddataset()

            'Create Project
            SplashScreenManager.Default.SetWaitFormDescription("Creando Proyecto consof....")
            ' Also changes obj.RutaMinetra to end in a backslash and replaces the process-wide
            ' config with the demo's connection strings and Lorvavex.sys.
            CreateProject(obj)

            'Actualizar Datos nuevos Demo
            obj.Generado = True
            obj.FechaCreacion = Now.Date
            ' The demo expires MAX_DAYS after today's date. Created today, it expires 30 days from
            ' today.
            obj.FechaVencimient = obj.FechaCreacion.AddDays(MAX_DAYS)
            ' This is reached only when every step above succeeded. Generado is therefore True in
            ' the database only for a fully created demo, and later calls for this record stop
            ' with "already created". It also saves RutaMinetra, which CreateProject has by now
            ' ended with a backslash.
            UpdateCreateDemo(obj)
          Else
            Throw New Exception("El proyecto ya ha sido creado.")
          End If
          Return True
        Else
          Throw New Exception("No se encontro el proyecto demo a crear.")
        End If
      Catch ex As Exception
        ' Every failure is rethrown with this prefix, so messages nest. For example:
        ' "RestoreProjectDatabases: CLS_Project.CreateProject: ...".
        Throw New Exception("RestoreProjectDatabases: " + ex.Message)
      End Try

    End Function

#Region "Create Demo"


    Public Function ValidateProjectNameAndCode(ByVal ProjectName As String, ByVal ProjectCode As String, ByVal License As String, ByVal CodigoSeguridad As String) As Boolean

      ' In Visual Basic a Nothing string compares equal to "", so a missing name also throws here.
      ' The same holds for the project code.
      If ProjectName = "" Then
        Throw New Exception("No especificó el nombre del proyecto.")
      End If

      If ProjectCode = "" Then
        Throw New Exception("No ha especificado la clave del proyecto.")
      End If

      'Validar Licencia
      ValidateLicenceAndSecurityCode(License, CodigoSeguridad)

      'Validar que no exista el nombre del proyecto ni la clave del proyecto en el servidor de licencias.
      Dim projects As List(Of LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo) = LicenseServiceProxy.GetProjects(LicenseInfo.SerialKey)

      If Not projects Is Nothing AndAlso projects.Count > 0 Then
        For Each project As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo In projects
          ' The comparison ignores case, so "DemoVentas" and "demoventas" clash. A match on the
          ' name or on the key of any listed project ends the check with an exception.
          If String.Compare(project.ConfigurationName, ProjectName, True) = 0 Then
            Throw New Exception("El nombre de la configuración especificada ya existe. Favor de especificar otro nombre de proyecto.")
          End If

          If String.Compare(project.ProjectKey, ProjectCode, True) = 0 Then
            Throw New Exception("La clave de proyecto especificada ya existe. Favor de indicar otra clave de proyecto.")
          End If
        Next
      End If

      ' Reached only when nothing matched, including when the server returns no projects. The
      ' result is always True; every failure is an exception.
      Return True

    End Function

    Public Function ValidateLicenceAndSecurityCode(ByVal License As String, ByVal CodigoSeguridad As String) As Boolean

      ' Only a licence string of exactly 19 characters is checked. 18 characters gives "Aun no ha
      ' completado la licencia.". A Nothing licence throws on .Length before this test.
      If License.Length = 19 Then
        LicenseServiceProxy.ActiveService = CLS_LicenseServiceProxy.eActiveService.Secondary

        ' The field is replaced even when the lookup returns Nothing, so later users of
        ' LicenseInfo see that result.
        LicenseInfo = LicenseServiceProxy.GetLicense(License)
        If Not LicenseInfo Is Nothing Then
          Try
            ' A False result and any exception from ValidateLicense both come out as an exception
            ' carrying only a message.
            If Not LicenseServiceProxy.ValidateLicense(LicenseInfo) Then
              Throw New Exception("La licencia especificada no valida.")
            End If
          Catch ex As Exception
            Throw New Exception(ex.Message)
          End Try

        Else
          Throw New Exception("La licencia especificada no existe.")
        End If

        ' The security code stored with the demo must equal the one held by the licence record.
        If CodigoSeguridad <> LicenseInfo.SecurityCode Then
          Throw New Exception("El codigo de seguridad no coincide.")
        End If
      Else
        Throw New Exception("Aun no ha completado la licencia.")
      End If

      Return True

    End Function

    ''' <summary>
    ''' Maps a demo record onto the shared ProjectInfo field and returns that same instance. The
    ''' Password, Estuder and eBook databases all get the demo server, user and password; only the
    ''' database names differ.
    ''' </summary>
    Public Function GetProjectConfigurationObject(ByVal DemoInfo As CLS_Control_DemosInfo) As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
      Try
        If ProjectInfo Is Nothing Then
          ProjectInfo = New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo()
        End If

        ' LicenseInfo must come from a successful ValidateLicenceAndSecurityCode call. Otherwise
        ' Id is not above zero and the method throws.
        If LicenseInfo.Id > 0 Then
          With ProjectInfo
            .ClientId = LicenseInfo.ClientId
            .ConfigurationName = DemoInfo.NombreProyectoD
            .CreationDate = Now
            .EbookDatabase = DemoInfo.DB_Ebook_Demo
            .EbookPassword = DemoInfo.Demo_DB_Pass
            .EbookServer = DemoInfo.Demo_DB_Server
            .EbookUser = DemoInfo.Demo_DB_User
            .EstuderDatabase = DemoInfo.DB_Estuder_Demo
            .EstuderPassword = DemoInfo.Demo_DB_Pass
            .EstuderServer = DemoInfo.Demo_DB_Server
            .EstuderUser = DemoInfo.Demo_DB_User
            .Exe_Version = "5.1.0.27"
            ' IdSerial, LicenseObjectId and LicenseSerial link the new project to the validated
            ' licence, whose ClientId is also copied above.
            .IdSerial = LicenseInfo.Id
            .LicenseObjectId = LicenseInfo.LicenseKey
            .LicenseSerial = LicenseInfo.SerialKey
            .PasswordDatabase = DemoInfo.DB_Password_Dem
            .PasswordPassword = DemoInfo.Demo_DB_Pass
            .PasswordServer = DemoInfo.Demo_DB_Server
            .PasswordUser = DemoInfo.Demo_DB_User
            .ProjectKey = DemoInfo.ClavedelProyect
          End With
        Else
          Throw New Exception("No fue posible encontrar la configuración de la licencia.")
        End If

        Return ProjectInfo
      Catch ex As Exception
        Dim s As String = String.Format("CreateProjectXtraUserControl.GetProjectConfigurationObjet: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try
    End Function


    ' Create Project
    Public Function CreateProject(ByVal DemoInfo As CLS_Control_DemosInfo) As Boolean

      ' This local variable hides the ProjectInfo field but receives the same instance, because
      ' GetProjectConfigurationObject returns the field.
      Dim ProjectInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo

      ' This ensures a trailing backslash. It changes the caller's DemoInfo, and the changed path
      ' is what UpdateCreateDemo later saves. Mid needs a start of at least 1, so an empty
      ' RutaMinetra throws here.
      Dim LastChar As String = Mid(DemoInfo.RutaMinetra, DemoInfo.RutaMinetra.Length, 1)
      If LastChar <> "\" Then DemoInfo.RutaMinetra = DemoInfo.RutaMinetra + "\"

      ' Throws when no licence has been validated on this instance. The record is not changed
      ' before this point except for the trailing backslash.
      ProjectInfo = GetProjectConfigurationObject(DemoInfo)

      ' The form shows ProgressTable, which the overload below updates through ProgressRow. Show
      ' is not modal, so DoEvents lets it paint before the long call starts.
      Using frm As New LORVAVEX.MINETRA.WinForms.xFrmProgress(ProgressTable)
        frm.ProgressBarControl1.Properties.Maximum = 100
        frm.Show()
        Application.DoEvents()

        ' All three create flags are False because the databases were just restored, so the
        ' overload only verifies their schemas. The demo folder path is where Lorvavex.sys gets
        ' written.
        CreateProject(LicenseInfo, ProjectInfo, False, False, False, LicenseServiceProxy, False, DemoInfo.RutaMinetra)
        ' If the call throws, Close is skipped, but Using still disposes the form, and the
        ' exception goes on to the caller.
        frm.Close()
      End Using

      Return True

    End Function

    ''' <summary>
    ''' Runs fifteen numbered steps. Each step adds one to ProgressRow.Value and calls
    ''' Application.DoEvents so the progress form can repaint between blocking calls. Any failure
    ''' stops at that step: later steps do not run, and earlier ones are not undone.
    ''' </summary>
    Public Function CreateProject(ByVal LicenseInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo, _
                                        ByVal Project As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo, _
                                        ByVal CreatePassDatabase As Boolean, _
                                        ByVal CreateEstuderDatabase As Boolean, _
                                        ByVal CreateEbookDatabase As Boolean, _
                                        ByVal LicenseServiceProxy As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy, _
                                        ByVal WindowsAuth As Boolean, ByVal PathMinetra As String) As Boolean

      Try
        ' Replaces the Maximum of 11 set by Loaddataset with the real step count. Value keeps
        ' counting from whatever the row already holds.
        ProgressRow.Maximum = 15

        ProgressRow.Message = "Paso 1: Primero verificamos que la configuración del proyecto esté llena..."
        Application.DoEvents()

        If Project Is Nothing Then
          Throw New Exception("No ha especificado una configuración válida de proyecto.")
        End If

        ProgressRow.Value += 1
        ProgressRow.Message = "Paso 2: Validamos la configuracion..."
        Application.DoEvents()

        'Validamos que la base de datos y el servidor no sean la misma base de datos.
        Dim P As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

        ' Checks the project configuration with the chosen authentication mode before any database
        ' is touched.
        If Not P.ConfigurationIsValid(Project, WindowsAuth) Then
          Throw New Exception("La configuración del proyeto no es válida.")
        End If

        ProgressRow.Value += 1

        '***********************************************************
        If CreatePassDatabase Then
          ProgressRow.Message = "Paso 3: Creamos la base de datos de passwords..."
          Application.DoEvents()

          If Not P.CreatePassDatabase(Project) Then
            Throw New Exception("No fue posible conectar con las bases de datos de este proyecto.")
          End If
        Else
          ProgressRow.Message = "Paso 3: verificamos la base de datos de passwords..."
          Application.DoEvents()

          P.VerifyPasswordsDatabaseSchema(Project)
        End If
        ProgressRow.Value += 1

        '***********************************************************
        If CreateEstuderDatabase Then
          ProgressRow.Message = "Paso 4: Creamos la base de datos de estuder..."
          Application.DoEvents()

          If Not P.CreateEstuderDatabase(Project) Then
            Throw New Exception("No fue posible conectar con las bases de datos de este proyecto.")
          End If
        Else

          ProgressRow.Message = "Paso 4: Verificamos la base de datos de estuder..."
          Application.DoEvents()

          P.VerifyEstuderDatabaseSchema(Project)
        End If
        ProgressRow.Value += 1

        '***********************************************************
        If CreateEbookDatabase Then
          ProgressRow.Message = "Paso 5: Creamos la base de datos de ebook..."
          Application.DoEvents()

          If Not P.CreateEbookDatabase(Project) Then
            Throw New Exception("No fue posible conectar con las bases de datos de este proyecto.")
          End If

        Else
          ProgressRow.Message = "Paso 5: Verificamos la base de datos de ebook..."
          Application.DoEvents()

          P.VerifyEbookDatabaseSchema(Project)
        End If
        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 6: Guardamos la configuración del LORVAVEX.Sys..."
        Application.DoEvents()
        ' From here on, PROCNASA.GLOBAL.CONFIG, which the whole process shares, points at the
        ' demo's databases and its Lorvavex.sys. Steps 7 to 9 read their connection strings from
        ' it. Any CLS_Control_DemosDAL created after this point also takes its ConnectionString
        ' from it.
        PROCNASA.GLOBAL.CONFIG = P.GetConnectionStringsObject(Project)

        ' The config file is set to Lorvavex.sys inside PathMinetra. PATH_STRING gets the same
        ' folder.
        PROCNASA.GLOBAL.CONFIG.ConfigFileName = PathMinetra & "\" & "Lorvavex.sys"
        PROCNASA.GLOBAL.CONFIG.PATH_STRING = PathMinetra
        ' The schema is loaded before Save writes the file. Read then loads the written file back
        ' into the shared config that steps 7 to 9 use.
        PROCNASA.GLOBAL.CONFIG.LoadXMLSchema()
        PROCNASA.GLOBAL.CONFIG.Save()
        PROCNASA.GLOBAL.CONFIG.Read()

        ProgressRow.Value += 1

        Application.DoEvents()

        '***********************************************************

        ProgressRow.Message = "Paso 7: Ejecutamos los scripts especificos de ebook..."
        Application.DoEvents()

        P.EbookDatabaseVerification(PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
        ProgressRow.Value += 1

        '***********************************************************

        ProgressRow.Message = "Paso 8: Ejecutamos los scripts especificos de estuder..."
        Application.DoEvents()

        P.EstuderDatabaseVerification(PROCNASA.GLOBAL.CONFIG.EstuderConnectionString)
        ProgressRow.Value += 1

        '***********************************************************

        ProgressRow.Message = "Paso 9: Ejecutamos los scripts especificos de passwords..."
        Application.DoEvents()

        P.PassDatabaseVerification(PROCNASA.GLOBAL.CONFIG.PassConnectionString)
        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 10: Verificamos la estructura de los books internos...                "
        Application.DoEvents()

        'LAS SIGUIENTES LINEAS SE USAN AHORA PARA LA VERIFICACION DE LA ESTRUCTURA
        PROCNASA.GLOBAL.gUsuario = CLS_USUARIO.GetUsuaurioByLogin_("LORVAVEX")

        'SI EL USUARIO LORVAVEX NO EXISTE, SE BUSCA EL PRIMERO QUE EXISTA EN LA BASE DE DATOS...
        If PROCNASA.GLOBAL.gUsuario Is Nothing Then
          ' This falls back to the first user when the login "LORVAVEX" is missing. The user found
          ' is set process-wide in gUsuario before ExecuteBookVerification runs.
          PROCNASA.GLOBAL.gUsuario = CLS_USUARIO.GetFirstUser()
        End If

        ' With neither that login nor any first user found, the process stops before the book
        ' verification.
        If PROCNASA.GLOBAL.gUsuario Is Nothing Then
          Throw New Exception("No existe un usuario para poder hacer las operaciones.")
        End If

        Dim bus_verification As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_InternalBook_StructVerification
        ' Shares the progress table, so the verification reports into the same progress form.
        bus_verification.ProgressTable = ProgressTable
        bus_verification.ExecuteBookVerification()

        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 11: Ejecutamos el script final de ebook..."
        Application.DoEvents()

        P.FinaleBookVerificationStruct(PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 12: Se crea la informacion de proyecto en servidor de licencias..."
        Application.DoEvents()

        'Guardamos la información en el servidor de licências.
        Project.Id = LicenseServiceProxy.CreateProject(Project)
        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 13: Volvemos a guardar el LorvavexSys con el id del proyecto..."
        Application.DoEvents()

        ' Saving the server's project id into Lorvavex.sys is what lets DeleteAreaDemo read it
        ' back later as ProjectCode.
        PROCNASA.GLOBAL.CONFIG.ProjectCode = Project.Id
        PROCNASA.GLOBAL.CONFIG.Save()
        ProgressRow.Value += 1

        '***********************************************************

        ProgressRow.Message = "Paso 14: Replicamos la información de licenciamiento de manera local..."
        Application.DoEvents()

        ' Copies the project and licence information to the local server, after the server id has
        ' been assigned.
        P.SaveLicenseToLocalServer(Project, LicenseInfo)
        ProgressRow.Value += 1

        '***********************************************************
        ProgressRow.Message = "Paso 15: Guardamos la información del producto..."
        Application.DoEvents()

        Dim product As New LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer.CLS_ProductInfo
        Dim pr As New LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_ProductInfo

        ' Records the product version through the Estuder product information.
        pr.EstuderVersion = "5.1.0.27"
        product.Save(pr)
        ProgressRow.Value += 1
        '***********************************************************

        Return True

      Catch ex As Exception
        ' Errors from any step come out with this prefix and only the original message.
        Dim s As String = String.Format("CLS_Project.CreateProject: {0}", ex.Message)
        System.Console.WriteLine(s)

        Throw New Exception(s)
      End Try

    End Function

#End Region

    Public Function CreateNewDirDemo(ByVal DirOrigin As String, ByVal DirDest As String, ByVal DirName As String) As String
      Try
        Dim bus As New CLS_FuncionesBAL

        ' An empty DirDest throws here, because Mid needs a start of at least 1.
        Dim LastChar As String = Mid(DirDest, DirDest.Length, 1)
        If LastChar <> "\" Then DirDest += "\"

        ' For example, DirDest "D:\Demos" and DirName " Mi Demo " give "D:\Demos\Minetra_MiDemo".
        ' Only spaces are removed; other characters stay.
        Dim PathResult As String = String.Format("{0}Minetra_{1}", DirDest, DirName.Trim.Replace(" ", ""))

        If Not Directory.Exists(PathResult) Then
          ' The folder is made before copying. CopyDirectory without its overwrite argument then
          ' fails when a file already exists at the destination.
          Directory.CreateDirectory(PathResult)
        End If

        ' Copies the contents of DirOrigin into the new folder, not DirOrigin itself as a
        ' subfolder.
        My.Computer.FileSystem.CopyDirectory(DirOrigin, PathResult)

        ' The Estuder batch file is created in the new folder, after the copy.
        bus.CreateBatEstuder(PathResult)

        Return PathResult
      Catch ex As Exception
        Throw New Exception("CreateNewDirDemo: " + ex.Message)
      End Try
    End Function

    'Loaddataset
    Public Function Loaddataset()
      ' The table is created only once. Later calls keep it and its earlier rows.
      If ProgressTable Is Nothing Then
        ProgressTable = New LORVAVEX.PROCNASA.Data.GeneralTables.ProgressTableDataTable
      End If

      ' Each call adds a new row and points ProgressRow at it, reset to 0 of 11 with an empty
      ' message. Rows from earlier calls stay in the table.
      ProgressRow = ProgressTable.NewProgressTableRow
      ProgressRow.Maximum = 11
      ProgressRow.Minimum = 0
      ProgressRow.Value = 0
      ProgressRow.Message = ""
      ProgressTable.Rows.Add(ProgressRow)

    End Function

#Region "Borramos Area Demo"

    Public Function DeleteAreaDemo(ByVal Num_Doc As Integer)

      Dim obj As New CLS_Control_DemosInfo
      Dim bus As New CLS_Control_DemosBAL

      ' Nothing happens when no record is found or the user declines. Exceptions inside the Try
      ' are not caught; they reach the caller after the Finally closes the wait form.
      obj = bus.GetEntityObject(Num_Doc)

      If Not obj Is Nothing Then
        If MessageBox.Show(String.Format("Confirma que desea eliminar el proyecto Demo [{0}]?", obj.NombreProyectoD, vbNewLine), _
              "Importante", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

          ' An invisible form is used as the owner of the wait form, and it is disposed in the
          ' Finally.
          Dim WaitParent As New Form
          DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(WaitParent, GetType(LORVAVEX.MINETRA.CoreFoundation.WaitForm1), True, True, False)
          Try
            ' Shows the wait form only when it is not already visible, then sets its first text.
            If Not DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then
              If Not DevExpress.XtraSplashScreen.SplashScreenManager.Default.IsSplashFormVisible Then
                DevExpress.XtraSplashScreen.SplashScreenManager.Default.ShowWaitForm()
              End If
              DevExpress.XtraSplashScreen.SplashScreenManager.Default.SetWaitFormDescription(String.Format("Verificando proyecto {0}demo a aliminar...", vbNewLine))
            End If

            ' An empty RutaMinetra throws here, because Mid needs a start of at least 1. The
            ' trailing backslash lets the path be used as the folder for the config and for the
            ' delete below.
            Dim LastChar As String = Mid(obj.RutaMinetra, obj.RutaMinetra.Length, 1)
            If LastChar <> "\" Then obj.RutaMinetra = obj.RutaMinetra + "\"

            ' This loads the Lorvavex.sys of the demo folder into the process-wide config, and it
            ' stays loaded after this method ends.
            PROCNASA.GLOBAL.CONFIG = New PROCNASA.BusinessLayer.CLS_Config99("Lorvavex", obj.RutaMinetra)
            PROCNASA.GLOBAL.CONFIG.Read()

            'Preguntamos si el lorvavex.sys coincide con el proyecto demo a borrar.
            If obj.NombreProyectoD <> PROCNASA.GLOBAL.CONFIG.ProjectName Then
              Throw New Exception("Lorvavex.sys no conincide con el nombre del proyecto demo.")
            End If
            ' ProjectCode was written into Lorvavex.sys by step 13 of CreateProject. It is the
            ' project's id on the licence server.
            Dim ProjectCode As Integer = CType(PROCNASA.GLOBAL.CONFIG.ProjectCode, Integer)
            ' Besides checking the licence, this sets LicenseInfo and switches the proxy to the
            ' Secondary service before DeleteProject uses it.
            ValidateLicenceAndSecurityCode(obj.Licencia, obj.CodigoSeguridad)

            SplashScreenManager.Default.SetWaitFormDescription(String.Format("Obteniendo datos de proyecto {0}demo a eliminar...", vbNewLine))
            Dim demoProject As New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
            Dim projectinfoBAL As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            demoProject = projectinfoBAL.GetProjectFromSys(Convert.ToInt32(ProjectCode))
            Dim projinfoLocal As New LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService.CLS_ProjectInfo
            ' The project is looked up in the local Lorvavex.sys first. The licence web service is
            ' asked only when that lookup returns Nothing.
            If demoProject Is Nothing Then
              Dim LicenseService As New Service
              LicenseService.AuthSoapHdValue = New AuthSoapHd
              LicenseService.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt("service_user")
              LicenseService.AuthSoapHdValue.Password = CLS_Encryption.Encrypt("YOUR_SERVICE_PASSWORD")

              projinfoLocal = LicenseService.GetProject(ProjectCode)
              If Not projinfoLocal Is Nothing Then
                ' Only the fields copied below are filled from the service result. IdSerial is 0,
                ' LicenseSerial is empty, and the rest keep their defaults.
                demoProject = New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo()

                demoProject.EstuderDatabase = projinfoLocal.EstuderDatabsase
                demoProject.EstuderPassword = projinfoLocal.EstuderPassword
                demoProject.PasswordDatabase = projinfoLocal.PasswordDatabase
                demoProject.PasswordPassword = projinfoLocal.PasswordPassword
                demoProject.EbookDatabase = projinfoLocal.EbookDatabase
                demoProject.EbookPassword = projinfoLocal.EbookPassword

                demoProject.ConfigurationName = projinfoLocal.ConfigurationName
                demoProject.PasswordServer = projinfoLocal.PasswordServer
                demoProject.PasswordUser = projinfoLocal.PasswordUser

                demoProject.IdSerial = 0
                demoProject.Id = projinfoLocal.Id
                demoProject.LicenseObjectId = projinfoLocal.LicenseObjectId
                demoProject.LicenseSerial = String.Empty
              End If
            End If

            If demoProject Is Nothing Then
              Throw New Exception("Proyecto no encontrado.")
            Else
              SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando proyecto demo {0}de servidor de licencias...", vbNewLine))
              ' Deletion order: licence-server project first, then the demo folder, then the
              ' record. A failure here leaves both the folder and the record in place.
              LicenseServiceProxy.DeleteProject(demoProject)

              SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando area de minetra..."))
              Try
                If Directory.Exists(obj.RutaMinetra) Then
                  ' Deletes the whole folder, including its Lorvavex.sys. Any error is ignored, so
                  ' the record is still soft-deleted even when the folder remains.
                  My.Computer.FileSystem.DeleteDirectory(obj.RutaMinetra, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If

              Catch ex As Exception
              End Try

              SplashScreenManager.Default.SetWaitFormDescription(String.Format("Eliminando registro de {0}catalogo de areas demo...", vbNewLine))
              ' Soft-deletes the record by negating its NUM_DOC, which hides it from every query
              ' in this class.
              Delete(obj.Id)

              ' The wait form is closed before the final message box so the box is not covered.
              ' The Finally checks visibility again, so it does not close the form twice.
              If Not DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing AndAlso _
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default.IsSplashFormVisible Then
                DevExpress.XtraSplashScreen.SplashScreenManager.Default.CloseWaitForm()
              End If

              MessageBox.Show("Proceso finzalizado.")

            End If
          Finally
            If Not DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing AndAlso _
                  DevExpress.XtraSplashScreen.SplashScreenManager.Default.IsSplashFormVisible Then
              DevExpress.XtraSplashScreen.SplashScreenManager.Default.CloseWaitForm()
            End If
            WaitParent.Dispose()
          End Try

        End If
      End If


    End Function

#End Region

    Public Function GetDemoProjectsList() As DataTable
      Try
        ' The same live-record query as GetEntityObject(), but the table is returned as it is,
        ' even when it has no rows.
        Dim sql As String = String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0", HeaderTableName)
        Dim dt As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(sql, Me.ConnectionString)
        Return dt
      Catch ex As Exception
        Dim s As String = String.Format("CLS_Control_DemosDAL.GetDemoProjectsList: {0}", ex.Message)
        System.Console.WriteLine(s)
        Throw New Exception(s)
      End Try
    End Function

    Public Function GetDemoByRequestId(ByVal RequestId As Integer) As CLS_Control_DemosInfo

      Try
        ' Searches live records only. For example, RequestId 7 gives "... WHERE NUM_DOC > 0 AND
        ' RequestId = 7".
        Dim Sql As String = _
        String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0 AND {1} = {2}", _
                      HeaderTableName, "RequestId", RequestId)
        Dim dt As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(Sql, Me.ConnectionString)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
          ' When several rows match, only the first one is mapped. There is no ORDER BY, so the
          ' database decides which row comes first.
          Return Me.GetEntityObject(dt.Rows(0))
        End If
        ' No match gives Nothing here, unlike GetEntityObject(Id), which returns an empty entity.
        Return Nothing
      Catch ex As Exception
        Throw New Exception(String.Format("GetDemoByRequestId: {0}", ex.Message))
      End Try
    End Function

  End Class

End Namespace
