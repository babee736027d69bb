Imports DevExpress.XtraWizard
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.Core
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace Forms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class DemoWizardForm
        Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

        'Requerido por el Diseñador de Windows Forms

        Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
        ''' <summary>
        ''' WithEvents lets Handles clauses attach handlers to these controls, and assigning a new
        ''' instance to a field moves those handlers to it.
        ''' </summary>
        Friend WithEvents TextEditproductos As DevExpress.XtraEditors.TextEdit
        Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents UpdateProjectsSimpleButton As DevExpress.XtraEditors.SimpleButton
        Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents DownloadWizardPage As DevExpress.XtraWizard.WizardPage
        Friend WithEvents DownloadGridControl As DevExpress.XtraGrid.GridControl
        Friend WithEvents DownloadGridView As DevExpress.XtraGrid.Views.Grid.GridView
        Friend WithEvents ProjectGridColumn As DevExpress.XtraGrid.Columns.GridColumn
        Friend WithEvents ProgressFileGridColumn As DevExpress.XtraGrid.Columns.GridColumn
        ''' <summary>
        ''' A repository item is an in-place editor: a grid column given it draws its cell value as
        ''' a progress bar, and one item may serve several columns.
        ''' </summary>
        Friend WithEvents RepositoryItemProgressBar As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Friend WithEvents ProgressBackupGridColumn As DevExpress.XtraGrid.Columns.GridColumn
        Friend WithEvents IsCreateGridColumn As DevExpress.XtraGrid.Columns.GridColumn
        Friend WithEvents MessageGridColumn As DevExpress.XtraGrid.Columns.GridColumn

#Region "Objetos para Demos"

#End Region


#Region "Objetos Chk_Net"
#End Region

#Region "Variables Locales"

        ''' <summary>
        ''' Dim at class level makes these fields private to the form, and both stay Nothing until
        ''' assigned, so code reading them must run after they are filled.
        ''' </summary>
        Dim Projects As List(Of CLS_ProjectInfo)
        Dim DTProjects As DataTable


#End Region


#Region "Objetos de Loading"
        ''' <summary>
        ''' Also private through Dim and Nothing until a splash is created.
        ''' </summary>
        Dim Splash As CTRL_LoadingSplash
        Private Callback As CLS_BackgroundCallBack
#End Region


#Region "Propiedades"

        ''' <summary>
        ''' Public fields with no checks on their values, so both are 0 on a new form until a caller
        ''' or the form sets them.
        ''' </summary>
        Public m_TipoUsuario As Integer
        Public m_IdDemo As Integer

#End Region

    End Class

End Namespace
