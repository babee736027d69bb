' Stand-in for the framework's menu-option base, its subset window (a grid of a subset's rows whose
' buttons start their process) and its document window (edit one document of a book).
Imports System.Drawing
Imports System.Windows.Forms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>An option of a program: the first word of the keys is the option, the rest its parameters.</summary>
    Public Class BaseMenuOptions
        Public Property OptionKeys As String
        Public Property ParameterList As New List(Of String)
        Public Property ParentForm As Form

        Public Sub New(menuOptionKeys As String)
            Dim words = If(menuOptionKeys, "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            OptionKeys = If(words.Length > 0, words(0), "")
            ParameterList.AddRange(words.Skip(1))
        End Sub

        Public Overridable Sub PerformOption()
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBOOK.Forms
    ''' <summary>The rows of a subset's book in a grid, with the subset's buttons.</summary>
    Public Class xEBC560013
        Inherits Form
        Public Property AllowEditLayout As Boolean
        Private ReadOnly Subset As CLS_SubsetInfo
        Private ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        Private ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 36}

        Public Sub New(subset As CLS_SubsetInfo)
            Me.Subset = subset
            Text = subset.Title
            ClientSize = New Size(900, 500)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(Grid)
            Controls.Add(Buttons)
            Dim buttonBAL As New CoreFoundation.eBOOK.BusinessLayer.InternalBooks.CLS_Button
            For Each info In buttonBAL.FindBy(New CLS_ButtonInfo With {.IdConfiguracion = subset.Id}).OrderBy(Function(b) b.Order)
                Dim button As New Button With {.Text = info.Prompt, .AutoSize = True, .Tag = info}
                AddHandler button.Click, Sub() RunButton(info)
                Buttons.Controls.Add(button)
            Next
            LoadRows()
        End Sub

        Public Sub LoadRows()
            Dim book = New CoreFoundation.eBOOK.BusinessLayer.CLS_Book().GetBook(CoreFoundation.eBOOK.DataLayer.BookStore.BookName(Subset.SourceId))
            Grid.DataSource = DataAccess.SqlHelper.ExecuteDatatable($"SELECT * FROM {book.HeaderTableName} WHERE NUM_DOC > 0 ORDER BY NUM_DOC", [GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Starts the button's program with its parameters, &amp;USR &amp;PASS &amp;NUM_DOC filled from the user and the selected row.</summary>
        Private Sub RunButton(info As CLS_ButtonInfo)
            Dim numDoc = If(Grid.CurrentRow IsNot Nothing, Grid.CurrentRow.Cells("NUM_DOC").Value?.ToString(), "")
            If info.ExeParameters.Contains("&NUM_DOC") AndAlso String.IsNullOrEmpty(numDoc) Then
                MessageBox.Show("Seleccione un registro.", Text)
                Return
            End If
            Dim arguments = info.ExeParameters.Replace("&USR", [GLOBAL].gUsuario?.Login).Replace("&PASS", [GLOBAL].gUsuario?.Password).Replace("&NUM_DOC", numDoc)
            Dim program = If(Path.IsPathRooted(info.ExeFullPath), info.ExeFullPath, Path.Combine(Application.StartupPath, info.ExeFullPath))
            Dim process = Diagnostics.Process.Start(program, arguments)
            If info.UpdateAfterExecution Then
                process.WaitForExit()
                LoadRows()
            End If
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBOOK
    ''' <summary>Edits one document of a book: a field for each header field of its template, saved with Guardar.</summary>
    Public Class xEBC110014
        Inherits Form
        Public Property OnlyOneDocument As Boolean
        Public Property BookId As Integer
        Public Property DocumentNumber As Integer
        Private ReadOnly Fields As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
        Private ReadOnly Editors As New Dictionary(Of String, Control)

        Public Sub New()
            ClientSize = New Size(520, 560)
            StartPosition = FormStartPosition.CenterScreen
            Dim save As New Button With {.Text = "Guardar", .Dock = DockStyle.Bottom}
            AddHandler save.Click, Sub() SaveDocument()
            Controls.Add(Fields)
            Controls.Add(save)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim bookName = CoreFoundation.eBOOK.DataLayer.BookStore.BookName(BookId)
            Dim book = New CoreFoundation.eBOOK.BusinessLayer.CLS_Book().GetBook(bookName)
            Text = $"{book.Description} {If(DocumentNumber > 0, DocumentNumber.ToString(), "(nuevo)")}"
            Dim document = DataAccess.SqlHelper.ExecuteDatatable($"SELECT * FROM {book.HeaderTableName} WHERE NUM_DOC = {DocumentNumber} AND NUM_DOC > 0", [GLOBAL].CONFIG.SystemConnectionString)
            Dim row = If(document.Rows.Count > 0, document.Rows(0), Nothing)
            For Each field As DataRow In CoreFoundation.eBOOK.DataLayer.BookStore.TemplateFields(BookId).Rows
                Dim name = CStr(field("FieldName"))
                Dim value = If(row Is Nothing OrElse IsDBNull(row(name)), Nothing, row(name))
                Dim editor As Control
                If CStr(field("FieldType")) = "SINO" Then
                    editor = New CheckBox With {.Checked = value IsNot Nothing AndAlso CBool(value)}
                Else
                    editor = New TextBox With {.Width = 300, .Text = If(value Is Nothing, "", If(TypeOf value Is Date, CDate(value).ToShortDateString(), value.ToString())),
                        .UseSystemPasswordChar = CBool(field("isPassword"))}
                End If
                editor.Name = name
                Editors(name) = editor
                Fields.Controls.Add(New Label With {.Text = CStr(field("Description")), .AutoSize = True})
                Fields.Controls.Add(editor)
            Next
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>Writes the fields into the document (a new one when it has no number yet).</summary>
        Public Sub SaveDocument()
            Dim bookName = CoreFoundation.eBOOK.DataLayer.BookStore.BookName(BookId)
            Dim values = Editors.Select(Function(e) New CLS_FieldValues(e.Key, If(TypeOf e.Value Is CheckBox, CObj(CType(e.Value, CheckBox).Checked), e.Value.Text))).ToList()
            If DocumentNumber > 0 Then
                CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(bookName, values, Nothing, DocumentNumber, [GLOBAL].CONFIG.SystemConnectionString)
            Else
                DocumentNumber = CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(bookName, values, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
            End If
            MessageBox.Show("Documento guardado.", Text)
        End Sub

    End Class
End Namespace
