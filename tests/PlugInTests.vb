Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.BusinessLayer.Simulador

<TestFixture>
Public Class PlugInTests
    ''' <summary>
    ''' Only an empty system database is created, so each plug-in must build all of its own books,
    ''' subsets, buttons, menus and help.
    ''' </summary>
    <SetUp>
    Public Sub EmptyDatabase()
        NewSystemDatabase()
    End Sub

    ''' <summary>
    ''' Returns each row as its values joined by "|", using the system database unless another
    ''' connection string is given. Each value goes through ToString, so a DBNull becomes an empty
    ''' string.
    ''' </summary>
    Private Shared Function Rows(sql As String, Optional connectionString As String = Nothing) As List(Of String)
        Return SqlHelper.ExecuteDatatable(sql, If(connectionString, [GLOBAL].CONFIG.SystemConnectionString)).Rows.Cast(Of DataRow).
            Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) v.ToString()))).ToList()
    End Function

    ''' <summary>Row counts of every table of the system and configuration databases.</summary>
    Private Shared Function Counts() As Dictionary(Of String, Integer)
        ' Keys are table names. A table that exists in both databases keeps the configuration
        ' database's count, because that database is visited last.
        Dim result As New Dictionary(Of String, Integer)
        For Each cs In {[GLOBAL].CONFIG.SystemConnectionString, [GLOBAL].CONFIG.EstuderConnectionString}
            For Each table In Rows("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%'", cs)
                result(table) = CInt(SqlHelper.ExecuteScalar($"SELECT COUNT(*) FROM {table}", cs))
            Next
        Next
        Return result
    End Function

    ''' <summary>Each menu option as "path › to › option=parameters".</summary>
    Private Shared Function MenuPaths() As List(Of String)
        ' IFNULL turns a missing parameter into "", so the filter below drops menu nodes without
        ' parameters and keeps only the options that run something.
        Dim menus = Rows("SELECT Id, ParentId, OptionName, IFNULL(Parameters, '') FROM dbMenu", [GLOBAL].CONFIG.EstuderConnectionString).Select(Function(r) r.Split("|"c)).ToList()
        ' Walks up through ParentId until it reaches a root whose parent is "0". An option under
        ' Diaria, under Operación, under Simulador becomes "Simulador › Operación › Diaria ›
        ' option".
        Dim pathOf As Func(Of String(), String) = Function(m) If(m(1) = "0", m(2), pathOf(menus.First(Function(p) p(0) = m(1))) & " › " & m(2))
        Return menus.Where(Function(m) m(3) <> "").Select(Function(m) pathOf(m) & "=" & m(3)).ToList()
    End Function

    <Test>
    Public Sub SimuladorPlugInCreatesItsTablesOnce()
        Dim plugIn As New CHK_Simulador
        Assert.That(plugIn.ExecuteAssemblyBookStructure(), [Is].EqualTo(1))
        For Each book In plugIn.GetDefaultBookStruct()
            Dim table = Rows($"SELECT HeaderTableName FROM dbBooks WHERE Name = '{book.Book.Name}'").Single()
            Dim columns = Rows($"SELECT name FROM pragma_table_info('{table}')")
            ' Every field of each default book outside section "D" must be a column of that book's
            ' header table. The book name labels any failure.
            Assert.That(columns, [Is].SupersetOf(book.Template.Fields.Where(Function(f) f.SectionType <> "D"c).Select(Function(f) f.FieldName)), book.Book.Name)
        Next
        Assert.That(Rows("SELECT Code FROM dbSubsets ORDER BY Code"), [Is].EqualTo({"SubSetBaseProjects", "SubSetControlDemos", "SubSetControlDemosDefault", "SubSetControlProyectosBase"}))
        Assert.That(Rows("SELECT B.ExeParameters FROM dbButtons B JOIN dbSubsets S ON S.Id = B.IdConfiguracion WHERE S.Code = 'SubSetControlDemos' ORDER BY B.[Order]"),
                    [Is].EqualTo({"&USR &PASS SNB", "&USR &PASS SNC &NUM_DOC", "&USR &PASS SND &NUM_DOC", "&USR &PASS SNE &NUM_DOC", "&USR &PASS SNH &NUM_DOC", "&USR &PASS SNJ"}))
        Assert.That(Rows("SELECT B.ExeFullPath || ' ' || B.ExeParameters FROM dbButtons B JOIN dbSubsets S ON S.Id = B.IdConfiguracion WHERE S.Code = 'SubSetBaseProjects'"),
                    [Is].EqualTo({"Simulador.exe &USR &PASS SNG"}))
        ' Only two menu options carry parameters. Order is ignored here, unlike the ordered checks
        ' around it.
        Assert.That(MenuPaths(), [Is].EquivalentTo({"Simulador › Operación › Diaria › Proyectos Demo=&USR &PASS SNA", "Simulador › Procesos › Verificación de tablas=&USR &PASS CHK"}))
        Assert.That(Rows("SELECT ItemType || ':' || Description FROM dbRibbonConfiguration ORDER BY ItemType", [GLOBAL].CONFIG.EstuderConnectionString),
                    [Is].EqualTo({"0:Simulador", "1:Operación", "2:Proyectos Demo"}))
        Assert.That(Rows("SELECT Description FROM dbHelp ORDER BY Id"), [Is].EqualTo({"AYUDA-ProyectosBase", "AYUDA-Conf_Emulador", "AYUDA-Conf_Servidores"}))
        ' Email templates and reports together number two rows.
        Assert.That(Rows("SELECT Name FROM dbEmailTemplates").Count + Rows("SELECT Name FROM dbReports").Count, [Is].EqualTo(2))
        Assert.That(Rows("SELECT name FROM sqlite_master WHERE type = 'view'"), [Is].EqualTo({"VW_Control_Demos"}))

        ' Takes each table's row count. Running the build again on a new plug-in instance must
        ' still report 1 and add no row anywhere.
        Dim before = Counts()
        Assert.That(New CHK_Simulador().ExecuteAssemblyBookStructure(), [Is].EqualTo(1))
        Assert.That(Counts(), [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub EmuladorPlugInCreatesItsTablesOnce()
        Dim plugIn As New CHK_EmuladorLORVAVEX
        Dim percents As New List(Of Short)
        ' Collects every progress value raised. The last one must be 100.
        AddHandler plugIn.ProgressPercent, Sub(p) percents.Add(p)
        Assert.That(plugIn.ExecuteAssemblyBookStructure(), [Is].EqualTo(1))
        Assert.That(percents.Last(), [Is].EqualTo(100))
        ' Books are registered in the same order as the default structure lists them.
        Assert.That(Rows("SELECT Name FROM dbBooks ORDER BY Id"), [Is].EqualTo(plugIn.GetDefaultBookStruct().Select(Function(b) b.Book.Name)))
        Assert.That(MenuPaths(), Has.Member("EmuladorLORVAVEX › Operación › Diaria › Proyectos Base=&USR &PASS ENG"))
        Assert.That(Rows("SELECT Description FROM dbRibbonConfiguration WHERE ItemType = 2 ORDER BY Id", [GLOBAL].CONFIG.EstuderConnectionString),
                    [Is].EqualTo({"Proyectos Base", "Proyectos Demo", "Configuración General", "Reporte Proyectos Demo"}))
        Assert.That(Rows("SELECT Prompt FROM dbButtons B JOIN dbSubsets S ON S.Id = B.IdConfiguracion WHERE S.Code = 'SubSetRequestDemos'"), [Is].EqualTo({"Generar demo.", "Eliminar demo."}))

        Dim before = Counts()
        Assert.That(New CHK_EmuladorLORVAVEX().ExecuteAssemblyBookStructure(), [Is].EqualTo(1))
        Assert.That(Counts(), [Is].EqualTo(before))
    End Sub
End Class
