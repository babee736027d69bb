Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Builds the template fields of the books that the business layers describe.
    ''' </summary>
    Friend Module CLS_TemplateFields
        ''' <summary>
        ''' One field: FieldType is TEXTO, CLAVE, NUMERO, FECHA or SINO; Section "E" is the header, "D" a detail line.
        ''' </summary>
        Public Function NewField(ByVal FieldName As String, ByVal Description As String, ByVal FieldType As String, ByVal Length As Integer, Optional ByVal Section As Char = "E"c) As CLS_Template_Fields
            Return New CLS_Template_Fields With {.FieldName = FieldName, .Description = Description, .FieldType = FieldType, .Length = Length,
                .SectionType = Section, .ActualizaChecka = True, .isPassword = (FieldType = "CLAVE"), .Documentation = Description}
        End Function
    End Module
End Namespace
