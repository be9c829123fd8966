' Writes attachment comments that list the remittance boletos of each sale. Callers queue keys
' with Adicionar and then call GravarComentario. Both private loaders read the queued keys through
' GetValueString, which builds a SQL IN list matched against a computed
' Empresa|Banco|NumeroArquivo key. Sale keys and boleto rows are loaded separately and then paired
' in memory, and one comment per sale is inserted and linked through GerAnexo. The queue persists
' across calls until LimparColecao clears it.
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Namespace Classes
<ComClass()> _
Public Class ComentarioRemessa
    Implements IDisposable

#Region "Variáveis"
    ''' <summary>
    ''' Queued keys, each already stored as a quoted SQL string literal ready for the IN clause.
    ''' </summary>
    Private _colecaoRemessa As New List(Of String)
    ''' <summary>
    ''' Boleto rows from the last CarregarListaArquivoRemessa call, filtered per sale inside
    ''' GravarComentario.
    ''' </summary>
    Private _listaRemessa As New List(Of DTOComentarioRemessa)
    ''' <summary>
    ''' Sale keys from the last CarregarListaVendas call; GravarComentario writes one comment per
    ''' entry.
    ''' </summary>
    Private _listaVendas As New List(Of DTOChaveVenda)
#End Region

#Region "Métodos de Negócio"

    ''' <summary>
    ''' Doubles any single quote and wraps the value in quotes, so O'1 is stored as 'O''1'.
    ''' Duplicates are kept here and removed only when the IN list is built.
    ''' </summary>
    Sub Adicionar(ByVal numeroArquivo As String)
        _colecaoRemessa.Add(String.Format("'{0}'", Replace(numeroArquivo, "'", "''")))
    End Sub

    Function GetNumeroRemessa(ByVal indice As Integer) As Integer

        ' With an empty queue no Return runs, so the function yields the Integer default 0.
        If _colecaoRemessa.Count > 0 Then

            Return CInt(_colecaoRemessa.Item(indice))

        End If

    End Function

    Sub LimparColecao()
        _colecaoRemessa.Clear()
    End Sub

    ''' <summary>
    ''' Counts queued entries including duplicates, so it can be larger than the number of keys in
    ''' the IN list.
    ''' </summary>
    Function Quantidade() As Integer
        Return _colecaoRemessa.Count
    End Function

    Private Function GetValueString() As String

        Dim sValores As String = String.Empty

        ' Removes repeated literals before joining, so 'A','B','A' becomes 'A','B'. An empty queue
        ' yields an empty string.
        sValores = String.Join(",", _colecaoRemessa.Distinct())

        Return sValores

    End Function

    Sub GravarComentario(ByVal usuario As String)

        Dim oAnexo As New Comp.GerAnexo
        Dim comentario As String
        Dim viewComentario As New System.Text.StringBuilder

        ' Nothing is loaded or written when no key is queued, so the queries never run with an
        ' empty IN list.
        If GetValueString.ToString <> "" Then

            ' Both loads must finish before the loop, because each sale is matched to its boletos
            ' in memory.
            _listaVendas = CarregarListaVendas()
            _listaRemessa = CarregarListaArquivoRemessa()

            Try

                For Each item As DTOChaveVenda In _listaVendas
                    ' A boleto belongs to the sale only when company, obra, sale number and file
                    ' number all match. And evaluates all four comparisons.
                    Dim itensRemessa = _listaRemessa.Where(Function(x) x.Empresa = item.Empresa And x.Obra = item.Obra And x.NumeroVenda = item.NumeroVenda And x.NumeroArquivo = item.NumeroArquivo)
                    ' Comment title: sale 15 of obra OB01 gives VENDAS 15-OB01. The same title is
                    ' also passed to AtualizarVinculos.
                    comentario = String.Format("VENDAS {0}-{1}", item.NumeroVenda, item.Obra)
                    ' The builder is reused for each sale, so it must be cleared to keep earlier
                    ' sales' rows out of this comment.
                    viewComentario.Clear()
                    With viewComentario
                        .AppendLine("Os boletos abaixo foram gerados com a opção de 'Receber valor sem correção' marcada.")
                        ' Fixed-width columns. The row format below uses the same widths so values
                        ' line up under the headers, and a longer value pushes the later columns
                        ' right.
                        .AppendLine(String.Format("{0,-15} {1,-40} {2,-15} {3,-20} {4,-15} {5,-15}", "Cód. cliente", "Nome", "Seu número", "número do documento", "Valor doc.", "Data vecto."))

                        For Each itemRemessa As DTOComentarioRemessa In itensRemessa
                            ' Currency and short date follow the current culture's formats.
                            .AppendLine(String.Format("{0,-15} {1,-40} {2,-15} {3,-20} {4,-15} {5,-15}", itemRemessa.CodigoCliente, itemRemessa.NomeCliente, itemRemessa.SeuNumero, itemRemessa.NumeroDocumento, itemRemessa.ValorDocumento.ToString("C"), itemRemessa.DataVencimento.ToString("d")))
                        Next

                    End With

                    ' Empresa goes through CInt, so a non-numeric company value throws here and
                    ' stops the loop. Comments already written for earlier sales remain.
                    oAnexo.InserirComentario(Talledex.UAU.Comp.GerAnexo.TipoComentario.MGS_ANX_COMENTARIO_PARCELA_REMESSA, comentario, viewComentario.ToString, Now, usuario, CInt(item.Empresa))
                    oAnexo.AtualizarVinculos(Talledex.UAU.Comp.GerAnexo.TipoAnexo.Comentario, comentario, item.Empresa, True)

                Next

            Catch ex As Exception

                Throw

            End Try

        End If

    End Sub

    Private Function CarregarListaVendas() As List(Of DTOChaveVenda)

        Dim repRecebAuto As New RecebAuto
        Dim view As New Text.StringBuilder

        With view
            ' The select is wrapped in a derived table so the outer WHERE can filter on the
            ' computed Chave alias. DISTINCT collapses the identical rows the joins produce for
            ' several boletos of the same sale and file.
            .AppendLine("SELECT DISTINCT * FROM (")
            .AppendLine("SELECT ")
            .AppendLine("       RecebAuto.Empresa_rea [Empresa],")
            .AppendLine("       RecebAuto.ObraPrc_Rea [Obra],")
            .AppendLine("	    RecebAuto.NumVendPrc_Rea [NumeroVenda],")
            .AppendLine("       Boleto.NumArq_Bol [NumeroArquivo],")
            ' Chave is Empresa|Banco|NumeroArquivo, for example 1|237|45, and must match the
            ' format of the values queued by Adicionar.
            .AppendLine("		(CAST(RecebAuto.Empresa_rea AS VARCHAR) + '|' +")
            .AppendLine("		 CAST(RecebAuto.Banco_Rea AS VARCHAR)+'|' +")
            .AppendLine("		 CAST(Boleto.NumArq_Bol AS VARCHAR)) Chave")
            .AppendLine("FROM   RecebAuto")
            ' Inner joins keep only boletos that have a matching RecebAuto row and an existing
            ' client, the same row set CarregarListaArquivoRemessa reads.
            .AppendLine("       INNER JOIN Boleto ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea")
            .AppendLine("              AND Boleto.Banco_Bol = RecebAuto.Banco_Rea")
            .AppendLine("       INNER JOIN Pessoas ON  Pessoas.cod_pes = Boleto.ClienteVen_Bol")
            .AppendLine(") AS TabRemessa")
            .AppendLine(String.Format("WHERE  Chave IN ({0})", GetValueString))
        End With

        ' When the query returns no rows, the cleared list is returned, so the caller gets an
        ' empty list rather than earlier sale keys.
        _listaVendas.Clear()
        repRecebAuto.LoadFromSqlRepository(view.ToString)

        If repRecebAuto.RowCount > 0 Then
            _listaVendas = repRecebAuto.GetToList(Of DTOChaveVenda)
        End If

        Return _listaVendas

    End Function

    Private Function CarregarListaArquivoRemessa() As List(Of DTOComentarioRemessa)

        Dim repRecebAuto As New RecebAuto
        Dim view As New Text.StringBuilder

        With view
            ' Same joins and Chave filter as CarregarListaVendas, so every sale key returned there
            ' has its boletos here. The column aliases match the DTOComentarioRemessa property
            ' names.
            .AppendLine("SELECT DISTINCT * FROM (")
            .AppendLine("SELECT ")
            .AppendLine("       Pessoas.cod_pes [CodigoCliente],")
            .AppendLine("       Pessoas.nome_pes [NomeCliente], ")
            .AppendLine("       RecebAuto.Empresa_rea [Empresa],")
            .AppendLine("       RecebAuto.ObraPrc_Rea [Obra],")
            .AppendLine("       Boleto.NumArq_Bol [NumeroArquivo],")
            .AppendLine("	    Boleto.SeuNum_Bol [SeuNumero],")
            .AppendLine("	    Boleto.NossoNum_Bol [NumeroDocumento],")
            .AppendLine("	    Boleto.Banco_Bol [Banco],")
            .AppendLine("	    RecebAuto.NumVendPrc_Rea [NumeroVenda],")
            .AppendLine("	    Boleto.DataVenc_bol [DataVencimento],")
            .AppendLine("		Boleto.ValDoc_Bol [ValorDocumento],")
            .AppendLine("		(CAST(RecebAuto.Empresa_rea AS VARCHAR) + '|' +")
            .AppendLine("		 CAST(RecebAuto.Banco_Rea AS VARCHAR)+'|' +")
            .AppendLine("		 CAST(Boleto.NumArq_Bol AS VARCHAR)) Chave")
            .AppendLine("FROM   RecebAuto")
            .AppendLine("       INNER JOIN Boleto ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea")
            .AppendLine("              AND Boleto.Banco_Bol = RecebAuto.Banco_Rea")
            .AppendLine("       INNER JOIN Pessoas ON  Pessoas.cod_pes = Boleto.ClienteVen_Bol")
            .AppendLine(") AS TabRemessa")
            .AppendLine(String.Format("WHERE  Chave IN ({0})", GetValueString))
        End With

        ' Cleared the same way as the sale list, so an empty result leaves no stale rows.
        _listaRemessa.Clear()
        repRecebAuto.LoadFromSqlRepository(view.ToString)

        If repRecebAuto.RowCount > 0 Then
            _listaRemessa = repRecebAuto.GetToList(Of DTOComentarioRemessa)
        End If

        Return _listaRemessa

    End Function

#End Region

#Region "Liberação de recursos"

    ''' <summary>
    ''' Only suppresses finalization; no resource is released.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
End Namespace
