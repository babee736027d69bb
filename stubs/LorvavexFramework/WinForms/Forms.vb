' Stand-in for the framework's WinForms pieces: the progress window and the wait forms.
Imports System.Windows.Forms
Imports System.Drawing

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>Shows the first row of a progress table (message and value) while a process runs.</summary>
    Public Class xFrmProgress
        Inherits Form
        Public ReadOnly ProgressBarControl1 As New DevExpress.XtraEditors.ProgressBarControl With {.Dock = DockStyle.Bottom, .Height = 22}
        Private ReadOnly MessageLabel As New Label With {.Dock = DockStyle.Fill}
        Private ReadOnly Table As PROCNASA.Data.GeneralTables.ProgressTableDataTable
        Private WithEvents RefreshTimer As New Timer With {.Interval = 100}

        Public Sub New(table As PROCNASA.Data.GeneralTables.ProgressTableDataTable)
            Me.Table = table
            Text = "Progreso"
            ClientSize = New Size(420, 80)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(MessageLabel)
            Controls.Add(ProgressBarControl1)
            RefreshTimer.Start()
        End Sub

        Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
            If Table Is Nothing OrElse Table.Rows.Count = 0 Then Return
            Dim row = CType(Table.Rows(0), PROCNASA.Data.GeneralTables.ProgressTableRow)
            MessageLabel.Text = row.Message
            ProgressBarControl1.Value = Math.Max(ProgressBarControl1.Minimum, Math.Min(ProgressBarControl1.Maximum, row.Value))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then RefreshTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class WaitForm1
        Inherits DevExpress.XtraWaitForm.WaitForm
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation
    Public Class WaitForm1
        Inherits DevExpress.XtraWaitForm.WaitForm
    End Class
End Namespace
