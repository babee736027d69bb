' Registers the EmuladorLORVAVEX module with the host framework. It supplies the module's name,
' icon and book structures. On execution it builds, in a fixed order, the help entries, subsets,
' menu tree, ribbon page, mail template and report data while a wait form is shown. Menu and
' ribbon steps work as get-or-create lookups. Each one searches for an existing record by caption
' (menus) or by program code, description and item type (ribbon tables), and inserts only when
' nothing matches. That returns the same ids on every run, and parents are created first so their
' ids can be passed down to children.
Imports System.IO
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.GLOBAL

Namespace BusinessLayer
Public Class CHK_EmuladorLORVAVEX
    Inherits CLS_AssemblyStructure

    ''' <summary>
    ''' Used as the program code for every menu item, ribbon element and book structure created
    ''' here, and also as the caption of the root menu item and of the ribbon page.
    ''' </summary>
    Public Const m_AssemblyName As String = "EmuladorLORVAVEX"
    Private Const m_AssemblyDescription As String = ""
    ''' <summary>
    ''' Every EXE menu option below launches this executable; the options differ only in the last
    ''' code of their parameter string.
    ''' </summary>
    Private Const m_DefaultEmuladorExe As String = "EmuladorLORVAVEX.exe"

    ''' <summary>
    ''' Returns 1 when every step completes. Any exception is rethrown as a plain Exception carrying
    ''' the original message, after the Finally block has closed the wait form.
    ''' </summary>
    Public Overrides Function ExecuteAssemblyBookStructure() As Integer
        Try
            MyBase.ExecuteAssemblyBookStructure()

            ' ShowForm is given a new Form as owner. If the default manager exists but its form is
            ' not yet visible, the form is shown explicitly, and the description text is then set
            ' in either case.
            Call SplashScreenManager.ShowForm(New Form(), GetType(WinForms.WaitForm1), True, True, False)
            If SplashScreenManager.Default IsNot Nothing Then
                If Not SplashScreenManager.Default.IsSplashFormVisible Then
                    SplashScreenManager.Default.ShowWaitForm()
                End If
                SplashScreenManager.Default.SetWaitFormDescription("Emulador LORVAVEX: Verificando estructuras...")
            End If

            'Se crea libro interno
            Call Helps()
            ' Subsets for control demos and request demos get their visual buttons here;
            ' VerifyEmuladorMenu later fetches the same subsets again through the same
            ' get-or-create calls.
            Call CreateSubSet()

            ' The ribbon step names its items by the option captions created in the menu step
            ' ("Proyectos Base", "Configuración General", and so on), so the menus are built
            ' before it.
            Call VerifyEmuladorMenu()

            Call VerifyRibbonEmulador()

            Call CreateTemplate()

            Call CreateReports()
            Return 1
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            ' Runs on success and on failure alike, closing the wait form only if it is still
            ' visible.
            If SplashScreenManager.Default IsNot Nothing Then
                If SplashScreenManager.Default.IsSplashFormVisible Then
                    SplashScreenManager.Default.CloseWaitForm()
                End If
            End If
        End Try

    End Function


    ''' <summary>
    ''' Builds one book structure per business class, six in all, each tagged with the assembly
    ''' name; the list order follows the order of the calls.
    ''' </summary>
    Public Overrides Function GetDefaultBookStruct() As System.Collections.Generic.List(Of CoreFoundation.eBook.BusinessLayer.CLS_BookStructure)
        Dim BookStrList As New List(Of CLS_BookStructure)

        Dim BitacoraDemoBAL As New CLS_Bitacora_DemoBAL
        BookStrList.Add(BitacoraDemoBAL.GetBookStructure(m_AssemblyName))

        Dim ConfigEmuladorBal As New CLS_Config_EmuladorBAL
        BookStrList.Add(ConfigEmuladorBal.GetBookStructure(m_AssemblyName))

        Dim ControlDemosBal As New CLS_Control_DemosBAL
        BookStrList.Add(ControlDemosBal.GetBookStructure(m_AssemblyName))

        Dim ProyectosBaseBal As New CLS_Proyectos_BaseBAL
        BookStrList.Add(ProyectosBaseBal.GetBookStructure(m_AssemblyName))

        Dim ProductosLorvavexBal As New CLS_ProductosLORVAVEX_BAL
        BookStrList.Add(ProductosLorvavexBal.GetBookStructure(m_AssemblyName))

        Dim RequestDemosBal As New CLS_RequestDemos_BAL
        BookStrList.Add(RequestDemosBal.GetBookStructure(m_AssemblyName))

        Return BookStrList
    End Function


    Public Overrides Function GetAssemblyDescription() As String
        Return m_AssemblyDescription
    End Function


    Public Overrides Function GetAssemblyIcon() As System.Drawing.Image
        Return My.Resources.ICON_EN
    End Function


    Public Overrides Function GetAssemblyName() As String
        Return m_AssemblyName
    End Function


    Public Overrides Function GetAssemblyUrl() As String
        Return String.Empty
    End Function


    ''' <summary>
    ''' Declared without a return type, so it returns Object, and it always returns Nothing. The
    ''' base-projects subset is only ensured to exist, while the other two also receive visual
    ''' buttons keyed by the subset's Id.
    ''' </summary>
    Private Function CreateSubSet()
        Dim ControlDemosBal As New CLS_Control_DemosBAL
        Dim defControlDemos As CLS_SubsetInfo = ControlDemosBal.GetOrCreateSubsetControlDemos
        Call ControlDemosBal.AddBotonesVisualesToSubsetControlDemos(defControlDemos.Id)

        Dim ProyectosBaseBal As New CLS_Proyectos_BaseBAL
        Call ProyectosBaseBal.GetOrCreateSubsetControlProyectosBase()

        Dim RequestDemosBal As New CLS_RequestDemos_BAL
        Dim defRequestDemos As CLS_SubsetInfo = RequestDemosBal.GetOrCreateSubsetRequestsDemos
        Call RequestDemosBal.AddBotonesVisualesToSubsetRequestsDemos(defRequestDemos.Id)
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the module's menu tree top-down. Each CreateMenuItem call returns the id that the
    ''' next level uses as its ParentId, so an existing branch is reused instead of being
    ''' duplicated.
    ''' </summary>
    Private Sub VerifyEmuladorMenu()
        Try
            Dim MenuFind As New CLS_MenuInfo
            MenuFind.ProgramCode = m_AssemblyName
            MenuFind.ParentId = 0

            Dim MenuBAL As New CLS_MENU
            ' The lookup list is read once, before anything is created. Records inserted later in
            ' this method are not in it, so duplicate checks only see what existed at this moment.
            Dim CurrentMenus As List(Of CLS_MenuInfo) = MenuBAL.FindBy(MenuFind)
            Dim ICBal As New CLS_IntegradorConfigBAL
            Dim ICEntry As CLS_IntegradorConfigInfo = ICBal.GetEntityObject("eIntegradorEmployee")


            ' Root item with ParentId 0; its id parents the Configuración, Operación, Reportes and
            ' Procesos branches.
            Dim idMenuEmulador As Integer = CreateMenuItem(MenuBAL, CurrentMenus, 0, m_AssemblyName, "", m_AssemblyName)

            Dim idMenuConfig As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuEmulador, "Configuración", "", m_AssemblyName)
            Dim idMenuInit As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuConfig, "Inicializa Sistema", "", m_AssemblyName)
            ' The same caption is used again under "Configuración Básica". Because the lookup
            ' matches by caption alone, ignoring the parent, both calls return the same existing
            ' id once a record with that caption is in the fetched list.
            Dim idOptionConfig1 As Integer = CreateMenuOption(MenuBAL, CurrentMenus, idMenuInit, "Configuración General", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENI", CLS_Image.ConvertImageToByteArray(My.Resources.Configuration_Wizard, Imaging.ImageFormat.Png), "", m_AssemblyName)
            Dim idMenuConfigB As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuConfig, "Configuración Básica", "", m_AssemblyName)
            Dim idOptionConfig1B As Integer = CreateMenuOption(MenuBAL, CurrentMenus, idMenuConfigB, "Configuración General", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENI", CLS_Image.ConvertImageToByteArray(My.Resources.Configuration_Wizard, Imaging.ImageFormat.Png), "", m_AssemblyName)

            Dim ControlDemosBal As New CLS_Control_DemosBAL
            Dim defControlDemos As CLS_SubsetInfo = ControlDemosBal.GetOrCreateSubsetControlDemos
            Dim ProyectosBaseBal As New CLS_Proyectos_BaseBAL
            Dim defProyectoBase As CLS_SubsetInfo = ProyectosBaseBal.GetOrCreateSubsetControlProyectosBase()

            Dim idMenuOperation As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuEmulador, "Operación", "", m_AssemblyName)
            Dim idMenuDaily As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuOperation, "Diaria", "", m_AssemblyName)
            Dim idOptionDaily1 As Integer = CreateMenuOption(MenuBAL, CurrentMenus, idMenuDaily, "Proyectos Base", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENG", CLS_Image.ConvertImageToByteArray(My.Resources.Base, Imaging.ImageFormat.Png), "", m_AssemblyName)
            Dim idOptionDaily2 As Integer = CreateMenuOption(MenuBAL, CurrentMenus, idMenuDaily, "Proyectos Demo", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENF", CLS_Image.ConvertImageToByteArray(My.Resources.Demos, Imaging.ImageFormat.Png), "", m_AssemblyName)

            Dim idMenuReports As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuEmulador, "Reportes", "", m_AssemblyName)
            Dim idOptionReports1 As Integer = CreateMenuOption(MenuBAL, CurrentMenus, idMenuReports, "Reporte Proyectos Demo", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENJ", CLS_Image.ConvertImageToByteArray(My.Resources.Reports_icon, Imaging.ImageFormat.Png), "", m_AssemblyName)

            Dim idMenuProcesos As Integer = CreateMenuItem(MenuBAL, CurrentMenus, idMenuEmulador, "Procesos", "", m_AssemblyName)
            ' This option is created with no icon (Nothing instead of PNG bytes), and its returned
            ' id is discarded.
            Call CreateMenuOption(MenuBAL, CurrentMenus, idMenuProcesos, "Verificación de tablas", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS ENE", Nothing, "", m_AssemblyName)

        Catch ex As Exception
            ' Rethrows as a plain Exception with the original message, which
            ' ExecuteAssemblyBookStructure wraps again in the same way.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ensures the base-projects help and the two emulator help entries exist; it is the first step
    ''' of the setup sequence.
    ''' </summary>
    Private Sub Helps()
        Dim ProyectosBaseBal As New CLS_Proyectos_BaseBAL
        Call ProyectosBaseBal.GetorCreateHelpBase()
        Dim ConfigEmuladorBal As New CLS_Config_EmuladorBAL
        Call ConfigEmuladorBal.GetorCreateHelpEmulador()
        Call ConfigEmuladorBal.GetorCreateHelpEmuladorServidores()
    End Sub

    Private Sub VerifyHelpInFields()
        Dim ProyectosBaseBal As New CLS_Proyectos_BaseBAL
        ProyectosBaseBal.VerifyHelpInFields()
    End Sub

    Private Sub CreateTemplate()
        Dim ControlDemosBal As New CLS_Control_DemosBAL
        Call ControlDemosBal.CreateTemplateMail()
    End Sub

    Private Sub CreateReports()
        Dim ReportsBal As New CLS_ReportsBAL
        Call ReportsBal.GetOrCreateDatesExpiration()
    End Sub

    ''' <summary>
    ''' Writes the embedded background resource, encoded as PNG bytes, to the current directory only
    ''' if the file is missing. It then hands that path to the client configuration. Failures are
    ''' reported with the target file name in the message.
    ''' </summary>
    Private Function InstallBackgroundImage() As Boolean
        Dim FileNameSource As String = "BackgroundEmuladorLORVAVEX.jpg"
        Dim FileName As String = Path.Combine(Environment.CurrentDirectory, FileNameSource)

        Try
            If Not File.Exists(FileName) Then
                Dim ImgBytes() As Byte = CLS_Image.ConvertImageToByteArray(My.Resources.BackgroundEmuladorLORVAVEX, Imaging.ImageFormat.Png)
                CLS_FileAccess.WriteFile(FileName, ImgBytes)
            End If

            Dim ClientConfigBal As New CLS_ClientConfiguration

            ClientConfigBal.InstallBackgroundImage(FileName)

            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("Error al intentar instalar [{0}]: {1}", FileName, ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Creates or reuses the module's ribbon page, then three groups passed the indexes 0, 1 and 2.
    ''' Each group receives a list of menu captions, which goes first to RibbonAddItems and then to
    ''' RibbonRemoveMissingItems. The empty Catch swallows every exception, so a ribbon failure does
    ''' not stop the rest of ExecuteAssemblyBookStructure.
    ''' </summary>
    Private Sub VerifyRibbonEmulador()
        Try

            Dim PageId As Integer
            Dim GroupId As Integer
            Dim MenuOptions As List(Of String)

            Dim RibbonConfigurationBAL As New CLS_RibbonConfiguration

            PageId = RibbonConfigurationBAL.RibbonAddPage(m_AssemblyName, m_AssemblyName)

            'Una sola vez
            Call RibbonConfigurationBAL.RibbonFixGroupProgramCode(PageId, m_AssemblyName)

            GroupId = RibbonConfigurationBAL.RibbonAddGroup(PageId, 0, "Operacion", m_AssemblyName)

            MenuOptions = New List(Of String)
            MenuOptions.Add("Proyectos Base")
            MenuOptions.Add("Proyectos Demo")
            Call RibbonConfigurationBAL.RibbonAddItems(GroupId, MenuOptions, m_AssemblyName)
            Call RibbonConfigurationBAL.RibbonRemoveMissingItems(GroupId, MenuOptions)

            GroupId = RibbonConfigurationBAL.RibbonAddGroup(PageId, 1, "Configuracion", m_AssemblyName)

            MenuOptions = New List(Of String)
            MenuOptions.Add("Configuración General")
            Call RibbonConfigurationBAL.RibbonAddItems(GroupId, MenuOptions, m_AssemblyName)
            Call RibbonConfigurationBAL.RibbonRemoveMissingItems(GroupId, MenuOptions)

            GroupId = RibbonConfigurationBAL.RibbonAddGroup(PageId, 2, "Reportes", m_AssemblyName)

            MenuOptions = New List(Of String)
            MenuOptions.Add("Reporte Proyectos Demo")
            Call RibbonConfigurationBAL.RibbonAddItems(GroupId, MenuOptions, m_AssemblyName)
            Call RibbonConfigurationBAL.RibbonRemoveMissingItems(GroupId, MenuOptions)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the Id of the fetched menu whose OptionName equals MenuConfig.OptionName. When none
    ''' matches, it delegates creation to MenuBAL with both info objects.
    ''' </summary>
    Public Function CreateMenuItem(MenuBAL As CLS_MENU, Menus As List(Of CLS_MenuInfo), MenuConfig As CLS_MenuInfo, OptionConfig As CLS_MenuOptionInfo) As Integer
        Dim RecId As Integer = MenuFindOptionId(MenuConfig.OptionName, Menus)
        If RecId > 0 Then
            Return RecId
        Else
            Return MenuBAL.CreateMenuItem(MenuConfig, OptionConfig)
        End If
    End Function

    ''' <summary>
    ''' An existing caption wins: if MenuFindOptionId returns a positive Id, that Id is returned and
    ''' ParentId, Description and ProgramCode are ignored. Otherwise a new item is created under
    ''' ParentId.
    ''' </summary>
    Public Function CreateMenuItem(MenuBAL As CLS_MENU, Menus As List(Of CLS_MenuInfo), ParentId As Integer, Caption As String, Description As String, ProgramCode As String) As Integer
        Dim RecId As Integer = MenuFindOptionId(Caption, Menus)
        If RecId > 0 Then
            Return RecId
        Else
            Return MenuBAL.CreateMenuItem(ParentId, Caption, Description, ProgramCode)
        End If
    End Function

    ''' <summary>
    ''' Overload that identifies the option by a numeric OptionId rather than by an executable path
    ''' and parameters; it follows the same find-then-create rule.
    ''' </summary>
    Public Function CreateMenuOption(MenuBAL As CLS_MENU, Menus As List(Of CLS_MenuInfo), ParentId As Integer, Caption As String, Description As String, OptionType As String, OptionId As Integer, Icon() As Byte, UrlDocumentation As String, ProgramCode As String) As Integer
        Dim RecId As Integer = MenuFindOptionId(Caption, Menus)
        If RecId > 0 Then
            Return RecId
        Else
            Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, OptionId, Icon, UrlDocumentation, ProgramCode)
        End If
    End Function

    ''' <summary>
    ''' Overload used by VerifyEmuladorMenu, for options that launch an executable with a parameter
    ''' string.
    ''' </summary>
    Public Function CreateMenuOption(MenuBAL As CLS_MENU, Menus As List(Of CLS_MenuInfo), ParentId As Integer, Caption As String, Description As String, OptionType As String, AssemblyPath As String, Parameters As String, Icon() As Byte, UrlDocumentacion As String, ProgramCode As String) As Integer
        Dim RecId As Integer = MenuFindOptionId(Caption, Menus)
        If RecId > 0 Then
            Return RecId
        Else
            Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, AssemblyPath, Parameters, Icon, UrlDocumentacion, ProgramCode)
        End If
    End Function

    ''' <summary>
    ''' Returns the Id of the first menu whose OptionName equals the given name, or 0 when the list
    ''' is Nothing or has no match. For example, with a list holding {OptionName "Reportes", Id 42},
    ''' "Reportes" gives 42 and "Procesos" gives 0. Callers treat any result above 0 as found.
    ''' </summary>
    Public Function MenuFindOptionId(OptionName As String, Menus As List(Of CLS_MenuInfo)) As Integer
        If Menus IsNot Nothing Then
            Dim MenuOpcion As CLS_MenuInfo = Menus.Find(Function(x) x.OptionName = OptionName)
            If MenuOpcion IsNot Nothing Then
                Return MenuOpcion.Id
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Looks up a page with ParentId 0 and order 0 under this program code in the supplied table.
    ''' It returns that row's Id, or the Id from InsertParent when no row matches.
    ''' </summary>
    Private Function RibbonAddPage(PageName As String, RibbonConfigurationBAL As CLS_RibbonConfiguration, dtRibbonConfig As DataTable) As Integer
        Dim RibbonConfigurationPage As New CLS_RibbonConfigurationInfo
        With RibbonConfigurationPage
            .Descripcion = PageName
            .ParentId = 0
            .Order = 0
            .ItemType = CLS_Enumeraciones.RibbonItemType.Page
            .ProgramCode = m_AssemblyName
        End With

        Dim RecordIdPage As Integer = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationPage)

        If RecordIdPage > 0 Then
            Return RecordIdPage
        Else
            Return RibbonConfigurationBAL.InsertParent(RibbonConfigurationPage)
        End If
    End Function

    ''' <summary>
    ''' Same lookup-or-insert rule as RibbonAddPage, but for a group whose ParentId is the given
    ''' page. The lookup does not filter on ParentId, so a same-named group under another page of
    ''' this program code also counts as a match.
    ''' </summary>
    Private Function RibbonAddGroup(GroupName As String, PageId As Integer, RibbonConfigurationBAL As CLS_RibbonConfiguration, dtRibbonConfig As DataTable) As Integer
        Dim RibbonConfigurationGroup As New CLS_RibbonConfigurationInfo
        Dim RecordIdGroup As Integer
        With RibbonConfigurationGroup
            .Descripcion = GroupName
            .ParentId = PageId
            .Order = 0
            .ItemType = CLS_Enumeraciones.RibbonItemType.Group
            .ProgramCode = m_AssemblyName
        End With

        RecordIdGroup = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationGroup)

        If RecordIdGroup > 0 Then
            Return RecordIdGroup
        Else
            Return RibbonConfigurationBAL.InsertParent(RibbonConfigurationGroup)
        End If
    End Function

    ''' <summary>
    ''' For each caption, reads the option-menu table and takes the first row whose Opcion column
    ''' equals it. Column 0 supplies the option Id and column 1 its name. An item is inserted under
    ''' GroupId only when no matching item row exists yet.
    ''' </summary>
    Private Sub RibbonAddItems(MenuOption As List(Of String), GroupId As Integer, RibbonConfigurationBAL As CLS_RibbonConfiguration, dtRibbonConfig As DataTable)
        Dim dtOptionMenu As DataTable = RibbonConfigurationBAL.GetOptionMenu()

        For Each Opt As String In MenuOption
            ' If no row matches, Select returns an empty array and GetValue(0) throws
            ' IndexOutOfRangeException, which ends the loop for all remaining captions.
            Dim RecDT As DataRow = dtOptionMenu.Select(String.Format("Opcion = '{0}'", Opt)).GetValue(0)
            Dim IdMenuOption As Integer = RecDT(0)
            Dim NameMenuOption As String = RecDT(1)

            Dim RibbonConfigurationItem As New CLS_RibbonConfigurationInfo
            Dim RecordIdItem As Integer

            With RibbonConfigurationItem
                .MenuOptionId = IdMenuOption
                .Descripcion = NameMenuOption
                .ItemType = CLS_Enumeraciones.RibbonItemType.Item
                .Order = 0
                .ParentId = GroupId
                .ProgramCode = m_AssemblyName
            End With

            RecordIdItem = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationItem)

            If Not RecordIdItem > 0 Then
                RibbonConfigurationBAL.InsertChild(RibbonConfigurationItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches on ProgramCode, Description and ItemType, and returns the Id of the first matching
    ''' row. It returns 0 when the table is Nothing, has no rows, or has no match.
    ''' </summary>
    Public Function RibbonFindElementId(dtRibbonConfig As DataTable, RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
        If dtRibbonConfig IsNot Nothing AndAlso dtRibbonConfig.Rows.Count > 0 Then
            ' String.Format writes the ItemType enum as its member name, so the filter compares
            ' the ItemType column with text such as 'Page' or 'Group'.
            Dim Recs() As DataRow = dtRibbonConfig.Select(String.Format("ProgramCode = '{0}' and Description = '{1}' and ItemType = '{2}'", RibbonConfigurationInfo.ProgramCode, RibbonConfigurationInfo.Descripcion, RibbonConfigurationInfo.ItemType))
            If Recs IsNot Nothing AndAlso Recs.Length > 0 Then
                Return Recs(0)("Id")
            Else
                Return 0
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Stamps this module's program code on rows under ParentId whose ProgramCode is null or empty.
    ''' It does this first in the in-memory table and then with the same condition in
    ''' dbRibbonConfiguration. The update runs only when the in-memory table has such rows;
    ''' otherwise the function returns 0 without touching the database.
    ''' </summary>
    Public Function RibbonFixProgramCode(ParentId As Integer, ByRef dtRibbonConfig As DataTable) As Integer
        Try
            Dim FixProgramCodes() As DataRow = dtRibbonConfig.Select(String.Format("isnull(ProgramCode,'') = '' and ParentId = {0}", ParentId))

            If FixProgramCodes IsNot Nothing AndAlso FixProgramCodes.Length > 0 Then
                For Each Fix As DataRow In FixProgramCodes
                    Fix("ProgramCode") = m_AssemblyName
                Next

                Dim Query As String = String.Format("update dbRibbonConfiguration set ProgramCode = '{0}' where isnull(ProgramCode,'') = '' and ParentId = '{1}'", m_AssemblyName, ParentId)
                ' Returns the number of rows that the database update affected, which may differ
                ' from the count changed in memory if the table is stale.
                Return SqlHelper.ExecuteNonQuery(Query, CONFIG.EstuderConnectionString)

            End If
        Catch ex As Exception
            ' Any failure, including a Nothing table, is rethrown with the method name as a prefix
            ' to the message.
            Throw New Exception(String.Format("RibbonFixProgramCode: {0}", ex.Message))
        End Try

    End Function
End Class
End Namespace
