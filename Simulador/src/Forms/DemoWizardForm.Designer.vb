Namespace Forms
Partial Class DemoWizardForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

''' <summary>
''' Variable del diseñador requerida.
''' </summary>
Private components As System.ComponentModel.IContainer

    Private ProyectosBaseBAL As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Proyectos_BaseBAL
    Private ConfigDefaultBAL As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Config_EmuladorBAL
    Private ConfigDefaultInfo As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Config_EmuladorInfo
    Private ControlDemoInfo As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects.CLS_Control_DemosInfo

    Private ControlDemoBAL As New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL
    Private LicenseServiceProxy As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
    Private LicenseInfo As New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo

    Dim Valid As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
