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
    ''' These objects are created per form instance, before the constructor body runs, so two open
    ''' wizards never share them.
    ''' </summary>
    Dim ProyectosBaseBAL As New CLS_Proyectos_BaseBAL
    Dim ConfigDefaultBAL As New CLS_Config_EmuladorBAL
    Dim ConfigDefaultInfo As New CLS_Config_EmuladorInfo
    Dim ControlDemoInfo As New CLS_Control_DemosInfo
    Dim ControlDemoBAL As New CLS_Control_DemosBAL
    Dim LicenseServiceProxy As New CLS_LicenseServiceProxy
    Dim LicenseInfo As New CLS_LicenseInfo
    ''' <summary>
    ''' Projects and DTProjects start as Nothing and stay so until assigned, so any read before
    ''' loading must expect Nothing.
    ''' </summary>
    Private Projects As List(Of CLS_ProjectInfo)
    Private DTProjects As DataTable
    ''' <summary>
    ''' Splash is Nothing until a loading splash is created for it.
    ''' </summary>
    Dim Splash As CTRL_LoadingSplash
    ''' <summary>
    ''' These public fields default to 0 until the caller sets them, so 0 means not set by the
    ''' caller.
    ''' </summary>
    Public m_TipoUsuario As Integer
    Public m_IdDemo As Integer
    ''' <summary>
    ''' Valid starts False and keeps that value until the form code sets it.
    ''' </summary>
    Dim Valid As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates every control declared above. No control field may be touched
    ''' before it runs. The field initializers below have already run by then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the designer
        ' components throws, so the form's own handles are still released.
        Try
            ' When disposing is False the call comes from finalization, and the components are
            ' left alone. The field is Nothing when the designer created no components that need
            ' disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
