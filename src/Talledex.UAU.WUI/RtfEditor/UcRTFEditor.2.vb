' Part of a user control built around a DevExpress rich-text editor, RTFControl. This part holds
' the toolbar bar fields and the LayoutToolbar presets. It also holds MontarToolbarLayout, which
' shows or hides those bars for a preset, and a handler that opens a print preview of the editor.
' MontarToolbarLayout works in two passes. It first applies one visibility flag to every bar, then
' turns back on the bars that a preset keeps.
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit.UI

Namespace RtfEditor
''' <summary>
''' Wrapper do RichEdit da dex para automatizar ações comuns em muitas telas
''' Criado para padronizar a criação de documentos RTF nas telas do UAU.
''' </summary>
Partial Public Class UcRTFEditor
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ClipboardBar1 As DevExpress.XtraRichEdit.UI.ClipboardBar
    Friend WithEvents FontBar1 As DevExpress.XtraRichEdit.UI.FontBar
    Friend WithEvents ParagraphBar1 As DevExpress.XtraRichEdit.UI.ParagraphBar
    Friend WithEvents StylesBar1 As DevExpress.XtraRichEdit.UI.StylesBar
    Friend WithEvents EditingBar1 As DevExpress.XtraRichEdit.UI.EditingBar
    Friend WithEvents PageSetupBar1 As DevExpress.XtraRichEdit.UI.PageSetupBar
    Friend WithEvents CommonBar1 As DevExpress.XtraRichEdit.UI.CommonBar
    Friend WithEvents QuickPrintItem1 As DevExpress.XtraRichEdit.UI.QuickPrintItem
    Friend WithEvents PrintItem1 As DevExpress.XtraRichEdit.UI.PrintItem
    Friend WithEvents PrintPreviewItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HeaderFooterToolsDesignNavigationBar1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignNavigationBar
    Friend WithEvents TableStylesBar1 As DevExpress.XtraRichEdit.UI.TableStylesBar
    Friend WithEvents TableRowsAndColumnsBar1 As DevExpress.XtraRichEdit.UI.TableRowsAndColumnsBar
    Friend WithEvents TableMergeBar1 As DevExpress.XtraRichEdit.UI.TableMergeBar

    Public Delegate Sub ChangeEventHandler()
    Public Delegate Sub ClickEventHandler()
    Public Delegate Sub DblClickEventHandler()
    Public Delegate Sub ModifiedChangedEventHandler()

    ''' <summary>
    ''' Presets read by MontarToolbarLayout. Only Completo leaves every bar visible, and only Limpo
    ''' also hides the rulers.
    ''' </summary>
    Enum LayoutToolbar
        Completo
        Limpo
        EdicaoDeTexto
        LimpoImpressao
        EdicaoDeTextoImagem
    End Enum

    ''' <summary>
    ''' Example: EdicaoDeTexto falls to Case Else, so status is False and every listed bar is
    ''' hidden. The second Select then makes FontBar1 visible again, leaving only the font bar.
    ''' Exceptions are rethrown to the caller.
    ''' </summary>
    Private Sub MontarToolbarLayout(ByVal Toolbar As LayoutToolbar)
        Dim status As Boolean = False
        Try
            Select Case Toolbar
                Case LayoutToolbar.Completo
                    status = True
                Case LayoutToolbar.Limpo
                    status = False


                    ' The rulers are hidden only here, and nothing in this method shows them
                    ' again. A later call with another preset therefore leaves them hidden.
                    Me.RTFControl.Options.HorizontalRuler.Visibility = RichEditRulerVisibility.Hidden
                    Me.RTFControl.Options.VerticalRuler.Visibility = RichEditRulerVisibility.Hidden
                Case Else
                    status = False
            End Select
            CommonBar1.Visible = status
            ClipboardBar1.Visible = status

            EditingBar1.Visible = status
            HeaderFooterToolsDesignNavigationBar1.Visible = status
            TableMergeBar1.Visible = status
            TableRowsAndColumnsBar1.Visible = status
            TableStylesBar1.Visible = status

            StylesBar1.Visible = status
            FontBar1.Visible = status

            PageSetupBar1.Visible = status
            ParagraphBar1.Visible = status

            ' This second pass overrides the blanket flag for presets that keep some bars.
            ' Completo and Limpo have no case here and keep the first-pass result.
            Select Case Toolbar
                Case LayoutToolbar.EdicaoDeTexto
                    FontBar1.Visible = True
                Case LayoutToolbar.LimpoImpressao

                    CommonBar1.Visible = True
                    ' Existing links are removed first so the bar holds just the three print
                    ' items. Without this, each call would append them again after whatever the
                    ' bar already showed.
                    CommonBar1.ClearLinks()

                    CommonBar1.AddItem(Me.QuickPrintItem1)
                    CommonBar1.AddItem(Me.PrintItem1)

                    CommonBar1.AddItem(Me.PrintPreviewItem1)

                    'quick access toolbar customization is forbidden 
                    CommonBar1.OptionsBar.AllowQuickCustomization = False

                Case LayoutToolbar.EdicaoDeTextoImagem
                    FontBar1.Visible = True

                    'edição de imagens
                    ClipboardBar1.Visible = True

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Opens the preview modelessly with Show and hands it this control's editor as componente, so
    ''' the user can keep working while it is open.
    ''' </summary>
    Private Sub PrintPreviewItem1_ItemPress(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles PrintPreviewItem1.ItemPress

        Dim formu As New PrintPreview With {.componente = Me.RTFControl}
        formu.Show()
    End Sub

End Class
End Namespace
