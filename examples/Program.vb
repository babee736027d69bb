Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer

''' <summary>
''' The host's part for the library: reads Lorvavex.sys from the folder given (or the program's folder),
''' runs the plug-in's table verification and prints the rows it created in each table, then runs the
''' batch jobs of the demo factory (pending requests, expired demos) and prints their progress.
''' </summary>
Module Program
    Function Main(args As String()) As Integer
        Dim folder = If(args.Length > 0, args(0), AppDomain.CurrentDomain.BaseDirectory)
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99("Lorvavex", folder)
        [GLOBAL].CONFIG.Read()
        Dim before = Counts()
        Dim plugIn As New CHK_EmuladorLORVAVEX
        AddHandler plugIn.ProgressPercent, Sub(percent) Console.WriteLine($"[PROGRESS]{percent}")
        Console.WriteLine($"ExecuteAssemblyBookStructure: {plugIn.ExecuteAssemblyBookStructure()}")
        For Each table In Counts()
            Console.WriteLine($"{table.Key}: {table.Value - If(before.ContainsKey(table.Key), before(table.Key), 0)} created, {table.Value} in all")
        Next
        Dim factory As New Process.CLS_FactoryDemos_BAL
        Dim progress As CLS_FuncionesBAL.SendProgress = Sub(message) Console.WriteLine($"  {message}")
        For Each job In {New KeyValuePair(Of String, Action)("CreateDemosAuto", Sub() factory.CreateDemosAuto(progress)),
                         New KeyValuePair(Of String, Action)("DeleteDemosExpired", Sub() factory.DeleteDemosExpired(progress))}
            Console.WriteLine($"{job.Key}:")
            Try
                job.Value.Invoke()
            Catch ex As Exception
                Console.WriteLine($"  [ERROR]: {ex.Message}")
            End Try
        Next
        If args.Contains("wizards") Then OpenWizards()
        Return 0
    End Function

    ''' <summary>
    ''' The caller's part for the two wizard dialogs (with the argument "wizards"): the logged-in user is the first
    ''' user; DemoProjectWizardForm requests a demo, DemoWizardForm (once for each user type) hands its demo to NewDemo.
    ''' </summary>
    Sub OpenWizards()
        [GLOBAL].gUsuario = Classes.CLS_USUARIO.GetFirstUser()
        Using projectWizard As New Global.Simulador.Forms.DemoProjectWizardForm With {.TipoUsuario = EntityObjects.CLS_Enum.OriginType.Cliente}
            projectWizard.ShowDialog()
            Console.WriteLine($"DemoProjectWizardForm: IdDemo {projectWizard.IdDemo}")
        End Using
        For Each userType In {EntityObjects.CLS_Enum.OriginType.Administrador, EntityObjects.CLS_Enum.OriginType.Cliente}
            Using wizard As New Global.Simulador.Forms.DemoWizardForm With {.TipoUsuario = userType}
                wizard.ShowDialog()
                Console.WriteLine($"DemoWizardForm ({userType}): IdDemo {wizard.IdDemo}")
                DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(Nothing, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, True, False)
                Call New DataLayer.CLS_Control_DemosDAL().NewDemo(DevExpress.XtraSplashScreen.SplashScreenManager.Default, wizard.IdDemo, wizard.TipoUsuario)
                DevExpress.XtraSplashScreen.SplashScreenManager.Default.CloseWaitForm()
            End Using
        Next
    End Sub

    ''' <summary>Row counts of the tables of the system and configuration databases.</summary>
    Function Counts() As SortedDictionary(Of String, Integer)
        Dim result As New SortedDictionary(Of String, Integer)
        For Each cs In {[GLOBAL].CONFIG.SystemConnectionString, [GLOBAL].CONFIG.EstuderConnectionString}
            For Each row As DataRow In SqlHelper.ExecuteDatatable("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%'", cs).Rows
                result(CStr(row(0))) = CInt(SqlHelper.ExecuteScalar($"SELECT COUNT(*) FROM {row(0)}", cs))
            Next
        Next
        Return result
    End Function
End Module
