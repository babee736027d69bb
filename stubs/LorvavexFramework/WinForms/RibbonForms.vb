' Stand-in for the framework's two base forms with a ribbon: eBookGeneralRibbonForm (the dialogs: a
' ribbon on top showing the form's name, a client panel for the designer's controls, a status strip for
' the program message) and MinetraMainMenuRibbonMDIForm (the MDI main menu: a ribbon on top, a tool bar
' on the right, a status strip). The image collections, the application menu, the progress bar item
' and the form's description, date and author are only held.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace LORVAVEX.MINETRA.WinForms
    Public Class eBookGeneralRibbonForm
        Inherits RibbonForm
        Protected Friend WithEvents RibbonControl As New DevExpress.XtraBars.Ribbon.RibbonControl
        Protected Friend WithEvents ClientPanel As New DevExpress.XtraEditors.PanelControl With {.Dock = DockStyle.Fill}
        Protected Friend WithEvents FormNameBarStaticItem As New BarStaticItem
        Protected Friend GeneralSmallImageCollection As New ImageCollection
        Protected Friend RepositoryItemProgressBar1 As New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Private ReadOnly StatusStrip As New StatusStrip
        Private ReadOnly ProgramMessageLabel As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        ''' <summary>False while a handler runs, so that events arriving meanwhile are ignored.</summary>
        Public bEnableEvents As Boolean = True

        Public Property DescripcionFormulario As String
        Public Property FechaCreacionFormulario As Date
        Public Property ProgramadorAutor As String

        Public Sub New()
            Dim group As New RibbonPageGroup
            group.ItemLinks.Add(FormNameBarStaticItem)
            Dim page As New RibbonPage
            page.Groups.Add(group)
            RibbonControl.Items.Add(FormNameBarStaticItem)
            RibbonControl.Pages.Add(page)
            RibbonControl.EndInit()
            StatusStrip.Items.Add(ProgramMessageLabel)
            Controls.Add(ClientPanel)
            Controls.Add(RibbonControl)
            Controls.Add(StatusStrip)
        End Sub

        ''' <summary>Shows the message in the status strip at the bottom.</summary>
        Public Sub SetProgramMessage(message As String)
            ProgramMessageLabel.Text = message
        End Sub
    End Class

    Public Class MinetraMainMenuRibbonMDIForm
        Inherits RibbonForm
        Public WithEvents RibbonControl As New DevExpress.XtraBars.Ribbon.RibbonControl
        Protected Friend LargeImage As New ImageCollection With {.ImageSize = New Size(32, 32)}
        Protected Friend SmallImageStatus As New ImageCollection
        Protected Friend MainApplicationMenu As New ApplicationMenu
        Protected Friend XtraMinetraToolBar1 As New ToolStrip With {.Dock = DockStyle.Right, .LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly StatusStrip As New StatusStrip
        Private ReadOnly ProgramMessageLabel As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        ''' <summary>False while a handler runs, so that events arriving meanwhile are ignored.</summary>
        Public bEnableEvents As Boolean = True

        Public Sub New()
            IsMdiContainer = True
            RibbonControl.LargeImages = LargeImage
            StatusStrip.Items.Add(ProgramMessageLabel)
            Controls.Add(XtraMinetraToolBar1)
            Controls.Add(RibbonControl)
            Controls.Add(StatusStrip)
        End Sub

        ''' <summary>Shows the message in the status strip at the bottom.</summary>
        Public Sub SetProgramMessage(message As String)
            ProgramMessageLabel.Text = message
        End Sub
    End Class
End Namespace
