' Stand-in for the framework's small WinForms helpers: the loading overlay of a form, the F4 picker over
' a table and the e-mail check.
Imports System.Drawing
Imports System.Windows.Forms

Namespace LORVAVEX.PROCNASA.Controls
    ''' <summary>A "loading" strip laid over the top of its owner form while a long call runs.</summary>
    Public Class CTRL_LoadingSplash
        Public Enum eLoadingType
            Estandar
            Linear
            Grid
        End Enum

        Private ReadOnly Owner As Form
        Private ReadOnly Strip As New Label With {.Dock = DockStyle.Top, .Height = 40, .Visible = False, .BackColor = SystemColors.Info, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New(owner As Form, loadingType As eLoadingType, alignment As DevExpress.Utils.HorzAlignment)
            Me.Owner = owner
            owner.Controls.Add(Strip)
        End Sub

        Public Sub Show(caption As String, description As String)
            Strip.Text = caption & Environment.NewLine & description
            Strip.Visible = True
            Strip.BringToFront()
            Application.DoEvents()
        End Sub

        Public Sub SetDescription(description As String)
            Strip.Text = Strip.Text.Split({Environment.NewLine}, StringSplitOptions.None)(0) & Environment.NewLine & description
            Application.DoEvents()
        End Sub

        Public Sub Hide()
            Strip.Visible = False
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA
    Public Module Funciones
        ''' <summary>
        ''' Modal picker (F4 help) over a table: shows up to four columns (field, header pairs) and returns the
        ''' chosen row, or Nothing when the user cancels.
        ''' </summary>
        Public Function ayudaF4x_(table As DataTable, filter As String, title As String, field1 As String, header1 As String, field2 As String, header2 As String,
                                  field3 As String, header3 As String, field4 As String, header4 As String) As DataRow
            Using picker As New Form With {.Text = title, .ClientSize = New Size(640, 400), .StartPosition = FormStartPosition.CenterScreen}
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                    .MultiSelect = False, .AutoGenerateColumns = False, .DataSource = New DataView(table, filter, "", DataViewRowState.CurrentRows)}
                For Each column In {(field1, header1), (field2, header2), (field3, header3), (field4, header4)}.Where(Function(c) Not String.IsNullOrEmpty(c.Item1))
                    grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = column.Item1, .HeaderText = column.Item2, .Width = 180})
                Next
                Dim accept As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                AddHandler grid.CellDoubleClick, Sub() picker.DialogResult = DialogResult.OK
                picker.Controls.Add(grid)
                picker.Controls.Add(accept)
                picker.AcceptButton = accept
                If picker.ShowDialog() <> DialogResult.OK OrElse grid.CurrentRow Is Nothing Then Return Nothing
                Return CType(grid.CurrentRow.DataBoundItem, DataRowView).Row
            End Using
        End Function
    End Module
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_Email
        Public Shared Function IsValidEmailAddress(address As String) As Boolean
            Return Not String.IsNullOrWhiteSpace(address) AndAlso System.Text.RegularExpressions.Regex.IsMatch(address.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
        End Function
    End Class
End Namespace
