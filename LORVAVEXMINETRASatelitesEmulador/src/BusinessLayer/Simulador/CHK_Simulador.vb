' Creates and verifies the setup of the "Simulador" module inside a host framework. When the
' framework calls ExecuteAssemblyBookStructure, it shows a wait form and then runs the setup steps
' in a fixed order: help entries, subsets, default views, the menu tree, the ribbon page, a mail
' template and a report. The menu and ribbon helpers use a find-or-create pattern. Each one looks
' up an existing id by caption or description in a list or DataTable loaded beforehand, and
' inserts a new entry only when the lookup gives 0. GetDefaultBookStruct and the other Get
' overrides give the framework the module's book structures, name, empty description, icon and
' empty URL.
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.Simulador
Imports System.Windows.Forms

Namespace BusinessLayer.Simulador

    ''' <summary>
    ''' Each override is called by the framework through CLS_AssemblyStructure. The private helpers
    ''' below all share m_AssemblyName as the program code they write.
    ''' </summary>
    Public Class CHK_Simulador

        Inherits CLS_AssemblyStructure

        ''' <summary>
        ''' Serves as the ProgramCode of every menu and ribbon entry, the caption of the root menu
        ''' and the ribbon page name. Changing it makes later lookups by ProgramCode miss the
        ''' existing rows, so new ones would be inserted.
        ''' </summary>
        Public Const m_AssemblyName As String = "Simulador"
        Private Const m_AssemblyDescription As String = ""
        ''' <summary>
        ''' Both menu options launch this executable. Only their parameter strings differ.
        ''' </summary>
        Private Const m_DefaultEmuladorExe As String = "Simulador.exe"

        ''' <summary>
        ''' Runs the base structure step first, then the module-specific setup. Returns 1 when every
        ''' step completes. Any failure reaches the caller as a plain Exception that carries only
        ''' the original message.
        ''' </summary>
        Public Overrides Function ExecuteAssemblyBookStructure() As Integer
            Try
                MyBase.ExecuteAssemblyBookStructure()

                ' A new, never-shown Form that is used only as the parent handed to the splash
                ' manager.
                Dim f As New System.Windows.Forms.Form

                ' DevExpress ShowForm arguments: fade in, fade out, and no exception if a wait
                ' form is already open.
                SplashScreenManager.ShowForm(f, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, True, False)
                If SplashScreenManager.Default IsNot Nothing Then
                    ' Shows the wait form again if ShowForm left it hidden, so the description set
                    ' next is visible.
                    If Not SplashScreenManager.Default.IsSplashFormVisible Then SplashScreenManager.Default.ShowWaitForm()
                    SplashScreenManager.Default.SetWaitFormDescription("Simulador: Verificando estructuras...")
                End If

                ''Primero hay que verificar los Ayudas(Help) ANTES DE LOS CAMPOS!!
                Helps()

                ' Subsets come before the views and the menu. VerifyEmuladorMenu calls the same
                ' GetOrCreate subset methods again.
                CreateSubSet()
                Call VerifyDefaultViews()

                ' The menu is built before the ribbon because the ribbon group refers to the menu
                ' option by its caption "Proyectos Demo".
                Call VerifyEmuladorMenu()
                Call VerifyRibbonEmulador()
                CreateTemplate()
                CreateReports()
                Return 1
            Catch ex As Exception
                Throw New Exception(ex.Message)
            Finally
                ' Runs on success and on failure, so the wait form is closed even when a step
                ' throws.
                If SplashScreenManager.Default IsNot Nothing Then
                    If SplashScreenManager.Default.IsSplashFormVisible Then SplashScreenManager.Default.CloseWaitForm()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Returns five structures in a fixed order, one from each business class, all keyed by
        ''' m_AssemblyName.
        ''' </summary>
        Public Overrides Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            Dim ret As New List(Of CLS_BookStructure)

            Dim bitAcceso As New CLS_Bitacora_DemoBAL
            ret.Add(bitAcceso.GetBookStructure(m_AssemblyName))
            Dim emulador As New CLS_Config_EmuladorBAL
            ret.Add(emulador.GetBookStructure(m_AssemblyName))
            Dim controlDemos As New CLS_Control_DemosBAL
            ret.Add(controlDemos.GetBookStructure(m_AssemblyName))
            Dim proyectosBase As New CLS_Proyectos_BaseBAL
            ret.Add(proyectosBase.GetBookStructure(m_AssemblyName))
            Dim productosLORVAVEX As New CLS_ProductosLORVAVEX_BAL
            ret.Add(productosLORVAVEX.GetBookStructure(m_AssemblyName))
            Return ret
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
        ''' Crear los Subconjuntos
        ''' </summary>
        ''' <remarks></remarks>
        Private Function CreateSubSet()

            ' Verificar existencia de subset
            Dim BALController As New CLS_Control_DemosBAL
            ' Both the default subset and the regular subset are requested. Buttons are added only
            ' to the regular one, by its Id. If SubsetControlDemos were Nothing, reading .Id would
            ' throw.
            Dim SubsetControlDemosDefault As CLS_SubsetInfo = BALController.GetOrCreateDefaultSubsetControlDemos
            Dim SubsetControlDemos As CLS_SubsetInfo = BALController.GetOrCreateSubsetControlDemos()
            BALController.AddBotonesVisualesToSubsetControlDemos(SubsetControlDemos.Id)

            ' subconjunto de Proyectos_Base


            Dim ProyectosBase As New CLS_Proyectos_BaseBAL
            ' The return value is not kept here. VerifyEmuladorMenu requests this subset again.
            ProyectosBase.GetOrCreateSubsetControlProyectosBase()
            Dim SubSetBaseProjects As CLS_SubsetInfo = ProyectosBase.GetOrCreateSubSetBaseProjects
            ProyectosBase.AddBotonesVisualesToSubsetBaseProjects(SubSetBaseProjects.Id)


        End Function

        ''' <summary>
        ''' Builds two branches under a root item named after the module: Operación &gt; Diaria &gt;
        ''' "Proyectos Demo", and Procesos &gt; "Verificación de tablas". Both options run
        ''' Simulador.exe, with parameters ending in SNA and CHK respectively.
        ''' </summary>
        Private Sub VerifyEmuladorMenu()

            Try
                ' The filter holds only ProgramCode and ParentId 0. Menus is loaded once, before
                ' anything is created, so items created during this run are not in it.
                Dim MenuInfo As New CLS_MenuInfo
                With MenuInfo
                    .ProgramCode = m_AssemblyName
                    .ParentId = 0
                End With

                ''Crear Submenu Emulador

                Dim MenuBAL As New CLS_MENU
                'Buscar los menus existentes
                Dim Menus As List(Of CLS_MenuInfo) = MenuBAL.FindBy(MenuInfo)

                Dim BooksConfigBAL As New CLS_IntegradorConfigBAL
                Dim rp As CLS_IntegradorConfigInfo = BooksConfigBAL.GetEntityObject("eIntegradorEmployee")

                'Crear el menú principal
                Dim MenuParentId As Integer = CreateMenuItem(MenuBAL, Menus, 0, m_AssemblyName, "", m_AssemblyName)

                ''Crear los procesos de Control de Demos Opciones Demo
                Dim ControlDemosBAL As New CLS_Control_DemosBAL
                Dim SubsetControlDemos As CLS_SubsetInfo = ControlDemosBAL.GetOrCreateDefaultSubsetControlDemos()
                Dim ProyectosBase As New CLS_Proyectos_BaseBAL
                Dim SubsetProyectosBase As CLS_SubsetInfo = ProyectosBase.GetOrCreateSubsetControlProyectosBase()

                ' Lookups match on caption only and ignore the parent. If a "Operación" item from
                ' this list already exists under some other parent, its id is reused here.
                Dim ParentOperacion As Integer = CreateMenuItem(MenuBAL, Menus, MenuParentId, "Operación", "", m_AssemblyName)
                Dim ParentDiaria As Integer = CreateMenuItem(MenuBAL, Menus, ParentOperacion, "Diaria", "", m_AssemblyName)
                ' The AssemblyPath argument is a String, so VB picks the eleven-argument overload
                ' of CreateMenuOption. The Demos resource is stored as PNG bytes for the icon.
                Dim ProyectosDemo As Integer = CreateMenuOption(MenuBAL, Menus, ParentDiaria, "Proyectos Demo", "", _
                                           "EXE", m_DefaultEmuladorExe, _
                                           "&USR &PASS SNA", _
                                           CLS_Image.ConvertImageToByteArray(My.Resources.Demos, Drawing.Imaging.ImageFormat.Png), "", m_AssemblyName)


                Dim ParentProcesos As Integer = CreateMenuItem(MenuBAL, Menus, MenuParentId, "Procesos", "", m_AssemblyName)
                ' This option has no icon (Nothing), and its returned id is not kept.
                CreateMenuOption(MenuBAL, Menus, ParentProcesos, "Verificación de tablas", "", "EXE", m_DefaultEmuladorExe, "&USR &PASS CHK", Nothing, "", m_AssemblyName)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Runs in this order: the base help, then the emulator help, then the servers help.
        ''' ExecuteAssemblyBookStructure calls this before anything that creates fields.
        ''' </summary>
        Private Sub Helps()
            Dim ProyectosBase As New CLS_Proyectos_BaseBAL
            ProyectosBase.GetorCreateHelpBase()

            Dim EmuladorBAL As New CLS_Config_EmuladorBAL

            EmuladorBAL.GetorCreateHelpEmulador()
            EmuladorBAL.GetorCreateHelpEmuladorServidores()

        End Sub

        Private Sub VerifyHelpInFields()
            Dim ProyectosBase As New CLS_Proyectos_BaseBAL
            ProyectosBase.VerifyHelpInFields()
        End Sub

        Private Sub CreateTemplate()
            Dim ControlDemosBAL As New CLS_Control_DemosBAL
            ControlDemosBAL.CreateTemplateMail()
        End Sub

        Private Sub CreateReports()
            Dim Reports As New CLS_ReportsBAL
            Reports.GetOrCreateDatesExpiration()
        End Sub

        ''' <summary>
        ''' Writes the embedded background to the current working directory, then registers that
        ''' file path through CLS_ClientConfiguration.
        ''' </summary>
        Private Function InstallBackgroundImage() As Boolean
            Dim ImageName As String = "BackgroundEmuladorLORVAVEX.jpg"

            ' CurrentDirectory is the process working directory, which can differ from the folder
            ' that holds the executable.
            Dim TempFileName As String = System.IO.Path.Combine(System.Environment.CurrentDirectory, ImageName)
            Try
                ' A file that already exists is used as it is. Its content is not checked or
                ' rewritten.
                If Not System.IO.File.Exists(TempFileName) Then
                    Dim img As Byte() = CLS_Image.ConvertImageToByteArray(My.Resources.BackgroundEmuladorLORVAVEX, Drawing.Imaging.ImageFormat.Png)
                    ' Grabar background en disco duro
                    Call CLS_FileAccess.WriteFile(TempFileName, img)
                End If
                ' Obtener de disco duro y cargarlo en la tabla de configuración de proyectos
                Dim BAL As New CLS_ClientConfiguration
                Call BAL.InstallBackgroundImage(TempFileName)

                Return True
            Catch ex As Exception
                ' The message includes the target path, so a failure shows which file was
                ' involved.
                Throw New Exception(String.Format("Error al intentar instalar [{0}]: {1}", TempFileName, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Creates the ribbon page for the module, assigns the program code under it, adds the
        ''' "Operación" group and adds its items. The same MenuOptions list is passed both to
        ''' RibbonAddItems and to RibbonRemoveMissingItems.
        ''' </summary>
        Private Sub VerifyRibbonEmulador()
            Try
                Dim RibbonGroupId As Integer
                Dim ParentId As Integer
                Dim MenuOptions As List(Of String)
                Dim RibbonConfigurationBAL As New CLS_RibbonConfiguration

                ' Agregar conjunto
                ParentId = RibbonConfigurationBAL.RibbonAddPage(m_AssemblyName, m_AssemblyName)
                RibbonConfigurationBAL.RibbonFixGroupProgramCode(ParentId, m_AssemblyName)

                ' Agregar grupo  
                RibbonGroupId = RibbonConfigurationBAL.RibbonAddGroup(ParentId, 0, "Operación", m_AssemblyName)

                ' A caption added here must match the caption of a menu option created in
                ' VerifyEmuladorMenu.
                MenuOptions = New List(Of String)
                MenuOptions.Add("Proyectos Demo")
                RibbonConfigurationBAL.RibbonAddItems(RibbonGroupId, MenuOptions, m_AssemblyName)

                RibbonConfigurationBAL.RibbonRemoveMissingItems(RibbonGroupId, MenuOptions)

            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' Find-or-create by MenuConfig.OptionName. The search covers only the Menus list that is
        ''' passed in, not the database, and returns the existing id when it is greater than 0.
        ''' </summary>
        Public Function CreateMenuItem(ByVal MenuBAL As CLS_MENU, _
                                 ByVal Menus As List(Of CLS_MenuInfo), _
                                 ByVal MenuConfig As CLS_MenuInfo, _
                                 ByVal OptionConfig As CLS_MenuOptionInfo) As Integer

            Dim MenuId As Integer = MenuFindOptionId(MenuConfig.OptionName, Menus)
            If MenuId > 0 Then
                Return MenuId
            Else
                Return MenuBAL.CreateMenuItem(MenuConfig, OptionConfig)
            End If
        End Function

        ''' <summary>
        ''' Same find-or-create rule, keyed by Caption. The creation call receives the parent id,
        ''' caption, description and program code.
        ''' </summary>
        Public Function CreateMenuItem(ByVal MenuBAL As CLS_MENU, _
                                       ByVal Menus As List(Of CLS_MenuInfo), _
                                       ByVal ParentId As Integer, _
                                       ByVal Caption As String, _
                                       ByVal Description As String, _
                                       ByVal ProgramCode As String) As Integer
            Dim MenuId As Integer = MenuFindOptionId(Caption, Menus)
            If MenuId > 0 Then
                Return MenuId
            Else
                Return MenuBAL.CreateMenuItem(ParentId, Caption, Description, ProgramCode)
            End If
        End Function

        ''' <summary>
        ''' Overload for an option that points to an existing option id (Integer). 275 is the
        ''' overload for an executable path and parameters (String).
        ''' </summary>
        Public Function CreateMenuOption(ByVal MenuBAL As CLS_MENU, _
                                       ByVal Menus As List(Of CLS_MenuInfo), _
                                       ByVal ParentId As Integer, _
                                       ByVal Caption As String, _
                                       ByVal Description As String, _
                                       ByVal OptionType As String, _
                                       ByVal OptionId As Integer, _
                                       ByVal Icon As Byte(), _
                                       ByVal UrlDocumentation As String, _
                                       ByVal ProgramCode As String) As Integer

            Dim MenuId As Integer = MenuFindOptionId(Caption, Menus)
            If MenuId > 0 Then
                Return MenuId
            Else
                Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, OptionId, Icon, UrlDocumentation, ProgramCode)
            End If
        End Function

        Public Function CreateMenuOption(ByVal MenuBAL As CLS_MENU, _
                                     ByVal Menus As List(Of CLS_MenuInfo), _
                                     ByVal ParentId As Integer, _
                                     ByVal Caption As String, _
                                     ByVal Description As String, _
                                     ByVal OptionType As String, _
                                     ByVal AssemblyPath As String, _
                                     ByVal Parameters As String, _
                                     ByVal Icon As Byte(), _
                                     ByVal UrlDocumentacion As String, _
                                     ByVal ProgramCode As String) As Integer

            ' If an option with the same caption is found, it is returned unchanged, even when its
            ' path or parameters differ from the ones given here.
            Dim MenuId As Integer = MenuFindOptionId(Caption, Menus)
            If MenuId > 0 Then
                Return MenuId
            Else
                Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, AssemblyPath, Parameters, Icon, UrlDocumentacion, ProgramCode)
            End If


        End Function

        ''' <summary>
        '''  Intenta localizar el Id de una option dada en una lista de menus
        ''' </summary>
        ''' <param name="OptionName">Nombre de la opción a localizar</param>
        ''' <param name="Menus">Lista de opciones donde se hará la búsqueda</param>
        ''' <returns>0 si no se encuentra en la lista en cuyo caso 0</returns>
        ''' <remarks></remarks>
        Public Function MenuFindOptionId(ByVal OptionName As String, ByVal Menus As List(Of CLS_MenuInfo)) As Integer
            ' A Nothing list, or a caption not in the list, gives 0. An entry whose Id is 0 or
            ' negative is therefore treated as missing by callers, which test MenuId > 0.
            If Menus IsNot Nothing Then
                Dim Menu As CLS_MenuInfo = Menus.Find(Function(x)
                                                          ' With duplicate captions, Find returns the first one.
                                                          Return x.OptionName = OptionName
                                                      End Function)
                If Menu IsNot Nothing Then Return Menu.Id
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Crea RibbonPage
        ''' </summary>
        ''' <param name="PageName"></param>
        ''' <param name="dtRibbonConfig">Tabla con los datos Ribbon Configuration</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function RibbonAddPage(ByVal PageName As String, _
                                 ByVal RibbonConfigurationBAL As CLS_RibbonConfiguration, _
                                 ByVal dtRibbonConfig As DataTable) As Integer

            ' Describes a top-level page (ParentId 0, Order 0) owned by this module. Its id comes
            ' either from the loaded table or from InsertParent.
            Dim RibbonConfigurationInfo As New CLS_RibbonConfigurationInfo
            With RibbonConfigurationInfo
                .Descripcion = PageName
                .ParentId = 0
                .Order = 0
                .ItemType = CLS_Enumeraciones.RibbonItemType.Page
                .ProgramCode = m_AssemblyName
            End With

            ' The lookup filters on ProgramCode, Description and ItemType only. A page with the
            ' same name of this program matches and is reused.
            Dim nID As Integer = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationInfo)


            If nID > 0 Then   ' Ya existe
                Return nID
            Else
                ' The id returned by InsertParent is used directly as the page id for the groups
                ' that follow.
                Return RibbonConfigurationBAL.InsertParent(RibbonConfigurationInfo)
            End If
        End Function

        Private Function RibbonAddGroup(ByVal GroupName As String, _
                                ByVal PageId As Integer, _
                               ByVal RibbonConfigurationBAL As CLS_RibbonConfiguration, _
                                ByVal dtRibbonConfig As DataTable) As Integer
            ' ParentId is set to PageId, but RibbonFindElementId does not filter on ParentId. A
            ' group of this module with the same name under another page therefore matches and is
            ' returned.
            Dim RibbonConfigurationInfo As New CLS_RibbonConfigurationInfo
            With RibbonConfigurationInfo
                .Descripcion = GroupName
                .ParentId = PageId
                .Order = 0
                .ItemType = CLS_Enumeraciones.RibbonItemType.Group
                .ProgramCode = m_AssemblyName
            End With

            Dim nID As Integer = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationInfo)

            If nID > 0 Then   ' Ya existe
                Return nID
            Else
                Return RibbonConfigurationBAL.InsertParent(RibbonConfigurationInfo)
            End If
        End Function


        ''' <summary>
        ''' Crea los items del grupo Eventual del Ribbon
        ''' </summary>
        ''' <param name="MenuOption"></param>
        ''' <param name="GroupId"></param>
        ''' <param name="RibbonConfigurationBAL"></param>
        ''' <param name="dtRibbonConfig"></param>
        ''' <remarks></remarks>
        Private Sub RibbonAddItems(ByVal MenuOption As List(Of String), _
                                ByVal GroupId As Integer, _
                               ByVal RibbonConfigurationBAL As CLS_RibbonConfiguration, _
                               ByVal dtRibbonConfig As DataTable)


            ' The menu option table is read once. Each caption in MenuOption is resolved against
            ' it by its "Opcion" column.
            Dim dt As DataTable = RibbonConfigurationBAL.GetOptionMenu()

            For Each OptionName As String In MenuOption
                ' If no row matches, Select returns an empty array and GetValue(0) throws. Every
                ' listed caption must already exist as a menu option.
                Dim dr As DataRow = DirectCast(dt.Select(String.Format("Opcion = '{0}'", OptionName)).GetValue(0), DataRow)
                ' Columns are read by position: 0 is the option id and 1 is the description used
                ' as the ribbon item text.
                Dim MenuOptionId As Integer = CInt(dr(0))
                Dim Descripcion As String = CStr(dr(1))
                Dim RibbonConfigurationInfo As New CLS_RibbonConfigurationInfo
                With RibbonConfigurationInfo
                    .MenuOptionId = MenuOptionId
                    .Descripcion = Descripcion
                    .ItemType = CLS_Enumeraciones.RibbonItemType.Item
                    .Order = 0
                    .ParentId = GroupId
                    .ProgramCode = m_AssemblyName
                End With

                ' The lookup compares the description against existing Item rows of this module.
                ' The parent group is not part of the match.
                Dim nID As Integer = RibbonFindElementId(dtRibbonConfig, RibbonConfigurationInfo)
                If nID <= 0 Then

                    ' dtRibbonConfig is not updated after the insert. If a caption appears twice
                    ' in MenuOption, both iterations miss the lookup and insert a row.
                    RibbonConfigurationBAL.InsertChild(RibbonConfigurationInfo)

                End If
            Next

        End Sub

        ''' <summary>
        ''' Verificar que está creada una entidad CLS_RibbonConfigurationInfo
        ''' </summary>
        ''' <param name="dtRibbonConfig">Datatable que contiene los datos RibbonConfiguration</param>
        ''' <param name="RibbonConfigurationInfo">Entidad que se desea analizar</param>
        ''' <returns>0 si la entidad no está creada. Un número mayor positivo para ese Id.</returns>
        ''' <remarks></remarks>
        Public Function RibbonFindElementId(ByVal dtRibbonConfig As DataTable, ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
            Dim dRows As DataRow()
            ' A Nothing table or an empty table gives 0, the same value as "not found".
            If dtRibbonConfig IsNot Nothing AndAlso dtRibbonConfig.Rows.Count > 0 Then
                ' ItemType is formatted with its enum name. For example, Group produces "ItemType
                ' = 'Group'", so the column must hold the names rather than the numbers.
                dRows = dtRibbonConfig.Select(String.Format("ProgramCode = '{0}' and Description = '{1}' and ItemType = '{2}'", _
                                                            RibbonConfigurationInfo.ProgramCode, _
                                                             RibbonConfigurationInfo.Descripcion, _
                                                             RibbonConfigurationInfo.ItemType))
                If dRows IsNot Nothing AndAlso dRows.Length > 0 Then
                    ' If several rows match, the Id of the first row is returned.
                    Return CInt(dRows(0).Item("Id"))
                End If
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Inicializar el campo ProgramCode en la tabla dbRibbonConfiguration
        ''' </summary>
        ''' <param name="dtRibbonConfig">Tabla en memoria con los registros</param>
        ''' <returns>Si es mayor que cero hubo ciertos cambios</returns>
        ''' <remarks></remarks>
        Public Function RibbonFixProgramCode(ByVal ParentId As Integer, ByRef dtRibbonConfig As DataTable) As Integer

            ' Gives this module's ProgramCode to rows under ParentId whose ProgramCode is null or
            ' empty, both in the passed table and in dbRibbonConfiguration.
            Try
                ' DataTable expression syntax: IsNull maps a null to '' so that null and empty are
                ' both matched. For ParentId 7 the filter is "isnull(ProgramCode,'') = '' and
                ' ParentId = 7".
                Dim filter As String = String.Format("isnull(ProgramCode,'') = '' and ParentId = {0}", ParentId)
                Dim rows As DataRow() = dtRibbonConfig.Select(filter)
                If rows IsNot Nothing AndAlso rows.Length > 0 Then

                    ' The rows are changed in place, so the caller's table shows the new
                    ' ProgramCode without a reload.
                    For Each r As DataRow In rows
                        r("ProgramCode") = m_AssemblyName
                    Next

                    Dim statement As String = String.Format("update dbRibbonConfiguration " + _
                                                            "set ProgramCode = '{0}' " + _
                                                            "where isnull(ProgramCode,'') = '' and ParentId = '{1}'", _
                                                            m_AssemblyName, ParentId)
                    ' Returns the number of database rows updated. When no in-memory row matches,
                    ' no update is sent and the function returns the Integer default of 0.
                    Return SqlHelper.ExecuteNonQuery(statement, CONFIG.EstuderConnectionString)
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("RibbonFixProgramCode: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Called by ExecuteAssemblyBookStructure after CreateSubSet. Errors are rethrown with a
        ''' "VerifyDefaultViews:" prefix so the failing step can be identified.
        ''' </summary>
        Public Sub VerifyDefaultViews()
            Try

                Dim DBControlDemos As New CLS_Control_DemosBAL
                DBControlDemos.GetOrCreateViewControlDemos()

            Catch ex As Exception
                Throw New Exception(String.Format("VerifyDefaultViews: {0}", ex.Message))
            End Try
        End Sub


    End Class

End Namespace
