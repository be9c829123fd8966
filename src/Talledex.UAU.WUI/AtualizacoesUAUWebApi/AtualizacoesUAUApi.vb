' A dialog that builds an HTML page from paragraphs and a two-column table, added in call order,
' and shows it in the browser control when the form loads. The Confirm button is enabled only
' while the acceptance box is ticked. The form cannot be closed until Confirm or Cancel sets the
' exit flag, and Aceitou records which button was pressed. The size captured at load is reapplied
' on every resize, so the window keeps that size.
Imports System.Windows.Forms

Namespace AtualizacoesUAUWebApi
Public Class AtualizacoesUAUApi
    Public Class ItensPagina
        Public Property Texto As String
        Property posicao As Integer
    End Class

    Private Itens As New List(Of ItensPagina)



    Public Sub AddParagrafo(ByVal texto As String)
        Dim Itemp As String
        Itemp = String.Format(ArquivosHtml.Paragrafo, texto)
        ' Using the current count as the position numbers fragments 0, 1, 2… in the order they are
        ' added, and Load sorts on this number.
        Itens.Add(New ItensPagina With {.posicao = Itens.Count, .Texto = Itemp})
    End Sub
    ''' <summary>
    ''' Builds a header row from the two captions, then one row per partner, all wrapped in the
    ''' table template. Each cell gets its column width from wCol1 or wCol2.
    ''' </summary>
    Public Sub AddTabela(ByVal item As List(Of ParceirosVersao), ByVal caption1 As String, ByVal caption2 As String, ByVal wCol1 As Double, ByVal wCol2 As Double)
        Dim Itemp As String
        Itemp = String.Empty
        Dim rows As String = ""
        rows = String.Format(ArquivosHtml.TabelaColHeader, wCol1, caption1)
        rows = rows + String.Format(ArquivosHtml.TabelaColHeader, wCol2, caption2)
        Itemp = Itemp + String.Format(ArquivosHtml.TabelaRow, rows)

        For Each linha In item
            rows = String.Format(ArquivosHtml.TabelaCol, wCol1, linha.NomeDesenvolvedor)
            ' Commas in the version are shown as dots, so "2,1" becomes "2.1".
            rows = rows + String.Format(ArquivosHtml.TabelaColCenter, wCol2, linha.VersaoDesenvolvedor.Replace(",", "."))
            Itemp = Itemp + String.Format(ArquivosHtml.TabelaRow, rows)
        Next
        Itemp = String.Format(ArquivosHtml.Tabela, Itemp)
        Itens.Add(New ItensPagina With {.posicao = Itens.Count, .Texto = Itemp})

    End Sub
    Public Property Aceitou As Boolean

    ''' <summary>
    ''' Keeps Confirm disabled unless acceptance is ticked.
    ''' </summary>
    Private Sub cbAceite_CheckedChanged(sender As Object, e As EventArgs) Handles cbAceite.CheckedChanged
        btnConfirmar.Enabled = cbAceite.Checked
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        Aceitou = True
        ' The flag must be set before Close, or FormClosing cancels the close.
        sair = True
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Aceitou = False
        sair = True
        Me.Close()
    End Sub

    Private Sub lnkVirtuau_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVirtuau.LinkClicked
        Process.Start("http://203.0.113.10:90/UAUApi_Integracao/SwaggerDiff/GerenciamentoAPI.html")
    End Sub

    Private w As Long
    Private h As Long

    ''' <summary>
    ''' Resets both flags so each showing starts undecided. It then joins the fragments by position,
    ''' wraps them in the page template and feeds the bytes to the browser as a stream.
    ''' </summary>
    Private Sub AtualizacoesUAUApi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            btnConfirmar.Enabled = cbAceite.Checked
            w = Me.Width
            h = Me.Height
            sair = False
            Aceitou = False
            Dim Texto As String
            Texto = ""
            For Each item In Itens.OrderBy(Function(o) o.posicao).ToList
                Texto = Texto + item.Texto
            Next
            Texto = String.Format(ArquivosHtml.Pagina, Texto)
            ' DocumentStream takes bytes, so the page text is encoded as ISO-8859-1 first.
            Dim bytes = System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(Texto)


            Dim stream As New System.IO.MemoryStream(bytes)

            wb.DocumentStream = stream
            wb.Show()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the stored size, so any resize is undone. If the size has not been stored yet, the
    ''' current size is taken first.
    ''' </summary>
    Private Sub AtualizacoesUAUApi_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            If w = 0 Then
                w = Me.Width
            End If
            If h = 0 Then
                h = Me.Height
            End If
            Me.Width = w
            Me.Height = h
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only the Confirm and Cancel handlers set this, and Load clears it.
    ''' </summary>
    Dim sair As Boolean

    Private Sub AtualizacoesUAUApi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' This also blocks closing from the title bar.
        If Not sair Then
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
