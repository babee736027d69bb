''' <summary>
''' Tests the base-project book. Its header and detail tables are built from the structure that
''' CLS_Proyectos_BaseBAL returns for EmuladorLORVAVEXCore, and CLS_Proyectos_BaseDAL inserts,
''' reads, updates, lists and deletes projects whose products are kept as detail rows. SetUp
''' rebuilds the system database and the book before each test, so the first insert gets the lowest
''' Id and every count starts from empty tables. NewProject fills every header field and adds one
''' detail row for each product name passed. The BAL adds a list with products joined by commas, a
''' row-to-entity conversion and a help entry created once.
''' </summary>
<TestFixture>
Public Class ProyectosBaseTests
    Private DAL As CLS_Proyectos_BaseDAL

    <SetUp>
    Public Sub CreateBook()
        NewSystemDatabase()
        CreateBooks(New CLS_Proyectos_BaseBAL().GetBookStructure("EmuladorLORVAVEXCore"))
        DAL = New CLS_Proyectos_BaseDAL
    End Sub

    ''' <summary>
    ''' With no products, the project gets an empty Detalle list.
    ''' </summary>
    Private Function NewProject(name As String, ParamArray products As String()) As CLS_Proyectos_BaseInfo
        Return New CLS_Proyectos_BaseInfo With {.NombreProyectoB = name, .Descripcion = "Demo " & name, .DirectorioDlls = "C:\Minetra\" & name,
            .DB_Server = "SQLBASE", .DB_User = "sa", .DB_Ebook = "ebook.bak", .DB_Estuder = "estuder.bak", .DB_Pass = "pw", .DB_Password = "password.bak", .IdProject = 7,
            .Detalle = products.Select(Function(p) New CLS_Proyectos_BaseDETInfo With {.Productos = p}).ToList()}
    End Function

    <Test>
    Public Sub BookIsCreatedFromItsStructure()
        Dim columns = Function(table As String) Query($"SELECT name FROM pragma_table_info('{table}')").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))).ToList()
        Assert.That(DAL.HeaderTableName, [Is].Not.Empty)
        Assert.That(columns(DAL.HeaderTableName), [Is].SupersetOf({"NUM_DOC", "USUARIO", "FHA_ALTA", "NombreProyectoB", "Descripcion", "DirectorioDlls", "DB_Server",
                                                                 "DB_User", "DB_Ebook", "DB_Estuder", "DB_Pass", "DB_Password", "IdProject"}))
        Assert.That(columns(DAL.DetailTableName), [Is].SupersetOf({"NUM_DOC", "Productos"}))
        ' Creating the book a second time still leaves one dbBooks row.
        CreateBooks(New CLS_Proyectos_BaseBAL().GetBookStructure("EmuladorLORVAVEXCore"))
        Assert.That(Query("SELECT COUNT(*) FROM dbBooks").Rows(0)(0), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub BaseProjectIsInsertedReadUpdatedAndListed()
        ' The name contains an apostrophe, so the insert and GetByName have to handle the quote.
        Dim id = DAL.Insert(NewProject("Plant's Core", "C"))
        Dim empty = DAL.Insert(NewProject("Vacío"))
        Assert.That(id, [Is].GreaterThan(0))
        ' Ids are handed out one after another: the second insert gets id + 1.
        Assert.That(empty, [Is].EqualTo(id + 1))

        Dim read = DAL.GetEntityObject(id)
        Assert.That(read.NombreProyectoB, [Is].EqualTo("Plant's Core"))
        Assert.That(read.DB_Pass, [Is].EqualTo("pw"))
        Assert.That(read.IdProject, [Is].EqualTo(7))
        Assert.That(read.Detalle.Single().Productos, [Is].EqualTo("C"))
        Assert.That(DAL.GetByName("Plant's Core").Id, [Is].EqualTo(id))
        Assert.That(DAL.GetByName("Nadie"), [Is].Null)

        read.Descripcion = "Cambiado"
        ' Replaces the single detail "C" with A and B. The read-back shows exactly A, B, so the
        ' update replaces the old details instead of adding to them.
        read.Detalle = {"A", "B"}.Select(Function(p) New CLS_Proyectos_BaseDETInfo With {.Productos = p}).ToList()
        Assert.That(DAL.Update(read), [Is].EqualTo(id))
        Dim updated = DAL.GetEntityObject(id)
        Assert.That(updated.Descripcion, [Is].EqualTo("Cambiado"))
        Assert.That(updated.Detalle.Select(Function(d) d.Productos), [Is].EqualTo({"A", "B"}))

        Dim list = New CLS_Proyectos_BaseBAL().GetBaseProjectsList()
        Dim row = list.Select($"NUM_DOC = {id}").Single()
        ' The list joins products with commas, shows "" for a project without products, and
        ' records the user as ADM.
        Assert.That(row("Productos"), [Is].EqualTo("A,B"))
        Assert.That(row("USUARIO"), [Is].EqualTo("ADM"))
        Assert.That(list.Select($"NUM_DOC = {empty}").Single()("Productos"), [Is].EqualTo(""))
        Dim withoutProducts = DAL.GetEntityObject(empty)
        withoutProducts.Descripcion = "Sin productos"
        ' Updating a project that has no detail rows still returns its Id.
        Assert.That(DAL.Update(withoutProducts), [Is].EqualTo(empty))
        Assert.That(New CLS_Proyectos_BaseBAL().GetEntityObject(row).NombreProyectoB, [Is].EqualTo("Plant's Core"))
    End Sub

    <Test>
    Public Sub DeleteHidesTheProjectFromEveryRead()
        Dim id = DAL.Insert(NewProject("Borrar", "A"))
        Dim kept = DAL.Insert(NewProject("Queda"))
        Assert.That(DAL.Delete(id), [Is].EqualTo(1))
        ' Deleting the same Id a second time affects no rows.
        Assert.That(DAL.Delete(id), [Is].EqualTo(0))
        Assert.That(DAL.GetEntityObject(id).Id, [Is].EqualTo(0))
        Assert.That(DAL.GetByName("Borrar"), [Is].Null)
        ' Only the kept project remains in the full read and in the BAL list.
        Assert.That(DAL.GetEntityObject().Rows.Cast(Of DataRow).Select(Function(r) CInt(r("NUM_DOC"))), [Is].EqualTo({kept}))
        Assert.That(New CLS_Proyectos_BaseBAL().GetBaseProjectsList().Rows.Count, [Is].EqualTo(1))
        ' The next insert gets kept + 1, the Id after the last one issued.
        Assert.That(DAL.Insert(NewProject("Nuevo")), [Is].EqualTo(kept + 1))
    End Sub

    <Test>
    Public Sub HelpIsCreatedOnceAndDetailsMayBeMissing()
        Dim helpId = New CLS_Proyectos_BaseBAL().GetorCreateHelpBase()
        Assert.That(helpId, [Is].GreaterThan(0))
        Assert.That(New CLS_Proyectos_BaseBAL().GetorCreateHelpBase(), [Is].EqualTo(helpId))
        ' The single help row has code AF4-1 and points to the header table.
        Assert.That(Query("SELECT Code, TableName FROM dbHelp").Rows(0).ItemArray, [Is].EqualTo({"AF4-1", DAL.HeaderTableName}))
        ' A project without products gives Nothing from GetDetalle, not an empty list.
        Assert.That(DAL.GetDetalle(DAL.Insert(NewProject("Sin productos"))), [Is].Null)
    End Sub
End Class
