Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Business layer of the ProductosLORVAVEX book: the list of products a base project may hold.
    ''' </summary>
    Public Class CLS_ProductosLORVAVEX_BAL
        ''' <summary>
        ''' This name is used three ways: as the book's name, its description and its template's
        ''' description.
        ''' </summary>
        Public Const BookName As String = "ProductosLORVAVEX"
        Public Const TemplateVersion As String = "1.0.0.0"

        ''' <summary>
        ''' Builds the product catalogue book for the module named AssemblyName. Its one TEXTO field
        ''' holds a product of at most 100 characters. The structure is only returned, not saved.
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Dim BookInf As New CLS_BookInfo With {.Description = BookName, .Name = BookName, .IsForModule = True, .ModuleName = AssemblyName}
            ' The field name comes from CLS_ProductosLORVAVEX_Info.FieldNames. The product rows of
            ' Proyectos_Base take theirs from CLS_Proyectos_BaseDETInfo instead.
            Dim fields As New CLS_Template_Field_Collection From {NewField(CLS_ProductosLORVAVEX_Info.FieldNames.Productos, "Producto:", "TEXTO", 100)}
            Dim template As New CLS_Template With {.Description = BookName, .Fields = fields, .Version = TemplateVersion}
            Return New CLS_BookStructure(AssemblyName, BookInf, "Book para el catálogo de productos", template)
        End Function
    End Class
End Namespace
