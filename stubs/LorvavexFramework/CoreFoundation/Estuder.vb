' Stand-in for the framework's configuration (Estuder) layer: menus, ribbon, client settings and the
' integrator settings, kept in the configuration database (GLOBAL.CONFIG.EstuderConnectionString).
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    ''' <summary>A menu item (a folder) or, with IsOption, an option that starts a program.</summary>
    Public Class CLS_MenuInfo
        Public Property Id As Integer
        Public Property ParentId As Integer
        Public Property OptionName As String
        Public Property Description As String
        Public Property IsOption As Boolean
        Public Property OptionType As String
        Public Property OptionId As Integer
        Public Property AssemblyPath As String
        Public Property Parameters As String
        Public Property Icon As Byte()
        Public Property UrlDocumentation As String
        Public Property ProgramCode As String
    End Class

    Public Class CLS_MenuOptionInfo
        Public Property OptionType As String
        Public Property AssemblyPath As String
        Public Property Parameters As String
    End Class

    Public Class CLS_RibbonConfigurationInfo
        Public Property Id As Integer
        Public Property Descripcion As String
        Public Property ParentId As Integer
        Public Property Order As Integer
        Public Property ItemType As Integer
        Public Property ProgramCode As String
        Public Property MenuOptionId As Integer
    End Class

    Public Class CLS_Enumeraciones
        Public Enum RibbonItemType
            Page = 0
            Group = 1
            Item = 2
        End Enum
    End Class

    Public Class CLS_ClientConfigurationInfo
        Public Property Id As Integer
        Public Property BackgroundImage As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    Public Class CLS_MENU
        Public Const TableName As String = "dbMenu"

        Private Shared ReadOnly Property ConnectionString As String
            Get
                Return PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString
            End Get
        End Property

        Public Function FindBy(filter As CLS_MenuInfo) As List(Of CLS_MenuInfo)
            Return RecordStore.FindBy(ConnectionString, TableName, filter)
        End Function

        ''' <summary>The Id of the entry with this caption under this parent, creating it when missing.</summary>
        Private Function GetOrCreate(menu As CLS_MenuInfo) As Integer
            Dim existing = FindBy(New CLS_MenuInfo With {.OptionName = menu.OptionName}).FirstOrDefault(Function(m) m.ParentId = menu.ParentId)
            Return If(existing?.Id, RecordStore.Save(ConnectionString, TableName, menu))
        End Function

        Public Function CreateMenuItem(menu As CLS_MenuInfo, optionInfo As CLS_MenuOptionInfo) As Integer
            If optionInfo IsNot Nothing Then
                menu.IsOption = True
                menu.OptionType = optionInfo.OptionType
                menu.AssemblyPath = optionInfo.AssemblyPath
                menu.Parameters = optionInfo.Parameters
            End If
            Return GetOrCreate(menu)
        End Function

        Public Function CreateMenuItem(parentId As Integer, caption As String, description As String, programCode As String) As Integer
            Return GetOrCreate(New CLS_MenuInfo With {.ParentId = parentId, .OptionName = caption, .Description = description, .ProgramCode = programCode})
        End Function

        Public Function CreateMenuOption(parentId As Integer, caption As String, description As String, optionType As String, optionId As Integer, icon As Byte(), urlDocumentation As String, programCode As String) As Integer
            Return GetOrCreate(New CLS_MenuInfo With {.ParentId = parentId, .OptionName = caption, .Description = description, .IsOption = True, .OptionType = optionType,
                .OptionId = optionId, .Icon = icon, .UrlDocumentation = urlDocumentation, .ProgramCode = programCode})
        End Function

        Public Function CreateMenuOption(parentId As Integer, caption As String, description As String, optionType As String, assemblyPath As String, parameters As String, icon As Byte(), urlDocumentation As String, programCode As String) As Integer
            Return GetOrCreate(New CLS_MenuInfo With {.ParentId = parentId, .OptionName = caption, .Description = description, .IsOption = True, .OptionType = optionType,
                .AssemblyPath = assemblyPath, .Parameters = parameters, .Icon = icon, .UrlDocumentation = urlDocumentation, .ProgramCode = programCode})
        End Function
    End Class

    ''' <summary>The main window's ribbon: pages, groups and items (menu options), rows of dbRibbonConfiguration.</summary>
    Public Class CLS_RibbonConfiguration
        Private Shared Function Open() As Mono.Data.Sqlite.SqliteConnection
            Dim conn = PROCNASA.DataAccess.SqlHelper.OpenConnection(PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString)
            eBOOK.DataLayer.BookStore.Execute(conn, "CREATE TABLE IF NOT EXISTS dbRibbonConfiguration (Id INTEGER PRIMARY KEY AUTOINCREMENT, Description NVARCHAR(200), " &
                                                    "ParentId INT, [Order] INT, ItemType INT, ProgramCode NVARCHAR(200), MenuOptionId INT)")
            Return conn
        End Function

        Private Function GetOrCreate(info As CLS_RibbonConfigurationInfo) As Integer
            Using conn = Open()
                Dim id = eBOOK.DataLayer.BookStore.Scalar(conn, "SELECT Id FROM dbRibbonConfiguration WHERE ParentId = @p0 AND ItemType = @p1 AND Description = @p2", info.ParentId, info.ItemType, info.Descripcion)
                If id IsNot Nothing Then Return CInt(id)
            End Using
            Return InsertParent(info)
        End Function

        Public Function RibbonAddPage(pageName As String, programCode As String) As Integer
            Return GetOrCreate(New CLS_RibbonConfigurationInfo With {.Descripcion = pageName, .ItemType = CLS_Enumeraciones.RibbonItemType.Page, .ProgramCode = programCode})
        End Function

        Public Sub RibbonFixGroupProgramCode(pageId As Integer, programCode As String)
            Using conn = Open()
                eBOOK.DataLayer.BookStore.Execute(conn, "UPDATE dbRibbonConfiguration SET ProgramCode = @p0 WHERE ParentId = @p1 AND IFNULL(ProgramCode, '') = ''", programCode, pageId)
            End Using
        End Sub

        Public Function RibbonAddGroup(pageId As Integer, order As Integer, groupName As String, programCode As String) As Integer
            Return GetOrCreate(New CLS_RibbonConfigurationInfo With {.Descripcion = groupName, .ParentId = pageId, .Order = order, .ItemType = CLS_Enumeraciones.RibbonItemType.Group, .ProgramCode = programCode})
        End Function

        ''' <summary>Adds an item for each menu option of these captions that the group lacks.</summary>
        Public Sub RibbonAddItems(groupId As Integer, captions As List(Of String), programCode As String)
            Dim options = GetOptionMenu()
            For Each caption In captions
                Dim found = options.Select($"Opcion = '{caption.Replace("'", "''")}'")
                If found.Length = 0 Then Continue For
                GetOrCreate(New CLS_RibbonConfigurationInfo With {.Descripcion = caption, .ParentId = groupId, .ItemType = CLS_Enumeraciones.RibbonItemType.Item,
                    .ProgramCode = programCode, .MenuOptionId = CInt(found(0)(0))})
            Next
        End Sub

        Public Sub RibbonRemoveMissingItems(groupId As Integer, captions As List(Of String))
            Using conn = Open()
                For Each row As DataRow In eBOOK.DataLayer.BookStore.Query(conn, "SELECT Id, Description FROM dbRibbonConfiguration WHERE ParentId = @p0 AND ItemType = @p1", groupId, CLS_Enumeraciones.RibbonItemType.Item).Rows
                    If Not captions.Contains(CStr(row(1))) Then eBOOK.DataLayer.BookStore.Execute(conn, "DELETE FROM dbRibbonConfiguration WHERE Id = @p0", row(0))
                Next
            End Using
        End Sub

        Public Function InsertParent(info As CLS_RibbonConfigurationInfo) As Integer
            Using conn = Open()
                eBOOK.DataLayer.BookStore.Execute(conn, "INSERT INTO dbRibbonConfiguration (Description, ParentId, [Order], ItemType, ProgramCode, MenuOptionId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                                  info.Descripcion, info.ParentId, info.Order, info.ItemType, info.ProgramCode, info.MenuOptionId)
                info.Id = CInt(eBOOK.DataLayer.BookStore.Scalar(conn, "SELECT last_insert_rowid()"))
                Return info.Id
            End Using
        End Function

        Public Sub InsertChild(info As CLS_RibbonConfigurationInfo)
            InsertParent(info)
        End Sub

        ''' <summary>The menu options: Id, name and Opcion (the name the ribbon items look up).</summary>
        Public Function GetOptionMenu() As DataTable
            Dim options = New CLS_MENU().FindBy(New CLS_MenuInfo With {.IsOption = True})
            Dim table As New DataTable
            table.Columns.Add("Id", GetType(Integer))
            table.Columns.Add("Nombre", GetType(String))
            table.Columns.Add("Opcion", GetType(String))
            options.ForEach(Sub(o) table.Rows.Add(o.Id, o.OptionName, o.OptionName))
            Return table
        End Function
    End Class

    Public Class CLS_ClientConfiguration
        Public Sub InstallBackgroundImage(path As String)
            RecordStore.Save(PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString, "dbClientConfiguration", New CLS_ClientConfigurationInfo With {.Id = 1, .BackgroundImage = path})
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_Image
        Public Shared Function ConvertImageToByteArray(image As System.Drawing.Image, format As System.Drawing.Imaging.ImageFormat) As Byte()
            Using stream As New MemoryStream
                image.Save(stream, format)
                Return stream.ToArray()
            End Using
        End Function
    End Class

    Public Class CLS_FileAccess
        Public Shared Sub WriteFile(path As String, content As Byte())
            File.WriteAllBytes(path, content)
        End Sub
    End Class
End Namespace
