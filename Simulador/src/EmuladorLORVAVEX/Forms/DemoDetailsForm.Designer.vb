Namespace EmuladorLORVAVEX.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemoDetailsForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemoDetailsForm))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.DateEditFHA_Vencimiento = New DevExpress.XtraEditors.DateEdit()
        Me.DateEditFHA_Creacion = New DevExpress.XtraEditors.DateEdit()
        Me.TextEditRutaMinetra = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCodSeg = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditLicencia = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditPasswordDemo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUsuario_Demo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditServidorDemo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNewNPass = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNewNConf = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNewNeBook = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCorreo = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCveProyecto = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNombreProyDemo = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditContraseñaBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUsuarioBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditServidorBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupP = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupS = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirBackupE = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditDirMinetraBase = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditNombreProcBase = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Vencimiento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFHA_Creacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditRutaMinetra.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCodSeg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditLicencia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditPasswordDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditUsuario_Demo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditServidorDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNConf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNewNeBook.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCorreo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCveProyecto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNombreProyDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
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
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.LargeImages = Me.ImageCollection1
        Me.RibbonControl.MaxItemId = 11
        Me.RibbonControl.Size = New System.Drawing.Size(790, 49)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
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
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GroupControl2)
        Me.LayoutControl1.Controls.Add(Me.GroupControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(790, 519)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LayoutControl3)
        Me.GroupControl2.Location = New System.Drawing.Point(7, 213)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(776, 299)
        Me.GroupControl2.TabIndex = 5
        Me.GroupControl2.Text = "Datos Generales Proyecto Demo."
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.DateEditFHA_Vencimiento)
        Me.LayoutControl3.Controls.Add(Me.DateEditFHA_Creacion)
        Me.LayoutControl3.Controls.Add(Me.TextEditRutaMinetra)
        Me.LayoutControl3.Controls.Add(Me.TextEditCodSeg)
        Me.LayoutControl3.Controls.Add(Me.TextEditLicencia)
        Me.LayoutControl3.Controls.Add(Me.TextEditPasswordDemo)
        Me.LayoutControl3.Controls.Add(Me.TextEditUsuario_Demo)
        Me.LayoutControl3.Controls.Add(Me.TextEditServidorDemo)
        Me.LayoutControl3.Controls.Add(Me.TextEditNewNPass)
        Me.LayoutControl3.Controls.Add(Me.TextEditNewNConf)
        Me.LayoutControl3.Controls.Add(Me.TextEditNewNeBook)
        Me.LayoutControl3.Controls.Add(Me.TextEditCorreo)
        Me.LayoutControl3.Controls.Add(Me.TextEditCveProyecto)
        Me.LayoutControl3.Controls.Add(Me.TextEditNombreProyDemo)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(2, 20)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(434, 580, 650, 400)
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        Me.LayoutControl3.Size = New System.Drawing.Size(772, 277)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'DateEditFHA_Vencimiento
        '
        Me.DateEditFHA_Vencimiento.EditValue = Nothing
        Me.DateEditFHA_Vencimiento.Location = New System.Drawing.Point(523, 247)
        Me.DateEditFHA_Vencimiento.MenuManager = Me.RibbonControl
        Me.DateEditFHA_Vencimiento.Name = "DateEditFHA_Vencimiento"
        Me.DateEditFHA_Vencimiento.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.DateEditFHA_Vencimiento.Properties.Appearance.Options.UseBackColor = True
        Me.DateEditFHA_Vencimiento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Vencimiento.Properties.ReadOnly = True
        Me.DateEditFHA_Vencimiento.Size = New System.Drawing.Size(242, 20)
        Me.DateEditFHA_Vencimiento.StyleController = Me.LayoutControl3
        Me.DateEditFHA_Vencimiento.TabIndex = 17
        '
        'DateEditFHA_Creacion
        '
        Me.DateEditFHA_Creacion.EditValue = Nothing
        Me.DateEditFHA_Creacion.Location = New System.Drawing.Point(147, 247)
        Me.DateEditFHA_Creacion.MenuManager = Me.RibbonControl
        Me.DateEditFHA_Creacion.Name = "DateEditFHA_Creacion"
        Me.DateEditFHA_Creacion.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.DateEditFHA_Creacion.Properties.Appearance.Options.UseBackColor = True
        Me.DateEditFHA_Creacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFHA_Creacion.Properties.ReadOnly = True
        Me.DateEditFHA_Creacion.Size = New System.Drawing.Size(232, 20)
        Me.DateEditFHA_Creacion.StyleController = Me.LayoutControl3
        Me.DateEditFHA_Creacion.TabIndex = 16
        '
        'TextEditRutaMinetra
        '
        Me.TextEditRutaMinetra.Location = New System.Drawing.Point(147, 223)
        Me.TextEditRutaMinetra.MenuManager = Me.RibbonControl
        Me.TextEditRutaMinetra.Name = "TextEditRutaMinetra"
        Me.TextEditRutaMinetra.Properties.ReadOnly = True
        Me.TextEditRutaMinetra.Size = New System.Drawing.Size(618, 20)
        Me.TextEditRutaMinetra.StyleController = Me.LayoutControl3
        Me.TextEditRutaMinetra.TabIndex = 15
        '
        'TextEditCodSeg
        '
        Me.TextEditCodSeg.Location = New System.Drawing.Point(523, 199)
        Me.TextEditCodSeg.MenuManager = Me.RibbonControl
        Me.TextEditCodSeg.Name = "TextEditCodSeg"
        Me.TextEditCodSeg.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditCodSeg.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditCodSeg.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditCodSeg.Properties.ReadOnly = True
        Me.TextEditCodSeg.Size = New System.Drawing.Size(242, 20)
        Me.TextEditCodSeg.StyleController = Me.LayoutControl3
        Me.TextEditCodSeg.TabIndex = 14
        '
        'TextEditLicencia
        '
        Me.TextEditLicencia.Location = New System.Drawing.Point(147, 199)
        Me.TextEditLicencia.MenuManager = Me.RibbonControl
        Me.TextEditLicencia.Name = "TextEditLicencia"
        Me.TextEditLicencia.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditLicencia.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditLicencia.Properties.ReadOnly = True
        Me.TextEditLicencia.Size = New System.Drawing.Size(232, 20)
        Me.TextEditLicencia.StyleController = Me.LayoutControl3
        Me.TextEditLicencia.TabIndex = 13
        '
        'TextEditPasswordDemo
        '
        Me.TextEditPasswordDemo.Location = New System.Drawing.Point(147, 175)
        Me.TextEditPasswordDemo.MenuManager = Me.RibbonControl
        Me.TextEditPasswordDemo.Name = "TextEditPasswordDemo"
        Me.TextEditPasswordDemo.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditPasswordDemo.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditPasswordDemo.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditPasswordDemo.Properties.ReadOnly = True
        Me.TextEditPasswordDemo.Size = New System.Drawing.Size(232, 20)
        Me.TextEditPasswordDemo.StyleController = Me.LayoutControl3
        Me.TextEditPasswordDemo.TabIndex = 12
        '
        'TextEditUsuario_Demo
        '
        Me.TextEditUsuario_Demo.Location = New System.Drawing.Point(523, 151)
        Me.TextEditUsuario_Demo.MenuManager = Me.RibbonControl
        Me.TextEditUsuario_Demo.Name = "TextEditUsuario_Demo"
        Me.TextEditUsuario_Demo.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditUsuario_Demo.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditUsuario_Demo.Properties.ReadOnly = True
        Me.TextEditUsuario_Demo.Size = New System.Drawing.Size(242, 20)
        Me.TextEditUsuario_Demo.StyleController = Me.LayoutControl3
        Me.TextEditUsuario_Demo.TabIndex = 11
        '
        'TextEditServidorDemo
        '
        Me.TextEditServidorDemo.Location = New System.Drawing.Point(147, 151)
        Me.TextEditServidorDemo.MenuManager = Me.RibbonControl
        Me.TextEditServidorDemo.Name = "TextEditServidorDemo"
        Me.TextEditServidorDemo.Size = New System.Drawing.Size(232, 20)
        Me.TextEditServidorDemo.StyleController = Me.LayoutControl3
        Me.TextEditServidorDemo.TabIndex = 10
        '
        'TextEditNewNPass
        '
        Me.TextEditNewNPass.Location = New System.Drawing.Point(147, 127)
        Me.TextEditNewNPass.MenuManager = Me.RibbonControl
        Me.TextEditNewNPass.Name = "TextEditNewNPass"
        Me.TextEditNewNPass.Size = New System.Drawing.Size(618, 20)
        Me.TextEditNewNPass.StyleController = Me.LayoutControl3
        Me.TextEditNewNPass.TabIndex = 9
        '
        'TextEditNewNConf
        '
        Me.TextEditNewNConf.Location = New System.Drawing.Point(147, 103)
        Me.TextEditNewNConf.MenuManager = Me.RibbonControl
        Me.TextEditNewNConf.Name = "TextEditNewNConf"
        Me.TextEditNewNConf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditNewNConf.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditNewNConf.Properties.ReadOnly = True
        Me.TextEditNewNConf.Size = New System.Drawing.Size(618, 20)
        Me.TextEditNewNConf.StyleController = Me.LayoutControl3
        Me.TextEditNewNConf.TabIndex = 8
        '
        'TextEditNewNeBook
        '
        Me.TextEditNewNeBook.Location = New System.Drawing.Point(147, 79)
        Me.TextEditNewNeBook.MenuManager = Me.RibbonControl
        Me.TextEditNewNeBook.Name = "TextEditNewNeBook"
        Me.TextEditNewNeBook.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditNewNeBook.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditNewNeBook.Properties.ReadOnly = True
        Me.TextEditNewNeBook.Size = New System.Drawing.Size(618, 20)
        Me.TextEditNewNeBook.StyleController = Me.LayoutControl3
        Me.TextEditNewNeBook.TabIndex = 7
        '
        'TextEditCorreo
        '
        Me.TextEditCorreo.Location = New System.Drawing.Point(147, 55)
        Me.TextEditCorreo.MenuManager = Me.RibbonControl
        Me.TextEditCorreo.Name = "TextEditCorreo"
        Me.TextEditCorreo.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditCorreo.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditCorreo.Properties.ReadOnly = True
        Me.TextEditCorreo.Size = New System.Drawing.Size(618, 20)
        Me.TextEditCorreo.StyleController = Me.LayoutControl3
        Me.TextEditCorreo.TabIndex = 6
        '
        'TextEditCveProyecto
        '
        Me.TextEditCveProyecto.Location = New System.Drawing.Point(147, 31)
        Me.TextEditCveProyecto.MenuManager = Me.RibbonControl
        Me.TextEditCveProyecto.Name = "TextEditCveProyecto"
        Me.TextEditCveProyecto.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditCveProyecto.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditCveProyecto.Properties.ReadOnly = True
        Me.TextEditCveProyecto.Size = New System.Drawing.Size(618, 20)
        Me.TextEditCveProyecto.StyleController = Me.LayoutControl3
        Me.TextEditCveProyecto.TabIndex = 5
        '
        'TextEditNombreProyDemo
        '
        Me.TextEditNombreProyDemo.Location = New System.Drawing.Point(147, 7)
        Me.TextEditNombreProyDemo.MenuManager = Me.RibbonControl
        Me.TextEditNombreProyDemo.Name = "TextEditNombreProyDemo"
        Me.TextEditNombreProyDemo.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditNombreProyDemo.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditNombreProyDemo.Properties.ReadOnly = True
        Me.TextEditNombreProyDemo.Size = New System.Drawing.Size(618, 20)
        Me.TextEditNombreProyDemo.StyleController = Me.LayoutControl3
        Me.TextEditNombreProyDemo.TabIndex = 4
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.EmptySpaceItem3, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(772, 277)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem11.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem11.Control = Me.TextEditNombreProyDemo
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem11.Text = "Nombre Proyecto Demo:"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem12.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem12.Control = Me.TextEditCveProyecto
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem12.Text = "Clave del Proyecto:"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem13.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem13.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem13.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem13.Control = Me.TextEditCorreo
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem13.Text = "Correo:"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem14.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem14.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem14.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem14.Control = Me.TextEditNewNeBook
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem14.Text = "BD eBook:"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem15.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem15.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem15.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem15.Control = Me.TextEditNewNConf
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem15.Text = "BD Config:"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem16.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem16.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem16.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem16.Control = Me.TextEditNewNPass
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem16.Text = "BD Password:"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem17.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem17.Control = Me.TextEditServidorDemo
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(376, 24)
        Me.LayoutControlItem17.Text = "Servidor Demo:"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem18.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem18.Control = Me.TextEditUsuario_Demo
        Me.LayoutControlItem18.Location = New System.Drawing.Point(376, 144)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(386, 24)
        Me.LayoutControlItem18.Text = "Usuario Demo:"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem19.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem19.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem19.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem19.Control = Me.TextEditPasswordDemo
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(376, 24)
        Me.LayoutControlItem19.Text = "Contraseña Demo:"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(137, 13)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(376, 168)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(386, 24)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem20.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem20.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem20.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem20.Control = Me.TextEditLicencia
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 192)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(376, 24)
        Me.LayoutControlItem20.Text = "Licencia:"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem21.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem21.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem21.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem21.Control = Me.TextEditCodSeg
        Me.LayoutControlItem21.Location = New System.Drawing.Point(376, 192)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(386, 24)
        Me.LayoutControlItem21.Text = "Codigo Seguridad:"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem22.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem22.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem22.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem22.Control = Me.TextEditRutaMinetra
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 216)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem22.Text = "Directorio Minetra:"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem23.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem23.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem23.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem23.Control = Me.DateEditFHA_Creacion
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 240)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(376, 27)
        Me.LayoutControlItem23.Text = "Fecha Creacion:"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(137, 13)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem24.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem24.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem24.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem24.Control = Me.DateEditFHA_Vencimiento
        Me.LayoutControlItem24.Location = New System.Drawing.Point(376, 240)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(386, 27)
        Me.LayoutControlItem24.Text = "Fecha Vencimiento:"
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(137, 13)
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LayoutControl2)
        Me.GroupControl1.Location = New System.Drawing.Point(7, 7)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(776, 202)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "Datos Generales Proyecto Base."
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.TextEditContraseñaBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditUsuarioBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditServidorBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupP)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupS)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirBackupE)
        Me.LayoutControl2.Controls.Add(Me.TextEditDirMinetraBase)
        Me.LayoutControl2.Controls.Add(Me.TextEditNombreProcBase)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(2, 20)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(415, 505, 650, 400)
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(772, 180)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'TextEditContraseñaBase
        '
        Me.TextEditContraseñaBase.Location = New System.Drawing.Point(189, 151)
        Me.TextEditContraseñaBase.MenuManager = Me.RibbonControl
        Me.TextEditContraseñaBase.Name = "TextEditContraseñaBase"
        Me.TextEditContraseñaBase.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditContraseñaBase.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditContraseñaBase.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditContraseñaBase.Properties.ReadOnly = True
        Me.TextEditContraseñaBase.Size = New System.Drawing.Size(180, 20)
        Me.TextEditContraseñaBase.StyleController = Me.LayoutControl2
        Me.TextEditContraseñaBase.TabIndex = 11
        '
        'TextEditUsuarioBase
        '
        Me.TextEditUsuarioBase.Location = New System.Drawing.Point(555, 127)
        Me.TextEditUsuarioBase.MenuManager = Me.RibbonControl
        Me.TextEditUsuarioBase.Name = "TextEditUsuarioBase"
        Me.TextEditUsuarioBase.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditUsuarioBase.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditUsuarioBase.Properties.ReadOnly = True
        Me.TextEditUsuarioBase.Size = New System.Drawing.Size(210, 20)
        Me.TextEditUsuarioBase.StyleController = Me.LayoutControl2
        Me.TextEditUsuarioBase.TabIndex = 10
        '
        'TextEditServidorBase
        '
        Me.TextEditServidorBase.Location = New System.Drawing.Point(189, 127)
        Me.TextEditServidorBase.MenuManager = Me.RibbonControl
        Me.TextEditServidorBase.Name = "TextEditServidorBase"
        Me.TextEditServidorBase.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditServidorBase.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditServidorBase.Properties.ReadOnly = True
        Me.TextEditServidorBase.Size = New System.Drawing.Size(180, 20)
        Me.TextEditServidorBase.StyleController = Me.LayoutControl2
        Me.TextEditServidorBase.TabIndex = 9
        '
        'TextEditDirBackupP
        '
        Me.TextEditDirBackupP.Location = New System.Drawing.Point(189, 103)
        Me.TextEditDirBackupP.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupP.Name = "TextEditDirBackupP"
        Me.TextEditDirBackupP.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditDirBackupP.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditDirBackupP.Properties.ReadOnly = True
        Me.TextEditDirBackupP.Size = New System.Drawing.Size(576, 20)
        Me.TextEditDirBackupP.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupP.TabIndex = 8
        '
        'TextEditDirBackupS
        '
        Me.TextEditDirBackupS.Location = New System.Drawing.Point(189, 79)
        Me.TextEditDirBackupS.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupS.Name = "TextEditDirBackupS"
        Me.TextEditDirBackupS.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditDirBackupS.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditDirBackupS.Properties.ReadOnly = True
        Me.TextEditDirBackupS.Size = New System.Drawing.Size(576, 20)
        Me.TextEditDirBackupS.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupS.TabIndex = 7
        '
        'TextEditDirBackupE
        '
        Me.TextEditDirBackupE.Location = New System.Drawing.Point(189, 55)
        Me.TextEditDirBackupE.MenuManager = Me.RibbonControl
        Me.TextEditDirBackupE.Name = "TextEditDirBackupE"
        Me.TextEditDirBackupE.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditDirBackupE.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditDirBackupE.Properties.ReadOnly = True
        Me.TextEditDirBackupE.Size = New System.Drawing.Size(576, 20)
        Me.TextEditDirBackupE.StyleController = Me.LayoutControl2
        Me.TextEditDirBackupE.TabIndex = 6
        '
        'TextEditDirMinetraBase
        '
        Me.TextEditDirMinetraBase.Location = New System.Drawing.Point(189, 31)
        Me.TextEditDirMinetraBase.MenuManager = Me.RibbonControl
        Me.TextEditDirMinetraBase.Name = "TextEditDirMinetraBase"
        Me.TextEditDirMinetraBase.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditDirMinetraBase.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditDirMinetraBase.Properties.ReadOnly = True
        Me.TextEditDirMinetraBase.Size = New System.Drawing.Size(576, 20)
        Me.TextEditDirMinetraBase.StyleController = Me.LayoutControl2
        Me.TextEditDirMinetraBase.TabIndex = 5
        '
        'TextEditNombreProcBase
        '
        Me.TextEditNombreProcBase.Location = New System.Drawing.Point(189, 7)
        Me.TextEditNombreProcBase.MenuManager = Me.RibbonControl
        Me.TextEditNombreProcBase.Name = "TextEditNombreProcBase"
        Me.TextEditNombreProcBase.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.TextEditNombreProcBase.Properties.Appearance.Options.UseBackColor = True
        Me.TextEditNombreProcBase.Properties.ReadOnly = True
        Me.TextEditNombreProcBase.Size = New System.Drawing.Size(576, 20)
        Me.TextEditNombreProcBase.StyleController = Me.LayoutControl2
        Me.TextEditNombreProcBase.TabIndex = 4
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.EmptySpaceItem2})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(772, 180)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem3.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem3.Control = Me.TextEditNombreProcBase
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem3.Text = "Nombre Proyecto Base:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem4.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem4.Control = Me.TextEditDirMinetraBase
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem4.Text = "Directorio Minetra Base:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem5.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem5.Control = Me.TextEditDirBackupE
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem5.Text = "Direccion backup BD Ebook:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem6.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem6.Control = Me.TextEditDirBackupS
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem6.Text = "Direccion backup Configuracion:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem7.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem7.Control = Me.TextEditDirBackupP
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(762, 24)
        Me.LayoutControlItem7.Text = "Direccion backup BD Password:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem8.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem8.Control = Me.TextEditServidorBase
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(366, 24)
        Me.LayoutControlItem8.Text = "Servidor Base:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem9.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem9.Control = Me.TextEditUsuarioBase
        Me.LayoutControlItem9.Location = New System.Drawing.Point(366, 120)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(396, 24)
        Me.LayoutControlItem9.Text = "Usuario Base:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(179, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem10.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem10.Control = Me.TextEditContraseñaBase
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(366, 26)
        Me.LayoutControlItem10.Text = "Contraseña Base:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(179, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(366, 144)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(396, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(790, 519)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GroupControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(780, 206)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GroupControl2
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 206)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(780, 303)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "cancel_32x32.png")
        Me.ImageCollection1.Images.SetKeyName(1, "save_32x32.png")
        '
        'xENC010001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.Name = "xENC010001"
        Me.Text = "Detalles Demos Administrador"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.DateEditFHA_Vencimiento.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Vencimiento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Creacion.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFHA_Creacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditRutaMinetra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCodSeg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditLicencia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditPasswordDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditUsuario_Demo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditServidorDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNConf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNewNeBook.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCorreo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCveProyecto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNombreProyDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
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
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents DateEditFHA_Vencimiento As DevExpress.XtraEditors.DateEdit
    Friend WithEvents DateEditFHA_Creacion As DevExpress.XtraEditors.DateEdit
    Friend WithEvents TextEditRutaMinetra As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditCodSeg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditLicencia As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditPasswordDemo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditUsuario_Demo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditServidorDemo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditNewNPass As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditNewNConf As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditNewNeBook As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditCorreo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditCveProyecto As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditNombreProyDemo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TextEditContraseñaBase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditUsuarioBase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditServidorBase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditDirBackupP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditDirBackupS As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditDirBackupE As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditDirMinetraBase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditNombreProcBase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
End Class
End Namespace
