' Lets the user pick a base project and send a request for a demo built from it, then records the
' request locally. Load fills the Projects table and creates the splash, the project picker reads
' Projects and builds DemoInfo from the chosen row plus the current user, and the send button
' passes DemoInfo on through SendRequest. So a project must be picked before sending. The update
' button refreshes the base project list in place. Both long-running buttons share the
' bEnableEvents flag, so a second click while one is running is ignored.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.PROCNASA.Classes

Namespace Forms
Public Class SendDemoRequestForm
    ''' <summary>
    ''' Kept for the whole form life. The picker and the refresh after an update both read the
    ''' project list through it.
    ''' </summary>
    Private BaseProjectsBAL As New CLS_Proyectos_BaseBAL
    ''' <summary>
    ''' Data source for the picker. It stays Nothing if loading fails in Load, and it is replaced
    ''' after each update.
    ''' </summary>
    Private Projects As DataTable
    ''' <summary>
    ''' Placeholder put into every request field that is not filled from the chosen project or the
    ''' current user.
    ''' </summary>
    Private Const DefaultValue As String = "NO DISPONIBLE"
    ''' <summary>
    ''' Nothing until a project is picked. SendRequest refuses to send while it is Nothing.
    ''' </summary>
    Private DemoInfo As CLS_Control_DemosInfo
    Private Splash As CTRL_LoadingSplash
    Public Property IdDemo As Integer

#Region "Eventos Formulario"
    Private Sub SendDemoRequestForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            FormNameBarStaticItem.Caption = Me.Name
            ' The splash is created here, so the send button depends on Load having run first.
            Splash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Grid, DevExpress.Utils.HorzAlignment.Center)
            Projects = BaseProjectsBAL.GetBaseProjectsList
        Catch ex As Exception
            MessageBox.Show($"SendDemoRequestForm_Load: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub SendRequestDemoSimpleButton_Click(sender As Object, e As EventArgs) Handles SendRequestDemoSimpleButton.Click
        ' While a send or update is running, the flag is False and a repeated click does nothing.
        ' The outer Finally sets it back even after an error.
        If bEnableEvents Then
            bEnableEvents = False
            Try
                Try
                    Splash.Show("Espere un momento", "Enviando solicitud...")

                    If SendRequest() Then
                        Dim message As String = "Solicitud enviada correctamente."
                        message &= Environment.NewLine
                        message &= "Espere unos minutos mientras se procesa su solicitud. Use la opción actualizar demos para verificar el estado de su solicitud"
                        ' The splash is hidden before the message box so it does not cover the
                        ' confirmation.
                        Splash.Hide()
                        MessageBox.Show(message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Close()
                    Else
                        Splash.Hide()
                    End If
                Catch ex As Exception
                    Splash.Hide()
                    MessageBox.Show($"SendRequestDemoSimpleButton_Click: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub CancelSimpleButton_Click(sender As Object, e As EventArgs) Handles CancelSimpleButton.Click
        Try
            Dim response = MessageBox.Show("¿Desea cerrar el formulario?", "Información", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If response = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show($"CancelSimpleButton_Click: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The editor is read-only, so double-click and the edit button are the only ways to open the
    ''' project picker.
    ''' </summary>
    Private Sub NameBaseProjectTextEdit_DoubleClick(sender As Object, e As EventArgs) Handles NameBaseProjectTextEdit.DoubleClick
        Try
            HelpProjects()
        Catch ex As Exception
            MessageBox.Show($"NameBaseProjectTextEdit_EditValueChanged: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub NameBaseProjectTextEdit_Properties_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles NameBaseProjectTextEdit.Properties.ButtonClick
        Try
            HelpProjects()
        Catch ex As Exception
            MessageBox.Show($"NameBaseProjectTextEdit_Properties_ButtonClick: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub UpdateProjectsSimpleButton_Click(sender As Object, e As EventArgs) Handles UpdateProjectsSimpleButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Try
                Try
                    Me.Cursor = Cursors.WaitCursor
                    Dim businessLayer As New CLS_Proyectos_BaseBAL
                    ' A False result shows no message, but the list is still reloaded below.
                    Dim result As Boolean = businessLayer.UpdateBaseProjects()

                    If result Then
                        MessageBox.Show("Proyectos actualizados correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' The list is reloaded through the form's own instance so the next picker call
                    ' shows the updated projects.
                    Projects = BaseProjectsBAL.GetBaseProjectsList
                Catch ex As Exception
                    MessageBox.Show($"UpdateProjectsSimpleButton_Click: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
#End Region

#Region "Metodos Formulario"
    ''' <summary>
    ''' Opens the picker on Projects and, when a row is chosen, builds a new DemoInfo from it. Each
    ''' pick replaces the previous DemoInfo completely.
    ''' </summary>
    Public Sub HelpProjects()
        Try
            Dim row = Funciones.ayudaF4x_(Projects, "", "Proyectos Base", "NombreProyectoB", "Proyecto Base", "Descripcion", "Descripcion", "Productos", "Productos", "", "")

            ' No row chosen leaves the text boxes and the earlier DemoInfo as they were.
            If row Is Nothing Then
                Exit Sub
            End If

            Dim entidad As CLS_Proyectos_BaseInfo = BaseProjectsBAL.GetEntityObject(row)
            DemoInfo = New CLS_Control_DemosInfo

            With entidad
                Me.NameBaseProjectTextEdit.Text = .NombreProyectoB
                Me.DescriptionBaseProjectMemoEdit.Text = .Descripcion
                ' Products come from the raw row, and a DBNull becomes an empty string.
                Me.ProductsTextEdit.Text = If(IsDBNull(row("Productos")), "", row("Productos"))
                ' The base project's name, DLL directory and database settings are copied from the
                ' selected entity. The demo-side database and project fields get the placeholder.
                DemoInfo.NombreProyectoB = .NombreProyectoB
                DemoInfo.DirectorioDlls = .DirectorioDlls
                DemoInfo.DB_Ebook_Base = .DB_Ebook
                DemoInfo.DB_Estuder_Base = .DB_Estuder
                DemoInfo.DB_Password_Bas = .DB_Password
                DemoInfo.DB_Server = .DB_Server
                DemoInfo.DB_User = .DB_User
                DemoInfo.DB_Pass = .DB_Pass
                DemoInfo.NombreProyectoD = DefaultValue
                DemoInfo.ClavedelProyect = DefaultValue
                DemoInfo.Correo = DefaultValue
                DemoInfo.DB_Ebook_Demo = DefaultValue
                DemoInfo.DB_Estuder_Demo = DefaultValue
                DemoInfo.DB_Password_Dem = DefaultValue
                DemoInfo.Demo_DB_Server = DefaultValue
                DemoInfo.Demo_DB_User = DefaultValue
                DemoInfo.Demo_DB_Pass = DefaultValue
                DemoInfo.Licencia = DefaultValue
                DemoInfo.CodigoSeguridad = DefaultValue
                DemoInfo.IdProject = 0
                DemoInfo.RutaMinetra = DefaultValue
                ' The current user's initials, password and email fill the requester fields. The
                ' email set here replaces the placeholder given to Correo above.
                DemoInfo.UsuarioDemo = gUsuario.Iniciales
                DemoInfo.PasswordDemo = gUsuario.Password
                DemoInfo.Correo = gUsuario.Correo
                Me.UserTextEdit.Text = DemoInfo.UsuarioDemo
                Me.EmailTextEdit.Text = DemoInfo.Correo
                DemoInfo.CorreoDemo = DemoInfo.Correo
                ' This replaces the placeholder given to Licencia earlier.
                DemoInfo.Licencia = CONFIG.LicenseSerial
                DemoInfo.Disponible = False
                DemoInfo.AccessLink = DefaultValue
                DemoInfo.UserAD = DefaultValue
                DemoInfo.PasswordAD = DefaultValue
            End With
        Catch ex As Exception
            MessageBox.Show($"HelpProjects: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Function SendRequest() As Boolean
        Try
            ' Both checks are needed. The text box holds a name only after a pick, and DemoInfo
            ' exists only after a pick too.
            If String.IsNullOrWhiteSpace(Me.NameBaseProjectTextEdit.Text) OrElse DemoInfo Is Nothing Then
                MessageBox.Show("Seleccione un proyecto para continuar.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim serviceBAL As New CLS_SimuladorWebService_BAL
            Dim RequestId As Integer = serviceBAL.SendRequestDemo(DemoInfo)

            ' Only a positive id from the service is stored on DemoInfo and saved locally.
            ' Otherwise IdDemo keeps its previous value, and the function still returns True.
            If RequestId > 0 Then
                DemoInfo.RequestId = RequestId
                Dim controlDemoBAL As New CLS_Control_DemosBAL
                IdDemo = controlDemoBAL.Save(DemoInfo)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show($"SendRequest: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
