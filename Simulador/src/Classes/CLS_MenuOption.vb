' Runs one action of the demo emulator menu, chosen by the option key given to the constructor.
' PerformOption dispatches the key to a private handler. Most handlers create a business-layer
' object, call it, and report through message boxes or modal forms. The CHKAUTO path has no
' dialogs: it connects to the "ConnectionServer" named pipe through the shared ClientStream field,
' streams progress and errors as ASCII text, and then ends the process. Handlers that act on one
' demo take its id from the first entry of ParameterList.
Imports System.IO.Pipes
Imports System.Text
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.Simulador
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms

Namespace Classes
Public Class CLS_MenuOption
    Inherits BaseMenuOptions

    ''' <summary>
    ''' Pipe name used by ExecuteCHKAUTO; the single-argument NamedPipeClientStream constructor
    ''' targets a pipe on the local machine.
    ''' </summary>
    Public Const Server As String = "ConnectionServer"

    Public Sub New(MenuOptionKeys As String)
        MyBase.New(MenuOptionKeys)
    End Sub

    ''' <summary>
    ''' The key is trimmed and upper-cased before matching, so " chk " runs ExecuteCHK. An unknown
    ''' key only shows a notice. Any exception a handler does not catch itself, such as a failed
    ''' CInt on a parameter, ends up in the message box here with its stack trace.
    ''' </summary>
    Public Overrides Sub PerformOption()
        Try
            Select Case Me.OptionKeys.Trim.ToUpper
                Case "CHKAUTO"
                    ExecuteCHKAUTO()
                Case "CHK"
                    ExecuteCHK()
                Case "SNA"
                    ViewDemos()
                Case "SNB"
                    CreateDemo()
                Case "SNC"
                    StartDemo()
                Case "SND"
                    DeleteDemo()
                Case "SNE"
                    ExtendExpirationDate()
                Case "SNF"
                    ViewBaseProjects()
                Case "SNG"
                    UpdateBaseProjects()
                Case "SNH"
                    ViewDetailsDemo()
                Case "SNI"
                    GeneralConfig()
                Case "SNJ"
                    UpdateRequestDemos()
                Case Else
                    MessageBox.Show(String.Format("No existe la opción: {0}", Me.OptionKeys.Trim.ToUpper), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("PerformOption: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Assigned only in ExecuteCHKAUTO. SendMessage and ProgressPercent write through it, so they
    ''' depend on that method having connected first.
    ''' </summary>
    Dim ClientStream As NamedPipeClientStream

    ''' <summary>
    ''' Handler for CHK_Simulador.ProgressPercent. A value of 45 is sent as the text "[PROGRESS]45".
    ''' </summary>
    Private Sub ProgressPercent(percent As Short)
        SendMessage("[PROGRESS]" + percent.ToString)
    End Sub

    Private Sub SendMessage(Message As String)
        ' ASCII encoding turns each non-ASCII character into '?'. No delimiter or length prefix is
        ' added, so the receiving side gets the raw bytes of each message back to back.
        Dim Buffer = ASCIIEncoding.ASCII.GetBytes(Message)
        ClientStream.Write(Buffer, 0, Buffer.Length)
    End Sub

    ''' <summary>
    ''' Headless form of the table check. Progress and errors go to the pipe server instead of to
    ''' forms.
    ''' </summary>
    Private Sub ExecuteCHKAUTO()
        Try
            ClientStream = New NamedPipeClientStream(Server)

            ' Connect without a timeout blocks until the server side accepts the connection.
            ClientStream.Connect()
            Dim ChkBAL = New CHK_Simulador

            AddHandler ChkBAL.ProgressPercent, AddressOf ProgressPercent
            ChkBAL.ExecuteAssemblyBookStructure()
        Catch ex As Exception
            ' A failure is reported to the pipe server as "[ERROR]:" followed by the exception
            ' message, instead of in a dialog.
            SendMessage(String.Format("[ERROR]:{0}", ex.Message))
        Finally
            ' The process exits with code 0 on both success and failure. The pipe server can tell
            ' the two apart only from the messages it received.
            Environment.Exit(0)
        End Try
    End Sub

    ''' <summary>
    ''' Interactive form of the table check. Progress is shown in an xFrmProgress bound to
    ''' ChkBAL.ProgressTable instead of being sent over the pipe.
    ''' </summary>
    Private Sub ExecuteCHK()
        If MessageBox.Show("¿Confirma que desea ejecutar el proceso de verificación de tablas?", "Emulador LORVAVEX", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim ChkBAL = New CHK_Simulador
            Dim frmProgress = New xFrmProgress(ChkBAL.ProgressTable)
            frmProgress.Show()

            Try
                ChkBAL.ExecuteAssemblyBookStructure()
            Finally
                frmProgress.Close()
            End Try

            MessageBox.Show("Proceso de verificación terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ViewDemos()
        Try
            Dim BAL = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL
            ' Returns the subset of demo control records that xEBC560013 displays below.
            Dim Subset = BAL.GetOrCreateSubsetControlDemos

            With New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet
                ' The process list is loaded only when the subset has none, so a list already
                ' filled by GetOrCreateSubsetControlDemos is kept.
                If Subset.Processes Is Nothing Then
                    Subset.Processes = .GetSubsetProcessList(Subset.Id)
                End If
            End With

            Dim xHLP = New xEBC560013(Subset) With {.AllowEditLayout = True}
            xHLP.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(String.Format("ViewDemos: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub CreateDemo()

        ' A hidden form that owns the wait form. It is disposed once the request dialog has
        ' returned.
        Dim SplashOwnerForm As New Form
        SplashScreenManager.ShowForm(SplashOwnerForm, GetType(WaitForm1), True, True, False)

        If SplashScreenManager.Default IsNot Nothing Then
            ' ShowWaitForm is called only if ShowForm left no splash form visible. The description
            ' is set in either case.
            If Not SplashScreenManager.Default.IsSplashFormVisible = True Then
                SplashScreenManager.Default.ShowWaitForm()
            End If
            SplashScreenManager.Default.SetWaitFormDescription("Iniciando asistente de creación...")
        End If
        Dim idDemoCreado As Integer = 0
        Try
            Dim frm = New Forms.SendDemoRequestForm
            ' The wait form stays up until this modal dialog returns, because it is closed only in
            ' the block after the Catch.
            frm.ShowDialog()
            idDemoCreado = frm.IdDemo
        Catch ex As Exception
            MessageBox.Show(String.Format("CreateDemo: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' This runs after the Catch, so the wait form is closed even when the request form throws.
        If SplashScreenManager.Default IsNot Nothing Then
            If SplashScreenManager.Default.IsSplashFormVisible = True Then
                SplashScreenManager.Default.CloseWaitForm()
            End If
        End If
        SplashOwnerForm.Dispose()


    End Sub

    Private Sub StartDemo()
        ' The first parameter is the demo id. A non-numeric value makes CInt throw, and the
        ' exception is reported by PerformOption.
        If Me.ParameterList.Count > 0 Then
            Dim BAl = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL
            BAl.StartDemo(CInt(Me.ParameterList(0)))
        Else
            MessageBox.Show("No se recibio parametro.")
        End If
    End Sub

    Private Sub DeleteDemo()
        ' Without a parameter, or when no demo entity is found for the id, nothing happens and no
        ' message is shown.
        If Me.ParameterList.Count > 0 Then
            Dim BAL = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL()
            Dim Info = BAL.GetEntityObject(CInt(Me.ParameterList(0)))
            If Info IsNot Nothing Then
                ' The confirmation names the project through NombreProyectoD. The same name is
                ' reused in the success message after the delete.
                If MessageBox.Show(String.Format("Confirma que desea eliminar permanentemente el proyecto Demo [{0}]? {1}", Info.NombreProyectoD, vbCrLf), "Información", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    BAL.Delete(CInt(Me.ParameterList(0)))
                    MessageBox.Show(String.Format("Demo [{0}] eliminado correctamente.", Info.NombreProyectoD), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    Private Sub ExtendExpirationDate()
        ' No message is shown, whether or not a parameter was given.
        If Me.ParameterList.Count > 0 Then
            Dim BAl = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL
            BAl.ExtendDate(CInt(Me.ParameterList(0)))
        End If
    End Sub

    Private Sub ViewBaseProjects()
        Try
            ' Same flow as ViewDemos, but for the subset of base projects.
            Dim BAL = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Proyectos_BaseBAL
            Dim Subset = BAL.GetOrCreateSubSetBaseProjects

            With New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet
                If Subset.Processes Is Nothing Then
                    Subset.Processes = .GetSubsetProcessList(Subset.Id)
                End If
            End With

            Dim xHLP = New xEBC560013(Subset) With {.AllowEditLayout = True}
            xHLP.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(String.Format("ViewBaseProjects: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub UpdateBaseProjects()
        Try
            Dim BAL = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Proyectos_BaseBAL

            ' The success message is shown only when the call returns True. A False result returns
            ' without any message.
            If BAL.UpdateBaseProjects() Then
                MessageBox.Show("Proceso de actualización terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("PerformUpdateBaseProjects: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ViewDetailsDemo()
        ' Unlike the other id-based handlers, this one checks IsNumeric before calling CInt, so a
        ' bad id gets its own message.
        If Me.ParameterList.Count > 0 Then
            Try
                If IsNumeric(Me.ParameterList(0)) Then

                    Dim xHLP = New EmuladorLORVAVEX.Forms.DemoDetailsForm
                    xHLP.IdDemo = CInt(Me.ParameterList(0))

                    xHLP.ShowDialog()
                Else
                    MessageBox.Show("Id no valido", "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("ViewDetailsDemo: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    Private Sub GeneralConfig()

        Dim BookInfo As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_BookInfo

        With New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book
            ' Loads the book named "Config_Emulador", whose single document holds the emulator
            ' settings.
            BookInfo = .GetBook("Config_Emulador")
        End With

        With New eBook.xEBC110014
            .OnlyOneDocument = True
            .BookId = BookInfo.Id
            ' Opens the document one below ActualFolio, so an ActualFolio of 8 opens document 7.
            .DocumentNumber = BookInfo.ActualFolio - 1

            .ShowDialog()

        End With

    End Sub

    Private Sub UpdateRequestDemos()
        Try
            Dim BAL = New LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.CLS_Control_DemosBAL

            ' As in UpdateBaseProjects, the success message appears only when the call returns
            ' True.
            If BAL.UpdateRequestDemos() Then
                MessageBox.Show("Proceso de actualización terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("UpdateRequestDemos: {0} {1} {2}", ex.Message, vbCrLf, ex.StackTrace), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


End Class
End Namespace
