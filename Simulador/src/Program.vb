Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.Classes

''' <summary>
''' The start, as the host's menu starts the program: Simulador.exe USR PASS [OPTION [NUM_DOC]].
''' </summary>
Module Program
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for its dialogs and message
    ''' loop.
    ''' </summary>
    <STAThread>
    Function Main(ByVal Args As String()) As Integer
        Application.EnableVisualStyles()
        ' With fewer than a user and a password, it shows the usage and exits with code 1 before
        ' configuration is read.
        If Args.Length < 2 Then
            MessageBox.Show("Uso: Simulador.exe USUARIO CONTRASEÑA [OPCION [NUM_DOC]]", "Simulador")
            Return 1
        End If
        [GLOBAL].CONFIG = New BusinessLayer.CLS_Config99("Lorvavex", Application.StartupPath)
        [GLOBAL].CONFIG.Read()
        Dim User As CLS_ELEMENTO = CLS_USUARIO.GetUsuaurioByLogin_(Args(0))
        ' OrElse keeps Password from being read when no user has that login.
        If User Is Nothing OrElse User.Password <> Args(1) Then
            MessageBox.Show("Usuario o contraseña no válidos.", "Simulador", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return 1
        End If
        [GLOBAL].gUsuario = User
        If Args.Length = 2 Then
            Application.Run(New MainMenuForm)
        Else
            ' Arguments after the password are joined again with spaces, so "u p 3 1001" gives the
            ' option text "3 1001".
            Call New Classes.CLS_MenuOption(String.Join(" ", Args.Skip(2))).PerformOption()
        End If
        Return 0
    End Function
End Module
