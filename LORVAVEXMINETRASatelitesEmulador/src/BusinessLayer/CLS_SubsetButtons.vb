Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace BusinessLayer
    ''' <summary>
    ''' Subsets of the books and the visual buttons of their windows, created once and found again by their keys.
    ''' </summary>
    Friend Module CLS_SubsetButtons
        Public Const SimuladorExe As String = "Simulador.exe"

        ''' <summary>
        ''' The subset saved under Code, or a new one over the book when the book exists (else Nothing).
        ''' </summary>
        Public Function GetOrCreateSubset(ByVal Code As String, ByVal BookName As String, ByVal Title As String) As CLS_SubsetInfo
            Dim subSetBAL As New CLS_SubSet
            Dim subsetInfo As CLS_SubsetInfo = subSetBAL.GetSubSetConfiguration(Code)
            If subsetInfo IsNot Nothing Then Return subsetInfo
            Dim bookId As Integer = New CLS_Book().GetId(BookName)
            If bookId <= 0 Then Return Nothing
            subsetInfo = New CLS_SubsetInfo With {.AllowEdit = True, .AllowNew = True, .ReadOnly = True, .AllowDelete = False, .Code = Code,
                .DisplayEmailButton = False, .DisplayExcelButton = True, .DisplayPreviewButton = True, .SourceId = bookId,
                .SourceType = CLS_SubsetInfo.eSubSetSourceType.SUBSET, .Title = Title, .Processes = New List(Of CLS_SubsetProcessInfo)}
            subsetInfo.Id = subSetBAL.Save(subsetInfo)
            Return subsetInfo
        End Function

        ''' <summary>
        ''' Adds to the subset the button that starts Simulador.exe with Parameters, unless a button with that Prompt is there.
        ''' </summary>
        Public Sub AddButton(ByVal SubsetId As Integer, ByVal Prompt As String, ByVal Description As String, ByVal Parameters As String, ByVal Order As Integer, ByVal IconName As String)
            If SubsetId <= 0 Then Return
            Dim ButtonVisual As New CLS_Button()
            Dim ButtonInfo As New CLS_ButtonInfo With {.IdConfiguracion = SubsetId, .ProgramName = CLS_ButtonInfo.eProgramName.Licencias.ToString(),
                .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Botones_Visuales.ToString(), .Prompt = Prompt}
            Dim listaBotones As List(Of CLS_ButtonInfo) = ButtonVisual.FindBy(ButtonInfo)
            If listaBotones IsNot Nothing AndAlso listaBotones.Count > 0 Then Return
            With ButtonInfo
                .MinetraOptionType = CLS_OptionTypeInfo.eMinetraElement.NONE
                .Description = Description
                .ExeFullPath = SimuladorExe
                .ExeParameters = Parameters
                .OptionTypeId = CLS_ButtonInfo.eOptionType.NONE
                .Order = Order
                .ProcessType = CLS_ButtonInfo.eType.Exe
                .Enabled = True
                .UpdateAfterExecution = True
            End With
            Dim IconPath As String = New CLS_FuncionesBAL().GetResourceIcon_Path(IconName)
            If Not String.IsNullOrEmpty(IconPath) Then ButtonInfo.IconPath = IconPath
            Dim IdBt As Integer = ButtonVisual.Save(ButtonInfo)
            If Not String.IsNullOrEmpty(IconPath) Then ButtonVisual.UploadIconImageFile(IdBt, IconPath, LORVAVEX.PROCNASA.[GLOBAL].gUsuario?.Iniciales)
        End Sub
    End Module
End Namespace
