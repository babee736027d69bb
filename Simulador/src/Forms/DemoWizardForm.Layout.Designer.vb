Namespace Forms
Partial Class DemoWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemoWizardForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem7 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem8 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem9 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem10 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem11 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem12 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem25 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem13 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem13 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem26 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem27 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem14 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem14 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem28 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem29 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem15 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem15 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem30 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip16 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem31 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem16 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem16 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem32 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip17 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem33 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem17 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem34 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage1 = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.WizardPageProyectosBase = New DevExpress.XtraWizard.WizardPage()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditproductos = New DevExpress.XtraEditors.TextEdit()
        Me.MemoEditDescripcion = New DevExpress.XtraEditors.MemoEdit()
        Me.TextEditIdProject = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditContraseñaBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUsuarioBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditServidorBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupP = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupS = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupE = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirMinetraBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNombreProcBase = New DevExpress.XtraEditors.TextEdit()
        Me.UpdateProjectsSimpleButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemServidor = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemUsuario = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItempass = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.WizardPageDemo = New DevExpress.XtraWizard.WizardPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditServidorDemo = New DevExpress.XtraEditors.TextEdit()
        Me.DateEditFHA_Vencimiento = New DevExpress.XtraEditors.DateEdit()
        Me.TextEditNewNPass = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUsuario_Demo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNewNConf = New DevExpress.XtraEditors.TextEdit()
        Me.DateEditFHA_Creacion = New DevExpress.XtraEditors.DateEdit()
        Me.TextEditNewNeBook = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditPasswordDemo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditLicencia = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCodSeg = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.TextEditRutaMinetra = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCorreo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCveProyecto = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNombreProyDemo = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DownloadWizardPage = New DevExpress.XtraWizard.WizardPage()
        Me.DownloadGridControl = New DevExpress.XtraGrid.GridControl()
        Me.DownloadGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ProjectGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProgressFileGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemProgressBar = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.ProgressBackupGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCreateGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.MessageGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.WizardPageProyectosBase.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.TextEditproductos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditDescripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditIdProject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditContraseñaBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditUsuarioBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditServidorBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDirBackupP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDirBackupS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDirBackupE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDirMinetraBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNombreProcBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemServidor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItempass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageDemo.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControl1.SuspendLayout()
        Me.NavBarGroupControlContainer1.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditServidorDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Vencimiento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditUsuario_Demo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNConf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Creacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNeBook.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditPasswordDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditLicencia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCodSeg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditRutaMinetra.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCorreo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCveProyecto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNombreProyDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DownloadWizardPage.SuspendLayout()
        CType(Me.DownloadGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DownloadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Size = New System.Drawing.Size(790, 49)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.WizardControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 49)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 519)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "1412975925_Revert.png")
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.WelcomeWizardPage1)
        Me.WizardControl1.Controls.Add(Me.WizardPageProyectosBase)
        Me.WizardControl1.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardControl1.Controls.Add(Me.WizardPageDemo)
        Me.WizardControl1.Controls.Add(Me.DownloadWizardPage)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage1, Me.WizardPageProyectosBase, Me.WizardPageDemo, Me.DownloadWizardPage, Me.CompletionWizardPage1})
        Me.WizardControl1.Size = New System.Drawing.Size(790, 519)
        Me.WizardControl1.Text = ""
        '
        'WelcomeWizardPage1
        '
        Me.WelcomeWizardPage1.IntroductionText = "El asistente para creacion de proyectos demo."
        Me.WelcomeWizardPage1.Name = "WelcomeWizardPage1"
        Me.WelcomeWizardPage1.Size = New System.Drawing.Size(573, 386)
        '
        'WizardPageProyectosBase
        '
        Me.WizardPageProyectosBase.Controls.Add(Me.GroupControl2)
        Me.WizardPageProyectosBase.DescriptionText = "Seleccionar un proyecto base de la lista de ayuda, para crear proyecto demo."
        Me.WizardPageProyectosBase.Name = "WizardPageProyectosBase"
        Me.WizardPageProyectosBase.Size = New System.Drawing.Size(758, 374)
        Me.WizardPageProyectosBase.Text = "Seleccionar Proyecto Base"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LayoutControl2)
        Me.GroupControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl2.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(758, 374)
        Me.GroupControl2.TabIndex = 6
        Me.GroupControl2.Text = "Datos Generales Proyecto Base."
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.TextEditproductos)
        Me.LayoutControl2.Controls.Add(Me.MemoEditDescripcion)
        Me.LayoutControl2.Controls.Add(Me.TextEditIdProject)
        Me.LayoutControl2.Controls.Add(Me.TextEditContraseñaBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditUsuarioBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditServidorBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupP)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupS)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupE)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirMinetraBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditNombreProcBase)
        Me.LayoutControl2.Controls.Add(Me.UpdateProjectsSimpleButton)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(2, 20)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(627, 624, 650, 400))
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(754, 352)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'TextEditproductos
        '
        Me.TextEditproductos.Location = New System.Drawing.Point(189, 105)
        Me.TextEditproductos.MenuManager = Me.RibbonControl
        Me.TextEditproductos.Name = "TextEditproductos"
        Me.TextEditproductos.Size = New System.Drawing.Size(558, 20)
        Me.TextEditproductos.StyleController = Me.LayoutControl2
        ToolTipTitleItem1.Text = "Productos"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Productos que contiene el proyecto base."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Rallenia"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.TextEditproductos.SuperTip = SuperToolTip1
        Me.TextEditproductos.TabIndex = 14
        '
        'MemoEditDescripcion
        '
        Me.MemoEditDescripcion.Location = New System.Drawing.Point(189, 33)
        Me.MemoEditDescripcion.MenuManager = Me.RibbonControl
        Me.MemoEditDescripcion.Name = "MemoEditDescripcion"
        Me.MemoEditDescripcion.Size = New System.Drawing.Size(558, 68)
        Me.MemoEditDescripcion.StyleController = Me.LayoutControl2
        ToolTipTitleItem3.Text = "Descripcion"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Descripion del proyecto base."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Rallenia"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.MemoEditDescripcion.SuperTip = SuperToolTip2
        Me.MemoEditDescripcion.TabIndex = 13
        '
        'TextEditIdProject
        '
        Me.TextEditIdProject.Location = New System.Drawing.Point(189, 273)
        Me.TextEditIdProject.MenuManager = Me.RibbonControl
        Me.TextEditIdProject.Name = "TextEditIdProject"
        Me.TextEditIdProject.Size = New System.Drawing.Size(172, 20)
        Me.TextEditIdProject.StyleController = Me.LayoutControl2
        Me.TextEditIdProject.TabIndex = 12
        '
        'TextEditContraseñaBase
        '
        Me.TextEditContraseñaBase.Location = New System.Drawing.Point(189, 249)
        Me.TextEditContraseñaBase.MenuManager = Me.RibbonControl
        Me.TextEditContraseñaBase.Name = "TextEditContraseñaBase"
        Me.TextEditContraseñaBase.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditContraseñaBase.Size = New System.Drawing.Size(172, 20)
        Me.TextEditContraseñaBase.StyleController = Me.LayoutControl2
        Me.TextEditContraseñaBase.TabIndex = 11
        '
        'TextEditUsuarioBase
        '
        Me.TextEditUsuarioBase.Location = New System.Drawing.Point(547, 225)
        Me.TextEditUsuarioBase.MenuManager = Me.RibbonControl
        Me.TextEditUsuarioBase.Name = "TextEditUsuarioBase"
        Me.TextEditUsuarioBase.Size = New System.Drawing.Size(200, 20)
        Me.TextEditUsuarioBase.StyleController = Me.LayoutControl2
        Me.TextEditUsuarioBase.TabIndex = 10
        '
        'TextEditServidorBase
        '
        Me.TextEditServidorBase.Location = New System.Drawing.Point(189, 225)
        Me.TextEditServidorBase.MenuManager = Me.RibbonControl
        Me.TextEditServidorBase.Name = "TextEditServidorBase"
        Me.TextEditServidorBase.Size = New System.Drawing.Size(172, 20)
        Me.TextEditServidorBase.StyleController = Me.LayoutControl2
        Me.TextEditServidorBase.TabIndex = 9
        '
        'TextEditDirBackupP
        '
        Me.TextEditDirBackupP.Location = New System.Drawing.Point(189, 201)
        Me.TextEditDirBackupP.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupP.Name = "TextEditDirBackupP"
        Me.TextEditDirBackupP.Size = New System.Drawing.Size(558, 20)
        Me.TextEditDirBackupP.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupP.TabIndex = 8
        '
        'TextEditDirBackupS
        '
        Me.TextEditDirBackupS.Location = New System.Drawing.Point(189, 177)
        Me.TextEditDirBackupS.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupS.Name = "TextEditDirBackupS"
        Me.TextEditDirBackupS.Size = New System.Drawing.Size(558, 20)
        Me.TextEditDirBackupS.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupS.TabIndex = 7
        '
        'TextEditDirBackupE
        '
        Me.TextEditDirBackupE.Location = New System.Drawing.Point(189, 153)
        Me.TextEditDirBackupE.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupE.Name = "TextEditDirBackupE"
        Me.TextEditDirBackupE.Size = New System.Drawing.Size(558, 20)
        Me.TextEditDirBackupE.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupE.TabIndex = 6
        '
        'TextEditDirMinetraBase
        '
        Me.TextEditDirMinetraBase.Location = New System.Drawing.Point(189, 129)
        Me.TextEditDirMinetraBase.MenuManager = Me.RibbonControl
        Me.TextEditDirMinetraBase.Name = "TextEditDirMinetraBase"
        Me.TextEditDirMinetraBase.Size = New System.Drawing.Size(558, 20)
        Me.TextEditDirMinetraBase.StyleController = Me.LayoutControl2
        Me.TextEditDirMinetraBase.TabIndex = 5
        '
        'TextEditNombreProcBase
        '
        Me.TextEditNombreProcBase.Location = New System.Drawing.Point(189, 7)
        Me.TextEditNombreProcBase.MenuManager = Me.RibbonControl
        Me.TextEditNombreProcBase.Name = "TextEditNombreProcBase"
        Me.TextEditNombreProcBase.Size = New System.Drawing.Size(447, 20)
        Me.TextEditNombreProcBase.StyleController = Me.LayoutControl2
        ToolTipTitleItem5.Text = "Nombre proyecto base"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Haga doble click para visualizar ayuda proyectos base."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Rallenia"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.TextEditNombreProcBase.SuperTip = SuperToolTip3
        Me.TextEditNombreProcBase.TabIndex = 4
        '
        'UpdateProjectsSimpleButton
        '
        Me.UpdateProjectsSimpleButton.Location = New System.Drawing.Point(640, 7)
        Me.UpdateProjectsSimpleButton.Name = "UpdateProjectsSimpleButton"
        Me.UpdateProjectsSimpleButton.Size = New System.Drawing.Size(107, 22)
        Me.UpdateProjectsSimpleButton.StyleController = Me.LayoutControl2
        Me.UpdateProjectsSimpleButton.TabIndex = 15
        Me.UpdateProjectsSimpleButton.Text = "Actualizar proyectos"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItemServidor, Me.LayoutControlItemUsuario, Me.LayoutControlItempass, Me.EmptySpaceItem2, Me.EmptySpaceItem1, Me.LayoutControlItem1, Me.EmptySpaceItem6, Me.LayoutControlItem21, Me.LayoutControlItem23, Me.LayoutControlItem24})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(754, 352)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem3.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem3.Control = Me.TextEditNombreProcBase
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(633, 26)
        Me.LayoutControlItem3.Text = "Nombre Proyecto Base:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem4.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem4.Control = Me.TextEditDirMinetraBase
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 122)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem4.Text = "Directorio Minetra Base:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem5.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem5.Control = Me.TextEditDirBackupE
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 146)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem5.Text = "Direccion backup BD Ebook:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItem5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem6.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem6.Control = Me.TextEditDirBackupS
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 170)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem6.Text = "Direccion backup Configuracion:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItem6.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem7.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem7.Control = Me.TextEditDirBackupP
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 194)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem7.Text = "Direccion backup BD Password:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItem7.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItemServidor
        '
        Me.LayoutControlItemServidor.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItemServidor.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItemServidor.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItemServidor.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItemServidor.Control = Me.TextEditServidorBase
        Me.LayoutControlItemServidor.Location = New System.Drawing.Point(0, 218)
        Me.LayoutControlItemServidor.Name = "LayoutControlItemServidor"
        Me.LayoutControlItemServidor.Size = New System.Drawing.Size(358, 24)
        Me.LayoutControlItemServidor.Text = "Servidor Base:"
        Me.LayoutControlItemServidor.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItemServidor.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItemUsuario
        '
        Me.LayoutControlItemUsuario.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItemUsuario.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItemUsuario.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItemUsuario.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItemUsuario.Control = Me.TextEditUsuarioBase
        Me.LayoutControlItemUsuario.Location = New System.Drawing.Point(358, 218)
        Me.LayoutControlItemUsuario.Name = "LayoutControlItemUsuario"
        Me.LayoutControlItemUsuario.Size = New System.Drawing.Size(386, 24)
        Me.LayoutControlItemUsuario.Text = "Usuario Base:"
        Me.LayoutControlItemUsuario.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItemUsuario.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItempass
        '
        Me.LayoutControlItempass.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItempass.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItempass.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItempass.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItempass.Control = Me.TextEditContraseñaBase
        Me.LayoutControlItempass.Location = New System.Drawing.Point(0, 242)
        Me.LayoutControlItempass.Name = "LayoutControlItempass"
        Me.LayoutControlItempass.Size = New System.Drawing.Size(358, 24)
        Me.LayoutControlItempass.Text = "Contraseña Base:"
        Me.LayoutControlItempass.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItempass.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(358, 242)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(386, 24)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 290)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(744, 52)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem1.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem1.Control = Me.TextEditIdProject
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 266)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(358, 24)
        Me.LayoutControlItem1.Text = "IdProject"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(179, 13)
        Me.LayoutControlItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(358, 266)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(386, 24)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem21.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem21.Control = Me.MemoEditDescripcion
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(744, 72)
        Me.LayoutControlItem21.Text = "Descripción:"
        Me.LayoutControlItem21.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem23.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem23.Control = Me.TextEditproductos
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 98)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem23.Text = "Productos:"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.UpdateProjectsSimpleButton
        Me.LayoutControlItem24.Location = New System.Drawing.Point(633, 0)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(111, 26)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(573, 386)
        '
        'WizardPageDemo
        '
        Me.WizardPageDemo.Controls.Add(Me.GroupControl1)
        Me.WizardPageDemo.DescriptionText = "Capturar datos generales par la creacion del proyecto demo."
        Me.WizardPageDemo.Name = "WizardPageDemo"
        Me.WizardPageDemo.Size = New System.Drawing.Size(758, 374)
        Me.WizardPageDemo.Text = "Captura de datos del proyecto demo."
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LayoutControl3)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(758, 374)
        Me.GroupControl1.TabIndex = 6
        Me.GroupControl1.Text = "Datos Generales Proyecto Demo."
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.NavBarControl1)
        Me.LayoutControl3.Controls.Add(Me.TextEditRutaMinetra)
        Me.LayoutControl3.Controls.Add(Me.TextEditCorreo)
        Me.LayoutControl3.Controls.Add(Me.TextEditCveProyecto)
        Me.LayoutControl3.Controls.Add(Me.TextEditNombreProyDemo)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(2, 20)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(385, 771, 650, 400))
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        Me.LayoutControl3.Size = New System.Drawing.Size(754, 352)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1})
        Me.NavBarControl1.Location = New System.Drawing.Point(7, 103)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 740
        Me.NavBarControl1.Size = New System.Drawing.Size(740, 242)
        Me.NavBarControl1.TabIndex = 18
        Me.NavBarControl1.Text = "NavBarControl1"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "Opciones Avanzadas"
        Me.NavBarGroup1.ControlContainer = Me.NavBarGroupControlContainer1
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.GroupClientHeight = 200
        Me.NavBarGroup1.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'NavBarGroupControlContainer1
        '
        Me.NavBarGroupControlContainer1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer1.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer1.Controls.Add(Me.LayoutControl1)
        Me.NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1"
        Me.NavBarGroupControlContainer1.Size = New System.Drawing.Size(732, 196)
        Me.NavBarGroupControlContainer1.TabIndex = 0
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.TextEditServidorDemo)
        Me.LayoutControl1.Controls.Add(Me.DateEditFHA_Vencimiento)
        Me.LayoutControl1.Controls.Add(Me.TextEditNewNPass)
        Me.LayoutControl1.Controls.Add(Me.TextEditUsuario_Demo)
        Me.LayoutControl1.Controls.Add(Me.TextEditNewNConf)
        Me.LayoutControl1.Controls.Add(Me.DateEditFHA_Creacion)
        Me.LayoutControl1.Controls.Add(Me.TextEditNewNeBook)
        Me.LayoutControl1.Controls.Add(Me.TextEditPasswordDemo)
        Me.LayoutControl1.Controls.Add(Me.TextEditLicencia)
        Me.LayoutControl1.Controls.Add(Me.TextEditCodSeg)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1085, 260, 650, 400))
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(732, 196)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'TextEditServidorDemo
        '
        Me.TextEditServidorDemo.Location = New System.Drawing.Point(119, 79)
        Me.TextEditServidorDemo.MenuManager = Me.RibbonControl
        Me.TextEditServidorDemo.Name = "TextEditServidorDemo"
        Me.TextEditServidorDemo.Size = New System.Drawing.Size(244, 20)
        Me.TextEditServidorDemo.StyleController = Me.LayoutControl1
        ToolTipTitleItem7.Text = "Servidor Demo"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Servidor en el cual se creara el proyecto demo, es modificable."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Rallenia"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.TextEditServidorDemo.SuperTip = SuperToolTip4
        Me.TextEditServidorDemo.TabIndex = 10
        '
        'DateEditFHA_Vencimiento
        '
        Me.DateEditFHA_Vencimiento.EditValue = Nothing
        Me.DateEditFHA_Vencimiento.Location = New System.Drawing.Point(479, 151)
        Me.DateEditFHA_Vencimiento.MenuManager = Me.RibbonControl
        Me.DateEditFHA_Vencimiento.Name = "DateEditFHA_Vencimiento"
        Me.DateEditFHA_Vencimiento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Vencimiento.Properties.ReadOnly = True
        Me.DateEditFHA_Vencimiento.Size = New System.Drawing.Size(246, 20)
        Me.DateEditFHA_Vencimiento.StyleController = Me.LayoutControl1
        ToolTipTitleItem9.Text = "Fecha Vencimiento"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Fecha en la finalizara el proyecto demo."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Rallenia"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.DateEditFHA_Vencimiento.SuperTip = SuperToolTip5
        Me.DateEditFHA_Vencimiento.TabIndex = 17
        '
        'TextEditNewNPass
        '
        Me.TextEditNewNPass.Location = New System.Drawing.Point(119, 55)
        Me.TextEditNewNPass.MenuManager = Me.RibbonControl
        Me.TextEditNewNPass.Name = "TextEditNewNPass"
        Me.TextEditNewNPass.Size = New System.Drawing.Size(606, 20)
        Me.TextEditNewNPass.StyleController = Me.LayoutControl1
        ToolTipTitleItem11.Text = "BD Password"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Nuevo nombre default de la base de datos Password, es modificable."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Rallenia"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.TextEditNewNPass.SuperTip = SuperToolTip6
        Me.TextEditNewNPass.TabIndex = 9
        '
        'TextEditUsuario_Demo
        '
        Me.TextEditUsuario_Demo.Location = New System.Drawing.Point(479, 79)
        Me.TextEditUsuario_Demo.MenuManager = Me.RibbonControl
        Me.TextEditUsuario_Demo.Name = "TextEditUsuario_Demo"
        Me.TextEditUsuario_Demo.Size = New System.Drawing.Size(246, 20)
        Me.TextEditUsuario_Demo.StyleController = Me.LayoutControl1
        ToolTipTitleItem13.Text = "Usuario Demo"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Usuario del servidor, para el proyecto  demo, es modificable."
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "Rallenia"
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipSeparatorItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        Me.TextEditUsuario_Demo.SuperTip = SuperToolTip7
        Me.TextEditUsuario_Demo.TabIndex = 11
        '
        'TextEditNewNConf
        '
        Me.TextEditNewNConf.Location = New System.Drawing.Point(119, 31)
        Me.TextEditNewNConf.MenuManager = Me.RibbonControl
        Me.TextEditNewNConf.Name = "TextEditNewNConf"
        Me.TextEditNewNConf.Size = New System.Drawing.Size(606, 20)
        Me.TextEditNewNConf.StyleController = Me.LayoutControl1
        ToolTipTitleItem15.Text = "BD Config"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Nuevo nombre default de la base de datos Configuracion, es modificable."
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "Rallenia"
        SuperToolTip8.Items.Add(ToolTipTitleItem15)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.Items.Add(ToolTipSeparatorItem8)
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        Me.TextEditNewNConf.SuperTip = SuperToolTip8
        Me.TextEditNewNConf.TabIndex = 8
        '
        'DateEditFHA_Creacion
        '
        Me.DateEditFHA_Creacion.EditValue = Nothing
        Me.DateEditFHA_Creacion.Location = New System.Drawing.Point(119, 151)
        Me.DateEditFHA_Creacion.MenuManager = Me.RibbonControl
        Me.DateEditFHA_Creacion.Name = "DateEditFHA_Creacion"
        Me.DateEditFHA_Creacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Creacion.Properties.ReadOnly = True
        Me.DateEditFHA_Creacion.Size = New System.Drawing.Size(244, 20)
        Me.DateEditFHA_Creacion.StyleController = Me.LayoutControl1
        ToolTipTitleItem17.Text = "Fecha Creacion"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Fecha en la cual se creo el proyecto demo."
        ToolTipTitleItem18.LeftIndent = 6
        ToolTipTitleItem18.Text = "Rallenia"
        SuperToolTip9.Items.Add(ToolTipTitleItem17)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.Items.Add(ToolTipSeparatorItem9)
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        Me.DateEditFHA_Creacion.SuperTip = SuperToolTip9
        Me.DateEditFHA_Creacion.TabIndex = 16
        '
        'TextEditNewNeBook
        '
        Me.TextEditNewNeBook.Location = New System.Drawing.Point(119, 7)
        Me.TextEditNewNeBook.MenuManager = Me.RibbonControl
        Me.TextEditNewNeBook.Name = "TextEditNewNeBook"
        Me.TextEditNewNeBook.Size = New System.Drawing.Size(606, 20)
        Me.TextEditNewNeBook.StyleController = Me.LayoutControl1
        ToolTipTitleItem19.Text = "BD eBook"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Nuevo nombre default de la base de datos eBook, es modificable."
        ToolTipTitleItem20.LeftIndent = 6
        ToolTipTitleItem20.Text = "Rallenia"
        SuperToolTip10.Items.Add(ToolTipTitleItem19)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.Items.Add(ToolTipSeparatorItem10)
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        Me.TextEditNewNeBook.SuperTip = SuperToolTip10
        Me.TextEditNewNeBook.TabIndex = 7
        '
        'TextEditPasswordDemo
        '
        Me.TextEditPasswordDemo.Location = New System.Drawing.Point(119, 103)
        Me.TextEditPasswordDemo.MenuManager = Me.RibbonControl
        Me.TextEditPasswordDemo.Name = "TextEditPasswordDemo"
        Me.TextEditPasswordDemo.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditPasswordDemo.Size = New System.Drawing.Size(244, 20)
        Me.TextEditPasswordDemo.StyleController = Me.LayoutControl1
        ToolTipTitleItem21.Text = "Contraseña Demo"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Contraseña del servidor, para el proyecto  demo, es modificable."
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "Rallenia"
        SuperToolTip11.Items.Add(ToolTipTitleItem21)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.Items.Add(ToolTipSeparatorItem11)
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        Me.TextEditPasswordDemo.SuperTip = SuperToolTip11
        Me.TextEditPasswordDemo.TabIndex = 12
        '
        'TextEditLicencia
        '
        Me.TextEditLicencia.Location = New System.Drawing.Point(119, 127)
        Me.TextEditLicencia.MenuManager = Me.RibbonControl
        Me.TextEditLicencia.Name = "TextEditLicencia"
        Me.TextEditLicencia.Properties.Mask.EditMask = "[0-9A-Z]{4}-[0-9A-Z]{4}-[0-9A-Z]{4}-[0-9A-Z]{4}"
        Me.TextEditLicencia.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TextEditLicencia.Size = New System.Drawing.Size(244, 20)
        Me.TextEditLicencia.StyleController = Me.LayoutControl1
        ToolTipTitleItem23.Text = "Licencia"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "Licencia default en la cual se guardara el proyecto demo, es modificable."
        ToolTipTitleItem24.LeftIndent = 6
        ToolTipTitleItem24.Text = "Rallenia"
        SuperToolTip12.Items.Add(ToolTipTitleItem23)
        SuperToolTip12.Items.Add(ToolTipItem12)
        SuperToolTip12.Items.Add(ToolTipSeparatorItem12)
        SuperToolTip12.Items.Add(ToolTipTitleItem24)
        Me.TextEditLicencia.SuperTip = SuperToolTip12
        Me.TextEditLicencia.TabIndex = 13
        '
        'TextEditCodSeg
        '
        Me.TextEditCodSeg.Location = New System.Drawing.Point(479, 127)
        Me.TextEditCodSeg.MenuManager = Me.RibbonControl
        Me.TextEditCodSeg.Name = "TextEditCodSeg"
        Me.TextEditCodSeg.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditCodSeg.Size = New System.Drawing.Size(246, 20)
        Me.TextEditCodSeg.StyleController = Me.LayoutControl1
        ToolTipTitleItem25.Text = "Codigo Seguridad"
        ToolTipItem13.LeftIndent = 6
        ToolTipItem13.Text = "Codigo Seguridad, de la licencia donde se guardara el proyecto demo, es modifica" &
    "ble."
        ToolTipTitleItem26.LeftIndent = 6
        ToolTipTitleItem26.Text = "Rallenia"
        SuperToolTip13.Items.Add(ToolTipTitleItem25)
        SuperToolTip13.Items.Add(ToolTipItem13)
        SuperToolTip13.Items.Add(ToolTipSeparatorItem13)
        SuperToolTip13.Items.Add(ToolTipTitleItem26)
        Me.TextEditCodSeg.SuperTip = SuperToolTip13
        Me.TextEditCodSeg.TabIndex = 14
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem14, Me.LayoutControlItem9, Me.LayoutControlItem16, Me.LayoutControlItem15})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(732, 196)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem8.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem8.Control = Me.TextEditServidorDemo
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(360, 24)
        Me.LayoutControlItem8.Text = "Servidor Demo:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem10.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem10.Control = Me.TextEditPasswordDemo
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(360, 24)
        Me.LayoutControlItem10.Text = "Contraseña Demo:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem17.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem17.Control = Me.TextEditLicencia
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(360, 24)
        Me.LayoutControlItem17.Text = "Licencia:"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem18.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem18.Control = Me.TextEditCodSeg
        Me.LayoutControlItem18.Location = New System.Drawing.Point(360, 120)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(362, 24)
        Me.LayoutControlItem18.Text = "Codigo Seguridad:"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem19.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem19.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem19.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem19.Control = Me.DateEditFHA_Creacion
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(360, 42)
        Me.LayoutControlItem19.Text = "Fecha Creacion:"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(109, 13)
        Me.LayoutControlItem19.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem20.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem20.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem20.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem20.Control = Me.DateEditFHA_Vencimiento
        Me.LayoutControlItem20.Location = New System.Drawing.Point(360, 144)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(362, 42)
        Me.LayoutControlItem20.Text = "Fecha Vencimiento:"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(109, 13)
        Me.LayoutControlItem20.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem14.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem14.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem14.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem14.Control = Me.TextEditNewNeBook
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(722, 24)
        Me.LayoutControlItem14.Text = "BD eBook:"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem9.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem9.Control = Me.TextEditUsuario_Demo
        Me.LayoutControlItem9.Location = New System.Drawing.Point(360, 72)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(362, 48)
        Me.LayoutControlItem9.Text = "Usuario Demo:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem16.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem16.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem16.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem16.Control = Me.TextEditNewNPass
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(722, 24)
        Me.LayoutControlItem16.Text = "BD Password:"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem15.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem15.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem15.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem15.Control = Me.TextEditNewNConf
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(722, 24)
        Me.LayoutControlItem15.Text = "BD Config:"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(109, 13)
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "NavBarItem1"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'TextEditRutaMinetra
        '
        Me.TextEditRutaMinetra.Location = New System.Drawing.Point(147, 55)
        Me.TextEditRutaMinetra.MenuManager = Me.RibbonControl
        Me.TextEditRutaMinetra.Name = "TextEditRutaMinetra"
        Me.TextEditRutaMinetra.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditRutaMinetra.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditRutaMinetra.Properties.ReadOnly = True
        Me.TextEditRutaMinetra.Size = New System.Drawing.Size(600, 20)
        Me.TextEditRutaMinetra.StyleController = Me.LayoutControl3
        ToolTipTitleItem27.Text = "Directorio Minetra"
        ToolTipItem14.LeftIndent = 6
        ToolTipItem14.Text = "Nuevo directorio minetra que se creara para el proyecto demo, no es modificable."
        ToolTipTitleItem28.LeftIndent = 6
        ToolTipTitleItem28.Text = "Rallenia"
        SuperToolTip14.Items.Add(ToolTipTitleItem27)
        SuperToolTip14.Items.Add(ToolTipItem14)
        SuperToolTip14.Items.Add(ToolTipSeparatorItem14)
        SuperToolTip14.Items.Add(ToolTipTitleItem28)
        Me.TextEditRutaMinetra.SuperTip = SuperToolTip14
        Me.TextEditRutaMinetra.TabIndex = 15
        '
        'TextEditCorreo
        '
        Me.TextEditCorreo.Location = New System.Drawing.Point(147, 79)
        Me.TextEditCorreo.MenuManager = Me.RibbonControl
        Me.TextEditCorreo.Name = "TextEditCorreo"
        Me.TextEditCorreo.Size = New System.Drawing.Size(600, 20)
        Me.TextEditCorreo.StyleController = Me.LayoutControl3
        ToolTipTitleItem29.Text = "Correo"
        ToolTipItem15.LeftIndent = 6
        ToolTipItem15.Text = "Correo electronico que se usara para notificaciones, es modificable."
        ToolTipTitleItem30.LeftIndent = 6
        ToolTipTitleItem30.Text = "Rallenia"
        SuperToolTip15.Items.Add(ToolTipTitleItem29)
        SuperToolTip15.Items.Add(ToolTipItem15)
        SuperToolTip15.Items.Add(ToolTipSeparatorItem15)
        SuperToolTip15.Items.Add(ToolTipTitleItem30)
        Me.TextEditCorreo.SuperTip = SuperToolTip15
        Me.TextEditCorreo.TabIndex = 6
        '
        'TextEditCveProyecto
        '
        Me.TextEditCveProyecto.Location = New System.Drawing.Point(147, 31)
        Me.TextEditCveProyecto.MenuManager = Me.RibbonControl
        Me.TextEditCveProyecto.Name = "TextEditCveProyecto"
        Me.TextEditCveProyecto.Properties.MaxLength = 4
        Me.TextEditCveProyecto.Size = New System.Drawing.Size(186, 20)
        Me.TextEditCveProyecto.StyleController = Me.LayoutControl3
        ToolTipTitleItem31.Text = "Clave del proyecto"
        ToolTipItem16.LeftIndent = 6
        ToolTipItem16.Text = "Clave default del proyecto demo, es modificable."
        ToolTipTitleItem32.LeftIndent = 6
        ToolTipTitleItem32.Text = "Rallenia"
        SuperToolTip16.Items.Add(ToolTipTitleItem31)
        SuperToolTip16.Items.Add(ToolTipItem16)
        SuperToolTip16.Items.Add(ToolTipSeparatorItem16)
        SuperToolTip16.Items.Add(ToolTipTitleItem32)
        Me.TextEditCveProyecto.SuperTip = SuperToolTip16
        Me.TextEditCveProyecto.TabIndex = 5
        '
        'TextEditNombreProyDemo
        '
        Me.TextEditNombreProyDemo.Location = New System.Drawing.Point(147, 7)
        Me.TextEditNombreProyDemo.MenuManager = Me.RibbonControl
        Me.TextEditNombreProyDemo.Name = "TextEditNombreProyDemo"
        Me.TextEditNombreProyDemo.Size = New System.Drawing.Size(600, 20)
        Me.TextEditNombreProyDemo.StyleController = Me.LayoutControl3
        ToolTipTitleItem33.Text = "Nombre Proyecto Demo."
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Nombre default del proyecto demo, es modificable."
        ToolTipTitleItem34.LeftIndent = 6
        ToolTipTitleItem34.Text = "Rallenia"
        SuperToolTip17.Items.Add(ToolTipTitleItem33)
        SuperToolTip17.Items.Add(ToolTipItem17)
        SuperToolTip17.Items.Add(ToolTipSeparatorItem17)
        SuperToolTip17.Items.Add(ToolTipTitleItem34)
        Me.TextEditNombreProyDemo.SuperTip = SuperToolTip17
        Me.TextEditNombreProyDemo.TabIndex = 4
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.EmptySpaceItem5, Me.LayoutControlItem22, Me.LayoutControlItem2})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(754, 352)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem11.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem11.Control = Me.TextEditNombreProyDemo
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem11.Text = "Nombre Proyecto Demo:"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem12.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem12.Control = Me.TextEditCveProyecto
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(330, 24)
        Me.LayoutControlItem12.Text = "Clave del Proyecto:"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem13.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem13.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem13.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem13.Control = Me.TextEditCorreo
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem13.Text = "Correo:"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(137, 13)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(330, 24)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(414, 24)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem22.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem22.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem22.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem22.Control = Me.TextEditRutaMinetra
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(744, 24)
        Me.LayoutControlItem22.Text = "Directorio Minetra:"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.NavBarControl1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(744, 246)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'DownloadWizardPage
        '
        Me.DownloadWizardPage.Controls.Add(Me.DownloadGridControl)
        Me.DownloadWizardPage.DescriptionText = "Se descargaran todos los archivos necesarios para crear el proyecto demo."
        Me.DownloadWizardPage.Name = "DownloadWizardPage"
        Me.DownloadWizardPage.Size = New System.Drawing.Size(758, 374)
        Me.DownloadWizardPage.Text = "Descarga de proyecto base"
        Me.DownloadWizardPage.Visible = False
        '
        'DownloadGridControl
        '
        Me.DownloadGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownloadGridControl.Location = New System.Drawing.Point(0, 0)
        Me.DownloadGridControl.MainView = Me.DownloadGridView
        Me.DownloadGridControl.MenuManager = Me.RibbonControl
        Me.DownloadGridControl.Name = "DownloadGridControl"
        Me.DownloadGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemProgressBar})
        Me.DownloadGridControl.Size = New System.Drawing.Size(758, 374)
        Me.DownloadGridControl.TabIndex = 0
        Me.DownloadGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DownloadGridView})
        '
        'DownloadGridView
        '
        Me.DownloadGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ProjectGridColumn, Me.ProgressFileGridColumn, Me.ProgressBackupGridColumn, Me.IsCreateGridColumn, Me.MessageGridColumn})
        Me.DownloadGridView.GridControl = Me.DownloadGridControl
        Me.DownloadGridView.Name = "DownloadGridView"
        Me.DownloadGridView.OptionsView.ShowGroupPanel = False
        '
        'ProjectGridColumn
        '
        Me.ProjectGridColumn.Caption = "Proyecto base"
        Me.ProjectGridColumn.FieldName = "ProjectBase"
        Me.ProjectGridColumn.Name = "ProjectGridColumn"
        Me.ProjectGridColumn.Visible = True
        Me.ProjectGridColumn.VisibleIndex = 0
        '
        'ProgressFileGridColumn
        '
        Me.ProgressFileGridColumn.Caption = "Área demo"
        Me.ProgressFileGridColumn.ColumnEdit = Me.RepositoryItemProgressBar
        Me.ProgressFileGridColumn.FieldName = "DownloadFile"
        Me.ProgressFileGridColumn.Name = "ProgressFileGridColumn"
        Me.ProgressFileGridColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.ProgressFileGridColumn.Visible = True
        Me.ProgressFileGridColumn.VisibleIndex = 1
        '
        'RepositoryItemProgressBar
        '
        Me.RepositoryItemProgressBar.Name = "RepositoryItemProgressBar"
        Me.RepositoryItemProgressBar.ShowTitle = True
        Me.RepositoryItemProgressBar.TextOrientation = DevExpress.Utils.Drawing.TextOrientation.Horizontal
        '
        'ProgressBackupGridColumn
        '
        Me.ProgressBackupGridColumn.Caption = "Bases de datos demo"
        Me.ProgressBackupGridColumn.ColumnEdit = Me.RepositoryItemProgressBar
        Me.ProgressBackupGridColumn.FieldName = "DownloadBackup"
        Me.ProgressBackupGridColumn.Name = "ProgressBackupGridColumn"
        Me.ProgressBackupGridColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.ProgressBackupGridColumn.Visible = True
        Me.ProgressBackupGridColumn.VisibleIndex = 2
        '
        'IsCreateGridColumn
        '
        Me.IsCreateGridColumn.Caption = "Creación"
        Me.IsCreateGridColumn.FieldName = "IsCreated"
        Me.IsCreateGridColumn.Name = "IsCreateGridColumn"
        Me.IsCreateGridColumn.Visible = True
        Me.IsCreateGridColumn.VisibleIndex = 3
        '
        'MessageGridColumn
        '
        Me.MessageGridColumn.Caption = "Mensaje"
        Me.MessageGridColumn.FieldName = "Message"
        Me.MessageGridColumn.Name = "MessageGridColumn"
        Me.MessageGridColumn.Visible = True
        Me.MessageGridColumn.VisibleIndex = 4
        '
        'DemoWizardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.MaximizeBox = False
        Me.Name = "DemoWizardForm"
        Me.Text = "Asistente de creacion de Proyectos Demo."
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.WizardPageProyectosBase.ResumeLayout(False)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.TextEditproductos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditDescripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditIdProject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditContraseñaBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditUsuarioBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditServidorBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDirBackupP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDirBackupS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDirBackupE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDirMinetraBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNombreProcBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemServidor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItempass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageDemo.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControl1.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditServidorDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Vencimiento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditUsuario_Demo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNConf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Creacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNeBook.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditPasswordDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditLicencia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCodSeg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditRutaMinetra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCorreo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCveProyecto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNombreProyDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DownloadWizardPage.ResumeLayout(False)
        CType(Me.DownloadGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DownloadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
