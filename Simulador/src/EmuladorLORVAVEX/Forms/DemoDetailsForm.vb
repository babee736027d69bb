' Shows one demo project's details, read-only in effect, with the base project's values beside the
' demo's own. On load the form titles its status bar with its name. If IdDemo is positive, it
' fetches the record through the business layer and copies it into the editors. IdDemo must be set
' before the form is shown.
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Namespace EmuladorLORVAVEX.Forms
Public Class DemoDetailsForm
    ''' <summary>
    ''' Starts as an empty instance. Load replaces it with the object the business layer returns,
    ''' and GetProjectDemo reads only that replacement.
    ''' </summary>
    Dim ControlDemoInfo As New CLS_Control_DemosInfo
    Dim ControlDemoBAL As New CLS_Control_DemosBAL

    ''' <summary>
    ''' Wraps m_IdDemo, so setting either one changes the same value. Only Load reads it.
    ''' </summary>
    Public Property IdDemo() As Integer
        Get
            Return (Me.m_IdDemo)
        End Get

        Set(ByVal Value As Integer)
            Me.m_IdDemo = Value
        End Set
    End Property
    Public m_IdDemo As Integer
    ''' <summary>
    ''' Copies each entity field into its editor, base project first, then the demo project.
    ''' </summary>
    Private Sub GetProjectDemo()
        TextEditNombreProcBase.Text = ControlDemoInfo.NombreProyectoB
        TextEditDirMinetraBase.Text = ControlDemoInfo.DirectorioDlls
        TextEditDirBackupE.Text = ControlDemoInfo.DB_Ebook_Base
        TextEditDirBackupS.Text = ControlDemoInfo.DB_Estuder_Base
        TextEditDirBackupP.Text = ControlDemoInfo.DB_Password_Bas
        TextEditServidorBase.Text = ControlDemoInfo.DB_Server
        TextEditUsuarioBase.Text = ControlDemoInfo.DB_User
        TextEditContraseñaBase.Text = ControlDemoInfo.DB_Pass

        TextEditNombreProyDemo.Text = ControlDemoInfo.NombreProyectoD
        TextEditCveProyecto.Text = ControlDemoInfo.ClavedelProyect
        TextEditCorreo.Text = ControlDemoInfo.Correo
        TextEditNewNeBook.Text = ControlDemoInfo.DB_Ebook_Demo
        TextEditNewNConf.Text = ControlDemoInfo.DB_Estuder_Demo
        TextEditNewNPass.Text = ControlDemoInfo.DB_Password_Dem
        TextEditServidorDemo.Text = ControlDemoInfo.Demo_DB_Server
        TextEditUsuario_Demo.Text = ControlDemoInfo.Demo_DB_User
        TextEditPasswordDemo.Text = ControlDemoInfo.Demo_DB_Pass
        TextEditLicencia.Text = ControlDemoInfo.Licencia
        TextEditCodSeg.Text = ControlDemoInfo.CodigoSeguridad
        TextEditRutaMinetra.Text = ControlDemoInfo.RutaMinetra
        DateEditFHA_Creacion.Text = ControlDemoInfo.FechaCreacion
        DateEditFHA_Vencimiento.Text = ControlDemoInfo.FechaVencimient

    End Sub

    Private Sub xENC010001_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.FormNameBarStaticItem.Caption = Me.Name

        ' With zero or a negative id, nothing is fetched and every editor keeps its designer
        ' contents.
        If Me.m_IdDemo > 0 Then
            ControlDemoInfo = ControlDemoBAL.GetEntityObject(Me.m_IdDemo)
            GetProjectDemo()
        End If
    End Sub

End Class
End Namespace
