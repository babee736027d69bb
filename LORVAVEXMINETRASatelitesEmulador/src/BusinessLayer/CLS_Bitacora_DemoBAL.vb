Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace BusinessLayer
    ''' <summary>
    ''' Business layer of the Bitacora_Demo book, the log of the demos.
    ''' </summary>
    Public Class CLS_Bitacora_DemoBAL
        ''' <summary>
        ''' BookName is used three ways: as the book's name, as its description, and as the
        ''' template's description.
        ''' </summary>
        Public Const BookName As String = "Bitacora_Demo"
        Public Const TemplateVersion As String = "1.0.0.0"

        ''' <summary>
        ''' Builds the structure that registers the demo log for the module named AssemblyName. It
        ''' has one free-text field, Descripcion, of up to 2000 characters. Nothing is saved here;
        ''' the structure is only returned.
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Dim BookInf As New CLS_BookInfo With {.Description = BookName, .Name = BookName, .IsForModule = True, .ModuleName = AssemblyName}
            Dim fields As New CLS_Template_Field_Collection From {NewField("Descripcion", "Descripción:", "TEXTO", 2000)}
            Dim template As New CLS_Template With {.Description = BookName, .Fields = fields, .Version = TemplateVersion}
            Return New CLS_BookStructure(AssemblyName, BookInf, "Book para la bitácora de los demos", template)
        End Function
    End Class
End Namespace
