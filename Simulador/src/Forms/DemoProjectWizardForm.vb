Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.PROCNASA.Controls


Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DemoProjectWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these layout items and editors through Handles clauses,
    ''' and reassigning a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathMinetraLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathEbookLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathConfigLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathPassLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BaseServerLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BaseUserLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BasePasswordLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProjectIdLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' These business and entity objects come from field initializers, which run when the form is
    ''' constructed and before the body of New, so each form instance gets its own set.
    ''' </summary>
    Dim ProyectosBaseBAL As New CLS_Proyectos_BaseBAL
    Dim ConfigDefaultBAL As New CLS_Config_EmuladorBAL
    Dim ConfigDefaultInfo As New CLS_Config_EmuladorInfo
    Dim ControlDemoInfo As New CLS_Control_DemosInfo
    Dim ControlDemoBAL As New CLS_Control_DemosBAL
    Dim LicenseServiceProxy As New CLS_LicenseServiceProxy
    Dim LicenseInfo As New CLS_LicenseInfo
    ''' <summary>
    ''' Projects and DTProjects start as Nothing and stay so until something assigns them.
    ''' </summary>
    Private Projects As List(Of CLS_ProjectInfo)
    Private DTProjects As DataTable
    ''' <summary>
    ''' Splash is Nothing until it is assigned, so any call on it before then throws.
    ''' </summary>
    Dim Splash As CTRL_LoadingSplash
    Public m_TipoUsuario As Integer
    Public m_IdDemo As Integer
    Dim Valid As Boolean = False

    ''' <summary>
    ''' Every field initializer above has already run when InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, when disposing is True, not
            ' during finalization, and only when a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
