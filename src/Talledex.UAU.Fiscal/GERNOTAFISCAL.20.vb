Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Classes
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Fiscal.Validacoes

Partial Public Class GerNotaFiscal
    Implements IDisposable

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal in the generated
    ''' T-SQL; Nothing becomes an empty string. For example, A'B becomes A''B. The caller must still
    ''' supply the surrounding quotes, so use this only for text positions, never for numeric ones.
    ''' </summary>
    Private Shared Function FormatarTextoSql(valor As String) As String
        Return If(valor, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Parses a comma-separated list of single-quoted SQL literals and rebuilds it with each item
    ''' escaped again. Example: " 'x|1' ,'y''z' " becomes "'x|1', 'y''z'". Anything that is not
    ''' quoted items joined by commas raises ArgumentException instead of reaching the SQL text.
    ''' </summary>
    Private Shared Function FormatarListaTextoSql(lista As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        Dim texto As String = If(lista, String.Empty)
        Dim pos As Integer = 0
        Do
            While pos < texto.Length AndAlso Char.IsWhiteSpace(texto(pos))
                pos += 1
            End While
            ' Nothing, empty or whitespace-only input ends here with no items and yields an empty
            ' string.
            If pos >= texto.Length AndAlso itens.Count = 0 Then Exit Do
            ' Reached after a comma as well, so a trailing comma ("'a',") is rejected rather than
            ' producing an empty item.
            If pos >= texto.Length OrElse texto(pos) <> "'"c Then
                Throw New ArgumentException("Lista de chaves inválida.", NameOf(lista))
            End If
            pos += 1
            Dim item As New StringBuilder
            Do
                ' The text ended before a closing quote, so the item is unterminated.
                If pos >= texto.Length Then
                    Throw New ArgumentException("Lista de chaves inválida.", NameOf(lista))
                End If
                If texto(pos) = "'"c Then
                    ' Inside an item, two quotes in a row stand for one literal quote and do not
                    ' end the item.
                    If pos + 1 < texto.Length AndAlso texto(pos + 1) = "'"c Then
                        item.Append("'"c)
                        pos += 2
                    Else
                        ' A lone quote closes the item and is not copied into it.
                        pos += 1
                        Exit Do
                    End If
                Else
                    item.Append(texto(pos))
                    pos += 1
                End If
            Loop
            ' The item is kept decoded and escaped again here, so the output is always well formed
            ' whatever escaping the input used.
            itens.Add("'" & FormatarTextoSql(item.ToString()) & "'")
            While pos < texto.Length AndAlso Char.IsWhiteSpace(texto(pos))
                pos += 1
            End While
            If pos >= texto.Length Then Exit Do
            ' Only whitespace and a comma may follow a closing quote; any other character means
            ' the list is malformed.
            If texto(pos) <> ","c Then
                Throw New ArgumentException("Lista de chaves inválida.", NameOf(lista))
            End If
            pos += 1
        Loop
        ' Items keep their input order; duplicates are neither removed nor rejected.
        Return String.Join(", ", itens)
    End Function

    ''' <summary>
    ''' Each item in chave must be a quoted key built as |TipoParc|NumParc|NumParcGer|, matching the
    ''' concatenation in the WHERE clause. Example: type P, instalment 3, general instalment 1 gives
    ''' '|P|3|1|'.
    ''' </summary>
    Public Function ExcluirVinculoNotaVendaParcelaPorChave(empresaVenda As Integer,
                                                           obraVenda As String,
                                                           numeroVenda As Integer,
                                                           ByVal chave As String,
                                                           ByVal executar As Boolean) As String
        Dim repoVinculoNotaVendaParcela As New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder

        Try
            ' The pipes on both ends and between the fields keep keys unambiguous: without them,
            ' instalment 1 with general 23 and instalment 12 with general 3 would both read "123".
            ' The numbers are compared as plain decimal text, so the keys must not be zero-padded.
            stringSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVendaParcela
                             WHERE Empresa_vnvp = {0}                                
                                AND ObraVend_vnvp = '{1}'
                                AND NumVend_vnvp  = {2}
                                AND '|' + TipoParc_vnvp + '|' + CAST(NumParc_vnvp AS VARCHAR) + '|' + CAST(NumParcGer_vnvp AS VARCHAR) + '|'  IN ( {3})

                           ", empresaVenda, FormatarTextoSql(obraVenda), numeroVenda, FormatarListaTextoSql(chave)))

            ' With executar True the result is an empty string; with False the DELETE text itself
            ' is returned.
            If executar Then

                repoVinculoNotaVendaParcela.ExecuteSql(stringSQL.ToString)

                Return String.Empty

            End If

            Return stringSQL.ToString()

        Catch ex As Exception
            Throw
        End Try


    End Function
    ''#300279
    ''' <summary>
    ''' Retorna o comando SQL para exclusão dos vínculos de parcelas com Notas fiscais
    ''' Gratuidade/Vendas por contas a receber.
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa da nota fiscal.</param>
    ''' <param name="obraVenda">Obra da nota fiscal.</param>
    ''' <param name="numeroVenda">Número da venda que será excluida o vínculo.</param>
    ''' <returns>Retorna o comando usado para excluir vínculos de notas fiscais com parcelas que são do tipo conta a receber</returns>
    ''' <remarks>SICCLASS-4928 - Emissão de nota fiscal de gratuidade ClassesDeNegocio/GerNotaFiscal.vb</remarks>
    Public Function RetornarSqlExclVincNFContasReceber(empresaVenda As Integer,
                                         obraVenda As String,
                                         numeroVenda As Integer) As String
        ' Builds the SQL only; nothing is executed here, and the caller decides when to run it.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcela ")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcela ")
            ' The inner join limits the delete to links whose instalment exists in ContasReceber
            ' with the same company, obra, sale, instalment, general instalment and type. Links to
            ' instalments that have no ContasReceber row are left in place.
            stringSQL.AppendLine("INNER JOIN ContasReceber ")
            stringSQL.AppendLine("    ON Empresa_prc = Empresa_vnvp")
            stringSQL.AppendLine("    AND Obra_Prc = ObraVend_vnvp")
            stringSQL.AppendLine("    AND NumVend_prc = NumVend_vnvp")
            stringSQL.AppendLine("    AND NumParc_Prc = NumParc_vnvp")
            stringSQL.AppendLine("    AND NumParcGer_Prc = NumParcGer_vnvp")
            stringSQL.AppendLine("    AND Tipo_Prc = TipoParc_vnvp")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcela.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumVend_vnvp = {0}", numeroVenda))
            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' O retorno da função é o comando SQL usado para deletar o vínculo da Parcela com a 
    ''' Nota Fiscal
    ''' </summary>
    ''' <param name="empresaVenda">Identifica a empresa da nota fiscal que será usada para exclusão do vínculo
    ''' com a parcela</param>
    ''' <param name="obraVenda">Identificando a obra da nota fiscal, utilizado na busca do vínculo.</param>
    ''' <param name="numeroVenda">Número da venda que está sendo excluída.</param>
    ''' <returns>Retorna o código SQL usado para excluir vínculo de parcelas com notas fiscais.</returns>
    ''' <remarks>SICCLASS-4928 -Emissão de notas de gratuidade. Função</remarks>
    Public Function RetornarSqlExcluirVincNFVendaParc(empresaVenda As Integer,
                                                    obraVenda As String,
                                                    numeroVenda As Integer) As String
        ' Builds the SQL only. It removes every instalment link of the sale, whatever the nota or
        ' instalment type.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcela ")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcela ")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcela.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumVend_vnvp = {0}", numeroVenda))
            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' O retorno da função é o comando SQL usado para deletar o vínculo da Parcela com a 
    ''' Nota Fiscal
    ''' </summary>
    ''' <param name="empresaVenda">Identifica a empresa da nota fiscal que será usada para exclusão do vínculo
    ''' com a parcela</param>
    ''' <param name="obraVenda">Identificando a obra da nota fiscal, utilizado na busca do vínculo.</param>
    ''' <param name="numeroVenda">Número da venda que está sendo excluída.</param>
    ''' <param name="numParcela">Número da parcela que será excluído o vínculo com a nota fiscal.</param>
    ''' <param name="numParcGer">Número geral da parcela que será excluído o vínculo com a nota fiscal.</param>
    ''' <param name="tipoParc">Tipo da parcela que será excluída o vínculo com a nota fiscal</param>
    ''' <returns>Retorna o código SQL usado para excluir vínculos de uma única parcela com a nota fiscal</returns>
    ''' <remarks>SICCLASS-4928 -Emissão de notas de gratuidade para contas a receber.</remarks>
    Public Function RetornarSqlExcluirVincNFVendaParc(empresaVenda As Integer,
                                                     obraVenda As String,
                                                     numeroVenda As Integer,
                                                     numParcela As Integer,
                                                     numParcGer As Integer,
                                                     tipoParc As String) As String
        ' Builds the SQL only. All six key columns are filtered, so at most the links of one
        ' instalment are removed, for any nota.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcela ")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcela ")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcela.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumVend_vnvp = {0}", numeroVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumParc_vnvp = {0}", numParcela))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumParcGer_vnvp = {0}", numParcGer))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.TipoParc_vnvp = '{0}'", FormatarTextoSql(tipoParc)))


            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorno do comando SQL responsável por deletar o vínculo de uma informação com uma nota fiscal de gratuidade.
    ''' </summary>
    ''' <param name="empresaVenda">Identificação da empresa que será usada para excluir o vínculo com a nota</param>
    ''' <param name="obraVenda">Identificação da obra que será usada para excluir o vínculo com a nota</param>
    ''' <param name="numeroVenda">Identificação da venda que será usada para excluir o vínculo com a nota</param>
    ''' <param name="numNF">Nota fiscal que será utilizada para a exclusão do vinculo com a venda.</param>
    ''' <returns>Retorna o código utilizado para exluir vínculo de nota com venda.</returns>
    ''' <remarks>SICCLASS-4928 - Emissão de nota fiscal de gratuidade ClassesDeNegocio/GerNotaFiscal.vb</remarks>
    Public Function RetornarSqlExcluirVincNFVendaParc(empresaVenda As Integer,
                                                     obraVenda As String,
                                                     numeroVenda As Integer,
                                                     numNF As Integer) As String
        ' Builds the SQL only. It removes the links between the sale and the single nota numNF and
        ' keeps links to other notas.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcela ")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcela ")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcela.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumVend_vnvp = {0}", numeroVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcela.NumNF_vnvp = {0}", numNF))
            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Executa comando SQL para deletar vínculo da nota fiscal com as parcelas (VinculoNotaVendaParcelaHist).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="numeroNF">Número da nota fiscal que será considerada para feito da exclusão.</param>
    ''' <remarks>SICCLASS-3540</remarks>
    Public Sub ExcluirVinculoNotaVendaParcelaHist(empresaVenda As Integer, numeroNF As Integer)
        ' Runs immediately. It removes the history rows of one nota in the company across every
        ' sale and obra.
        Dim repoVinculoNotaVendaParcelaHist As VinculoNotaVendaParcelaHist = New VinculoNotaVendaParcelaHist
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVendaParcelaHist
                             WHERE Empresa_vnvp = {0}
                                AND NumNF_vnvp = {1}

                           ", empresaVenda, numeroNF))

            repoVinculoNotaVendaParcelaHist.ExecuteSql(stringSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Executa comando SQL para deletar vínculo da nota fiscal com as parcelas (VinculoNotaVendaParcelaHist).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="obraVenda">Obra da Venda para ser utilizado nesse vínculo.</param>
    ''' <remarks>SICCLASS-3540</remarks>
    Public Sub ExcluirVinculoNotaVendaParcelaHist(empresaVenda As Integer,
                                                  obraVenda As String)
        ' Runs immediately. There is no sale-number filter, so the history of every sale in the
        ' obra is affected.
        Dim repoVinculoNotaVendaParcelaHist As VinculoNotaVendaParcelaHist = New VinculoNotaVendaParcelaHist
        Dim stringSQL As New StringBuilder
        Try
            ' The inner join with NotasFiscais means only history rows whose nota still exists
            ' there are deleted. Rows pointing at a nota that is not in NotasFiscais remain.
            stringSQL.AppendLine(String.Format("DELETE VinculoNotaVendaParcelaHist 
                             FROM VinculoNotaVendaParcelaHist
                             INNER JOIN NotasFiscais
                                 ON NotasFiscais.Empresa_nf = VinculoNotaVendaParcelaHist.Empresa_vnvp 
                                 AND NotasFiscais.Num_nf = VinculoNotaVendaParcelaHist.NumNF_vnvp
                             WHERE Empresa_vnvp = {0}
                               AND ObraVend_vnvp = '{1}'
                           ", empresaVenda, FormatarTextoSql(obraVenda)))

            repoVinculoNotaVendaParcelaHist.ExecuteSql(stringSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Exclui o vínculo da nota fiscal com a parcela(tipo Pendente).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="numeroNF">Número da nota fiscal a ser considerada para o vínculo.</param>
    ''' <param name="obraVenda">Obra da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numeroVenda">Número da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numParcela">Número da Parcela para ser utilizado nesse vínculo.</param>
    ''' <param name="numParcGer">Número da Parcela Geral para ser utilizado nesse vínculo.</param>
    ''' <param name="tipoParc">Tipo da Parcela para ser utilizado nesse vínculo.</param>
    Public Sub ExcluirVinculoNotaVendaParcelaHist(empresaVenda As Integer,
                                                  numeroNF As Integer,
                                                  obraVenda As String,
                                              numeroVenda As Integer,
                                              numParcela As Integer,
                                              numParcGer As Integer,
                                              tipoParc As String)
        ' Runs immediately. Every key column is filtered, so only the history of one nota with one
        ' instalment is removed.
        Dim repoVinculoNotaVendaParcelaHist As VinculoNotaVendaParcelaHist = New VinculoNotaVendaParcelaHist
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVendaParcelaHist
                             WHERE Empresa_vnvp = {0}
                                AND NumNF_vnvp = {1}
                                AND ObraVend_vnvp = '{2}'
                                AND NumVend_vnvp  = {3}
                                AND NumParc_vnvp  = {4}
                                AND NumParcGer_vnvp  = {5}
                                AND TipoParc_vnvp = '{6}'

                           ", empresaVenda, numeroNF, FormatarTextoSql(obraVenda), numeroVenda, numParcela, numParcGer, FormatarTextoSql(tipoParc)))

            repoVinculoNotaVendaParcelaHist.ExecuteSql(stringSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Retorna Sql para Excluir o vínculo da nota fiscal com a parcela(tipo Pendente).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="obraVenda">Obra da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numeroVenda">Número da Venda para ser utilizado nesse vínculo.</param>
    ''' <remarks>SICCLASS-3364</remarks>
    Public Function RetornarSqlExcluirVincNFVendaParcHist(empresaVenda As Integer,
                                              obraVenda As String,
                                              numeroVenda As Integer) As String
        ' Builds the SQL only. It covers the whole sale's history with no NumNF filter, so history
        ' for every nota of the sale is removed.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcelaHist")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcelaHist")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcelaHist.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.NumVend_vnvp =  {0}", numeroVenda))
            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna Sql para Excluir o vínculo da nota fiscal com a parcela(tipo Pendente).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="obraVenda">Obra da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numeroVenda">Número da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numParcela">Número da Parcela para ser utilizado nesse vínculo.</param>
    ''' <param name="numParcGer">Número da Parcela Geral para ser utilizado nesse vínculo.</param>
    ''' <param name="tipoParc">Tipo da Parcela para ser utilizado nesse vínculo.</param>
    ''' <remarks>SICCLASS-3364</remarks>
    Public Function RetornarSqlExcluirVincNFVendaParcHist(empresaVenda As Integer,
                                              obraVenda As String,
                                              numeroVenda As Integer,
                                              numParcela As Integer,
                                              numParcGer As Integer,
                                              tipoParc As String) As String
        ' Builds the SQL only. It removes the history of one instalment for any nota.
        Dim repoVinculoNotaVendaParcela As VinculoNotaVendaParcela = New VinculoNotaVendaParcela
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine("DELETE VinculoNotaVendaParcelaHist")
            stringSQL.AppendLine("FROM VinculoNotaVendaParcelaHist")
            stringSQL.AppendLine(String.Format("WHERE VinculoNotaVendaParcelaHist.Empresa_vnvp = {0}", empresaVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.ObraVend_vnvp = '{0}'", FormatarTextoSql(obraVenda)))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.NumVend_vnvp =  {0}", numeroVenda))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.NumParc_vnvp =  {0}", numParcela))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.NumParcGer_vnvp =  {0}", numParcGer))
            stringSQL.AppendLine(String.Format("    AND VinculoNotaVendaParcelaHist.TipoParc_vnvp =  '{0}'", FormatarTextoSql(tipoParc)))
            Return stringSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the INSERT immediately. Nothing here checks first whether the same link already exists;
    ''' BuscarVinculoNotaVenda is the lookup for that.
    ''' </summary>
    Public Sub IncluirVinculoNotaVenda(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           usuarioLogado As String,
                                           dataVenda As Date)
        Dim repoVinculoNotaVenda As New VinculoNotaVenda
        Dim stringSQL As New StringBuilder
        Try
            ' The placeholders follow the column list, not the parameter order: {2} is the sale
            ' number and {3} the obra. The date placeholder is not quoted, so FormatarDataBD must
            ' return a complete SQL date expression.
            stringSQL.AppendLine(String.Format("INSERT INTO 
                                VinculoNotaVenda
                                    (EmpresaNf_Vnv, NumNf_Vnv, NumVen_Vnv, ObraVen_Vnv, User_Vnv, Data_Vnv)
                              VALUES(   {0},
                                        {1},
                                        {2},
                                        '{3}',
                                        '{4}',
                                         {5}
                                    )", empresaVenda, numeroNF, numeroVenda, FormatarTextoSql(obraVenda), FormatarTextoSql(usuarioLogado), MetodosGerais.FormatarDataBD(dataVenda, False)))

            repoVinculoNotaVenda.ExecuteSql(stringSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Thin wrapper; the pending rule lives in ValidacoesNotaFiscal, and a new validator is created
    ''' on every call.
    ''' </summary>
    Public Function SeVendaPendente(empresa As Integer,
                                    obraVenda As String,
                                    numVenda As Integer) As Boolean

        Dim validacoesNotaFiscal As New ValidacoesNotaFiscal()

        Try

            Return validacoesNotaFiscal.SeVendaPendente(empresa, obraVenda, numVenda)

        Catch ex As Exception
            Throw
        End Try


    End Function

    'Ticket #8459
    Public Function SeVendaOuParcelaPendente(empresa As Integer,
                                               obraVenda As String,
                                               numVenda As Integer) As Boolean

        ' Same delegation as SeVendaPendente, but it asks whether the sale or any of its
        ' instalments is pending.
        Dim validacoesNotaFiscal As New ValidacoesNotaFiscal()

        Try

            Return validacoesNotaFiscal.SeVendaOuParcelaPendente(empresa, obraVenda, numVenda)

        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Matches all four key columns, so at most one whole-sale link is expected.
    ''' </summary>
    Public Function BuscarVinculoNotaVenda(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer) As VinculoNotaVenda
        Dim repoVinculoNotaVenda As New VinculoNotaVenda
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.AppendLine(String.Format("SELECT EmpresaNf_Vnv, NumVen_Vnv, 
                                    ObraVen_Vnv, User_Vnv, 
                                    Data_Vnv, NumNf_Vnv 
                             FROM VinculoNotaVenda
                             WHERE EmpresaNf_Vnv = {0}
                                AND NumNf_Vnv = {1}
                                AND ObraVen_Vnv = '{2}'
                                AND NumVen_Vnv  = {3}
                         ", empresaVenda, numeroNF, FormatarTextoSql(obraVenda), numeroVenda))

            ' The repository object is returned even when no row matches. Callers test its
            ' DefaultView for EOF instead of comparing with Nothing.
            repoVinculoNotaVenda.loadDefaultView(stringSQL.ToString())
            Return repoVinculoNotaVenda
        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Carrega do banco o objeto preenchido com o vinculo da nota venda a partir de uma parcela de recebiveis.
    ''' </summary>
    ''' <param name="empresaVenda">Define qual empresa será realizado a busca dos dados do vinculo.</param>
    ''' <param name="numeroNF">Número da nota fiscal que será relacionada com as parcelas.</param>
    ''' <param name="obraVenda">Obra que será relacionada a venda.</param>
    ''' <param name="numeroVenda">Número da venda que será carregada as informações passadas.</param>
    ''' <param name="parcela">Número da parcela do TIPO recebíveis.</param>
    ''' <param name="parcelaGeral">Número da parcela geral do TIPO recebíveis.</param>
    ''' <param name="tipoParcela">Tipo da parcela que será usado como chave para carga</param>
    ''' <returns>Object VinculoNotaVenda</returns>
    Public Function BuscarVinculoNotaVendaParcela(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           parcela As Integer,
                                           parcelaGeral As Integer,
                                           tipoParcela As String) As VinculoNotaVenda

        ' The query reads VinculoNotaVendaParcela through a VinculoNotaVenda repository, so the
        ' loaded fields carry the _vnvp names, not _Vnv.
        Dim repoVinculoNotaVenda As New VinculoNotaVenda
        Dim stringSQL As New StringBuilder

        Try
            stringSQL.AppendLine(String.Format("SELECT Empresa_vnvp, NumVend_vnvp, 
                                    ObraVend_vnvp, UsrCad_vnvp, 
                                    DataCad_vnvp, NumNF_vnvp, 
                                    NumParc_vnvp,  NumParcGer_vnvp, TipoParc_vnvp
                             FROM VinculoNotaVendaParcela
                             WHERE Empresa_vnvp = {0}
                                AND NumNF_vnvp = {1}
                                AND ObraVend_vnvp = '{2}'
                                AND NumVend_vnvp  = {3}
                                AND NumParc_vnvp  = {4}
                                AND NumParcGer_vnvp  = {5}
                                AND TipoParc_vnvp  = '{6}'
                         ", empresaVenda, numeroNF, FormatarTextoSql(obraVenda), numeroVenda, parcela, parcelaGeral, FormatarTextoSql(tipoParcela)))

            repoVinculoNotaVenda.loadDefaultView(stringSQL.ToString())
            Return repoVinculoNotaVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Armazena o numNF do vinculo de uma parcela de recebiveis
    ''' </summary>
    Public Function BuscarNumNfVinculoNotaVendaParcela(empresaVenda As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           parcela As Integer,
                                           parcelaGeral As Integer,
                                           tipoParcela As String) As Double


        Dim repoVinculoNotaVenda As New VinculoNotaVenda
        Dim stringSQL As New StringBuilder

        Try
            ' TOP(1) has no ORDER BY, so when several notas are linked to the same instalment, any
            ' one of them may be returned.
            stringSQL.AppendLine(String.Format("SELECT TOP(1) NumNF_vnvp
                             FROM VinculoNotaVendaParcela
                             WHERE Empresa_vnvp = {0}
                                AND ObraVend_vnvp = '{1}'
                                AND NumVend_vnvp  = {2}
                                AND NumParc_vnvp  = {3}
                                AND NumParcGer_vnvp  = {4}
                                AND TipoParc_vnvp  = '{5}'
                         ", empresaVenda, FormatarTextoSql(obraVenda), numeroVenda, parcela, parcelaGeral, FormatarTextoSql(tipoParcela)))

            repoVinculoNotaVenda.loadDefaultView(stringSQL.ToString())

            ' With Option Strict Off the field value is converted implicitly to the Double return
            ' type.
            If Not repoVinculoNotaVenda.DefaultView.EOF Then
                Return repoVinculoNotaVenda.DefaultView.Fields("NumNF_vnvp").Value
            End If

            ' 0 means no link was found for the instalment, so it must not be read as a real nota
            ' number.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds a SELECT of every nota linked to the sale, either as a whole sale or through any of
    ''' its instalments. Nothing is executed here.
    ''' </summary>
    Public Function RetornarSqlVincNFVendaParc(empresaVenda As Integer,
                                        obraVenda As String,
                                        numeroVenda As Integer) As String
        Dim stringSql As New StringBuilder
        Dim notaFiscalEndereco As New NotaFiscalEnd
        Try
            ' The address query is embedded as a derived table and must expose Empresa_NfEnd,
            ' NumNf_NfEnd and UF.
            Dim stringSQLEndereco = notaFiscalEndereco.RetornarSqlMontaConsultaEnderecoNFSaida(2,
                                                                            empresaVenda,
                                                                          -1, "")
            ' A UNION takes its column names from its first SELECT, which is why instalment links
            ' are also filtered through EmpresaNf_Vnv, ObraVen_Vnv and NumVen_Vnv. UNION also
            ' removes duplicate rows, so a nota linked both to the whole sale and to an instalment
            ' appears once. The inner joins drop notas that have no Pessoas or address row, while
            ' the left join keeps notas with no ModeloNF, leaving CodModelo_mnf NULL. NOLOCK reads
            ' may include uncommitted changes.
            stringSql.AppendLine(String.Format("SELECT NotasFiscais.*, NotaFiscalEndereco.UF AS UF, ModeloNF.CodModelo_mnf, Pessoas.nome_pes 
                             FROM NotasFiscais WITH(NOLOCK)
                             INNER JOIN (
                                SELECT EmpresaNf_Vnv, ObraVen_Vnv, NumVen_Vnv, NumNf_Vnv
                                FROM VinculoNotaVenda WITH(NOLOCK)
                                UNION
                                SELECT Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp, NumNF_vnvp
                                FROM VinculoNotaVendaParcela WITH(NOLOCK)
                             ) AS VinculosNF
                                ON VinculosNF.EmpresaNf_Vnv = NotasFiscais.Empresa_nf
                                AND VinculosNF.NumNf_vnv = NotasFiscais.Num_nf
                             INNER JOIN Pessoas WITH(NOLOCK)
                                ON NotasFiscais.CodPes_nf = Pessoas.cod_pes
                             LEFT JOIN ModeloNF WITH(NOLOCK)
                                ON NotasFiscais.NumMnf_nf = ModeloNF.Num_mnf
                             INNER JOIN ( {0}
                             ) AS NotaFiscalEndereco
                                ON NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf
                                AND NotaFiscalEndereco.NumNf_NfEnd = NotasFiscais.Num_nf
                             WHERE EmpresaNf_Vnv = {1}
                                AND ObraVen_Vnv = '{2}'
                                AND NumVen_Vnv = {3}
                         ", stringSQLEndereco, empresaVenda, FormatarTextoSql(obraVenda), numeroVenda))
            Return stringSql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw recordset for one history entry (numeroVhist) of the sale. Column names are
    ''' the _vnvp ones.
    ''' </summary>
    Public Function CarregarVinculoNotaVendaParcelaHist(empresaVenda As Integer,
                     obraVenda As String,
                     numeroVenda As Integer,
                     numeroVhist As Integer) As UAUADODB.Recordset
        Dim repoVinculoVendaParcela As New VinculoNotaVendaParcelaHist
        Dim stringSQL As New StringBuilder

        Try
            stringSQL.AppendLine(String.Format("SELECT Empresa_vnvp, NumVend_vnvp, 
                                    ObraVend_vnvp, UsrCad_vnvp, 
                                    DataCad_vnvp, NumNF_vnvp, 
                                    NumParc_vnvp,  NumParcGer_vnvp, TipoParc_vnvp
                             FROM VinculoNotaVendaParcelaHist
                             WHERE Empresa_vnvp = {0}                                
                                AND ObraVend_vnvp = '{1}'
                                AND NumVend_vnvp  = {2}
                                AND NumVhist_vnvp = {3}                                
                         ", empresaVenda, FormatarTextoSql(obraVenda), numeroVenda, numeroVhist))

            Return repoVinculoVendaParcela.LoadSqlRecordset(stringSQL.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Inclusão do vínculo da nota fiscal com a parcela(tipo Pendente).
    ''' </summary>
    ''' <param name="empresaVenda">Número da empresa a ser considerada pelo sistema.</param>
    ''' <param name="numeroNF">Número da nota fiscal a ser considerada para o vínculo.</param>
    ''' <param name="obraVenda">Obra da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="numeroVenda">Número da Venda para ser utilizado nesse vínculo.</param>
    ''' <param name="parcela">Número da Parcela para ser utilizado nesse vínculo.</param>
    ''' <param name="parcelaGeral">Número da Parcela Geral para ser utilizado nesse vínculo.</param>
    ''' <param name="tipoParcela">Tipo da Parcela para ser utilizado nesse vínculo.</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema.</param>
    ''' <param name="dataVenda">Data da Venda.</param>
    Public Sub IncluirVinculoNotaVendaParcela(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           parcela As Integer,
                                           parcelaGeral As Integer,
                                           tipoParcela As String,
                                           usuarioLogado As String,
                                           dataVenda As Date)
        ' Runs the INSERT into VinculoNotaVendaParcela immediately, through a VinculoNotaVenda
        ' repository.
        Dim repoVinculoNotaVenda As New VinculoNotaVenda
        Dim stringSQL As New StringBuilder

        Try
            ' dataVenda is stored in DataCad_vnvp. Text values go through FormatarTextoSql, and
            ' the date expression is inserted unquoted, as in IncluirVinculoNotaVenda.
            stringSQL.AppendLine(String.Format("INSERT INTO 
                                VinculoNotaVendaParcela
                                    (Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp)
                              VALUES(   {0},
                                        {1},
                                        {2},
                                        '{3}',
                                        {4},
                                        {5},
                                        '{6}',
                                        '{7}',
                                         {8}
                                    )", empresaVenda, numeroNF, numeroVenda, FormatarTextoSql(obraVenda), parcela, parcelaGeral, FormatarTextoSql(tipoParcela), FormatarTextoSql(usuarioLogado), MetodosGerais.FormatarDataBD(dataVenda, False)))

            repoVinculoNotaVenda.ExecuteSql(stringSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Inserção do vínculo da nota fiscal com venda ou parcela(tipo Pendente).
    ''' </summary>
    ''' <param name="empresaVenda">Número da venda que será considerado para poder fazer o vínculo com a nota fiscal.</param>
    ''' <param name="numeroNF">Número da nota fiscal a ser considerada para o vínculo com a venda ou parcela passada.</param>
    ''' <param name="obraVenda">Obra da Venda que será uma chave para o vínculo</param>
    ''' <param name="numeroVenda">Número da Venda que será usado como chave para o vínculo</param>
    ''' <param name="parcela">Número da Parcela para ser usada como chave para o vínculo.</param>
    ''' <param name="parcelaGeral">Número da Parcela Geral que será usada como chave para o vínculo.</param>
    ''' <param name="tipoParcela">Tipo da Parcela que será usada como chave para o vínculo.</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema que será vinculado com a venda ou parcela.</param>
    ''' <param name="dataVenda">Data da Venda a ser usada nesse momento</param>
    ''' <remarks>#14228</remarks>
    Public Function retonaSQLInsertVinculoNotaVendaParcela(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           parcela As Integer,
                                           parcelaGeral As Integer,
                                           tipoParcela As String,
                                           usuarioLogado As String,
                                           dataVenda As Date) As String

        ' Produces the same INSERT as IncluirVinculoNotaVendaParcela without running it. If the
        ' table's columns change, keep both methods and RetornarSqlIncluirVincNFVendaParc in step.
        Dim strStringSQL As New StringBuilder

        Try

            strStringSQL.AppendLine(String.Format("INSERT INTO 
                            VinculoNotaVendaParcela
                                    (Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp)
                            VALUES( {0},
                                    {1},
                                    {2},
                                    '{3}',
                                    {4},
                                    {5},
                                    '{6}',
                                    '{7}',
                                    {8}
                                )", empresaVenda, numeroNF, numeroVenda, FormatarTextoSql(obraVenda), parcela, parcelaGeral, FormatarTextoSql(tipoParcela), FormatarTextoSql(usuarioLogado), MetodosGerais.FormatarDataBD(dataVenda, False)))

            Return strStringSQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Retorno da String que insere o vínculo da nota fiscal com a parcela
    ''' </summary>
    ''' <param name="empresaVenda">Número da venda que será considerado para poder fazer o vínculo com a nota fiscal.</param>
    ''' <param name="numeroNF">Número da nota fiscal a ser considerada para o vínculo com a venda ou parcela passada.</param>
    ''' <param name="obraVenda">Obra da Venda que será uma chave para o vínculo</param>
    ''' <param name="numeroVenda">Número da Venda que será usado como chave para o vínculo</param>
    ''' <param name="parcela">Número da Parcela para ser usada como chave para o vínculo.</param>
    ''' <param name="parcelaGeral">Número da Parcela Geral que será usada como chave para o vínculo.</param>
    ''' <param name="tipoParcela">Tipo da Parcela que será usada como chave para o vínculo.</param>
    ''' <param name="usuarioLogado">Usuário logado no sistema que será vinculado com a venda ou parcela.</param>
    ''' <param name="dataVenda">Data da Venda a ser usada nesse momento</param>
    ''' <returns>Retorna a string que insere o vinculo da nota com a venda ou parcela</returns>
    ''' <remarks>SICCLASS-4928 -Emissão de notas de gratuidade para contas receber ClassesDeNegocio/GerNotaFiscal.vb</remarks>
    Public Function RetornarSqlIncluirVincNFVendaParc(empresaVenda As Integer,
                                           numeroNF As Integer,
                                           obraVenda As String,
                                           numeroVenda As Integer,
                                           parcela As Integer,
                                           parcelaGeral As Integer,
                                           tipoParcela As String,
                                           usuarioLogado As String,
                                           dataVenda As Date) As String

        ' Same statement as retonaSQLInsertVinculoNotaVendaParcela, written on one line; only the
        ' layout of the text differs.
        Dim strStringSQL As New StringBuilder

        Try
            ' The placeholder order must match the column list: {2} is the sale number, {3} the
            ' obra, {6} the instalment type and {8} the unquoted date expression.
            strStringSQL.AppendLine(String.Format("INSERT INTO  VinculoNotaVendaParcela (Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp)
                          VALUES(   {0},   {1}, {2}, '{3}',  {4}, {5}, '{6}',   '{7}', {8} )",
                 empresaVenda, numeroNF, numeroVenda, FormatarTextoSql(obraVenda), parcela, parcelaGeral, FormatarTextoSql(tipoParcela), FormatarTextoSql(usuarioLogado), MetodosGerais.FormatarDataBD(dataVenda, False)))
            Return strStringSQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
