' Each ribbon button passes a fixed option code to ExecuteOption. ExecuteOption builds a
' CLS_MenuOption for that code, points it at this form and runs it, showing a wait cursor and
' ignoring further clicks until it finishes.
Imports LORVAVEX.MINETRA.WinForms

Public Class MainMenuForm
    Inherits MinetraMainMenuRibbonMDIForm

    Private Sub ChkBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ChkBarButtonItem.ItemClick
        Me.ExecuteOption("CHK")
    End Sub

    Private Sub DemoProjectsBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles DemoProjectsBarButtonItem.ItemClick
        Me.ExecuteOption("SNA")
    End Sub

    Private Sub BaseProjectsBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BaseProjectsBarButtonItem.ItemClick
        Me.ExecuteOption("SNF")
    End Sub

    Private Sub GeneralConfigBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles GeneralConfigBarButtonItem.ItemClick
        Me.ExecuteOption("SNI")
    End Sub

    Private Sub ExecuteOption(ByVal OptionName As String)
        ' While an option runs the flag is False, so clicks arriving meanwhile are dropped, not
        ' queued.
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Try
                Dim oMenuOption As New Classes.CLS_MenuOption(OptionName)
                oMenuOption.ParentForm = Me
                oMenuOption.PerformOption()
            Catch ex As Exception
                ' Errors are reported in a message box rather than escaping the click handler.
                MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
            Finally
                ' Runs even after an exception, so a failed option never leaves clicks disabled or
                ' the cursor busy.
                SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
End Class
