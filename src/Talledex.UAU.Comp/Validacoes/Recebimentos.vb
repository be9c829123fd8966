' Collects receipt instalments (Parcela), each identified by company, obra, sale number,
' instalment numbers and type, and checks their receipt dates before they are accepted. Callers
' add instalments with AdicionarRecebimentos, which turns date text into DateTime and uses the
' year-1900 value dataMinima for a missing date. ValidarRecebimentos then returns either an empty
' string or a tab-separated report of the failing instalments. Its last stage first resolves each
' instalment's minimum receipt date from the database, in a fixed order: sale history, then
' instalments created in a renegotiation, then the sale itself. That stage can also move a sale
' history's maintenance date to the receipt date. All helpers share the ParcelasRecebidas list and
' use the dataMinima sentinel to tell which instalments are still unresolved.
Imports System.String
Imports System.Text
Imports Talledex.UAU.Comp.DTOs
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio

Namespace Validacoes
<Microsoft.VisualBasic.ComClass()> Public Class Recebimentos
    Implements IDisposable

    ''' <summary>
    ''' Set by Dispose(Boolean) so that later Dispose calls do nothing more; the class holds no
    ''' resources that it releases.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' The disposing branch is empty, so disposing only marks the instance as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            Me.disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#Region "Construtor"
    Public Sub New()
        MyBase.New()

        ' Replaces the list made by the field initializer with another empty one, so every
        ' instance starts with no instalments.
        ParcelasRecebidas = New List(Of Parcela)
    End Sub
#End Region

    Private _ParcelasRecebidas As New List(Of Parcela)

    ''' <summary>
    ''' Every method works on whatever list is here at call time. Items placed directly in the list
    ''' skip the upper-casing done by AdicionarRecebimentos, and the case-sensitive Obra match in
    ''' PreencherParcelasNormais depends on that upper-casing.
    ''' </summary>
    Public Property ParcelasRecebidas() As List(Of Parcela)
        Get
            Return Me._ParcelasRecebidas
        End Get
        Set(ByVal value As List(Of Parcela))
            Me._ParcelasRecebidas = value
        End Set
    End Property



    ''' <summary>
    ''' Parses date text using the current culture. Blank or whitespace input returns dataMinima.
    ''' Non-blank text that fails to parse makes TryParse overwrite dataConvert with
    ''' DateTime.MinValue, so such input ends up at year 1, not at the sentinel. The ByRef parameter
    ''' is never assigned.
    ''' </summary>
    Private Function converterDataString(ByRef data As String) As DateTime

        Try
            Dim dataConvert As DateTime = dataMinima

            If String.IsNullOrWhiteSpace(data) Then
                Return dataConvert
            End If

            DateTime.TryParse(data, dataConvert)

            Return dataConvert
        Catch ex As Exception

            Return dataMinima
        End Try

    End Function

    ''' <summary>
    ''' Sentinel meaning "date not given" or "not yet resolved". The validation stages and all three
    ''' SQL builders test for it by equality.
    ''' </summary>
    Private dataMinima As New DateTime(1900, 1, 1)

    ''' <summary>
    ''' Stores one instalment, with Obra and Tipo upper-cased so that later matches against database
    ''' values compare in one case. A Nothing obra or tipo throws NullReferenceException, which is
    ''' rethrown, and nothing is added.
    ''' </summary>
    Public Sub AdicionarRecebimentos(empresa As Short, obra As String, numeroVenda As Integer,
                                         numero As Integer, numeroGeral As Integer, tipo As String, dataVenda As String,
                                         dataRecebimento As String, dataMinimaRecebimento As String)

        Try
            Dim parcela As Parcela
            parcela = New Parcela With {
                .Empresa = empresa,
                .Obra = obra.ToUpper,
                .NumeroVenda = numeroVenda,
                .Numero = numero,
                .NumeroGeral = numeroGeral,
                .Tipo = tipo.ToUpper,
                .DataVenda = converterDataString(dataVenda),
                .DataRecebimento = converterDataString(dataRecebimento),
                .DataMinimaRecebimento = converterDataString(dataMinimaRecebimento)}

            ' No duplicate check is made; adding the same identity twice gives two entries.
            ParcelasRecebidas.Add(parcela)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Looks only at the first instalment. It falls back to DataVenda while DataMinimaRecebimento
    ''' is still the sentinel, which lasts until ValidarRecebimentos runs its last stage. An empty
    ''' list makes Item(0) throw, and the catch turns that into an empty string.
    ''' </summary>
    Public Function RetornaDataCriacaoParcela() As String

        Try
            'Todas as parcelas criadas possuem a mesma data de criação
            Dim dataCriacao As DateTime = ParcelasRecebidas.Item(index:=0).DataMinimaRecebimento

            If dataCriacao = dataMinima Then
                dataCriacao = ParcelasRecebidas.Item(index:=0).DataVenda
            End If

            ' In a custom format, "/" is replaced by the current culture's date separator.
            Return String.Format(format:="{0:dd/MM/yyyy}",
                                arg0:=dataCriacao)
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Applies the same fallback as RetornaDataCriacaoParcela, but to the instalment that matches
    ''' all six identity fields, with Obra and Tipo compared case-insensitively through ToUpper.
    ''' When nothing matches, First throws InvalidOperationException and the result is an empty
    ''' string. When duplicates exist, the one added first is used.
    ''' </summary>
    Public Function RetornaDataCriacaoEspecifica(empresa As Short, obra As String, numeroVenda As Integer,
                                         numero As Integer, numeroGeral As Integer, tipo As String) As String

        Try
            Dim dataCriacao As DateTime = ParcelasRecebidas.Where(Function(r) r.Empresa = empresa AndAlso
                                                                          r.Obra.ToUpper = obra.ToUpper AndAlso
                                                                          r.NumeroVenda = numeroVenda AndAlso
                                                                          r.Numero = numero AndAlso
                                                                          r.NumeroGeral = numeroGeral AndAlso
                                                                          r.Tipo.ToUpper = tipo.ToUpper).First.DataMinimaRecebimento

            If dataCriacao = dataMinima Then
                ' Runs the same filter a second time to read DataVenda from the same first match.
                dataCriacao = ParcelasRecebidas.Where(Function(r) r.Empresa = empresa AndAlso
                                                                          r.Obra.ToUpper = obra.ToUpper AndAlso
                                                                          r.NumeroVenda = numeroVenda AndAlso
                                                                          r.Numero = numero AndAlso
                                                                          r.NumeroGeral = numeroGeral AndAlso
                                                                          r.Tipo.ToUpper = tipo.ToUpper).First.DataVenda
            End If


            Return String.Format(format:="{0:dd/MM/yyyy}",
                                arg0:=dataCriacao)

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Builds the identification used in every report line. For example, company 1, obra "ab", sale
    ''' 10, instalment 2, general number 5 and type "p" give "1-AB-10-2-5-P". A failure, such as a
    ''' Nothing parcel, yields an empty string instead of an exception.
    ''' </summary>
    Private Function MontarIdentificaParcela(p As Parcela) As String
        Try
            Return $"{p.Empresa}-{p.Obra}-{p.NumeroVenda}-{p.Numero}-{p.NumeroGeral}-{p.Tipo}".ToUpper
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Runs four checks in order and returns the report of the first check that finds problems:
    ''' missing identity fields, missing receipt date, receipt before the sale date, and receipt
    ''' before the resolved minimum date. Database reads, and possible history updates, only happen
    ''' once the first three checks pass.
    ''' </summary>
    Public Function ValidarRecebimentos(Optional empresaCli As Int32 = 0) As String
        Try
            Dim mensagemErro As New StringBuilder

            'Valida informações mínimas das parcelas
            For Each p In ParcelasRecebidas.Where(Function(r) r.Empresa = 0 OrElse
                                                      String.IsNullOrEmpty(r.Obra) OrElse
                                                      r.NumeroVenda = 0 OrElse
                                                      r.Numero = 0 OrElse
                                                      r.NumeroGeral = 0 OrElse
                                                      String.IsNullOrEmpty(r.Tipo))
                ' A zero Empresa, NumeroVenda, Numero or NumeroGeral, or an empty Obra or Tipo,
                ' counts as missing.
                mensagemErro.Append($"{MontarIdentificaParcela(p)}{vbNewLine}")
            Next

            ' Length converts to Boolean, so any nonzero length is True. Each stage returns as
            ' soon as it has lines, so the builder is empty whenever a later stage starts and each
            ' check only sees its own lines.
            If mensagemErro.Length Then
                mensagemErro.Insert(index:=0, value:=$"Parcelas abaixo não possuem os dados necessários.{vbNewLine}")
                Return mensagemErro.ToString
            Else
                ParcelasRecebidas.OrderBy(Function(o) o.Empresa).OrderBy(Function(o) o.Obra).OrderBy(Function(o) o.NumeroVenda).OrderBy(Function(o) o.Numero).OrderBy(Function(o) o.NumeroGeral).OrderBy(Function(o) o.Tipo)

                'Valida se a data de recebimento foi informada                
                For Each p In ParcelasRecebidas.Where(Function(r) r.DataRecebimento = dataMinima)
                    ' Only the sentinel is caught here. A receipt date whose text failed to parse
                    ' holds DateTime.MinValue and is left to the next check instead, where it is
                    ' earlier than the sentinel or any parsed sale date.
                    mensagemErro.Append($"{MontarIdentificaParcela(p)}{vbNewLine}")
                Next

                If mensagemErro.Length Then
                    mensagemErro.Insert(index:=0, value:=$"Parcelas abaixo não possuem data de recebimento definidas.{vbNewLine}")
                    Return mensagemErro.ToString
                End If

                For Each p In ParcelasRecebidas.Where(Function(r) r.DataRecebimento < r.DataVenda)
                    mensagemErro.Append($"{MontarIdentificaParcela(p)}{vbTab}{p.DataVenda:dd/MM/yyyy}{vbTab}{p.DataRecebimento:dd/MM/yyyy}{vbNewLine}")
                Next

                If mensagemErro.Length Then
                    ' Both headers are inserted at index 0, so the title, inserted second, ends up
                    ' above the column header line.
                    mensagemErro.Insert(index:=0, value:=$"Identificação{vbTab}Data da venda{vbTab}Data do recebimento.{vbNewLine}")
                    mensagemErro.Insert(index:=0, value:=$"Parcelas abaixo possuem data de recebimento anterior a data da venda.{vbNewLine}")
                    Return mensagemErro.ToString
                End If

                ' Must run after the first three checks. AlterarouDataUltimoHistorico may move a
                ' history's maintenance date to an instalment's receipt date, so by then receipts
                ' are known and not before the sale.
                PreencherDataMinimaRecebimento()

                ' An instalment that no step could resolve keeps the year-1900 sentinel, so it
                ' only fails here if its receipt date is earlier than that.
                For Each p In ParcelasRecebidas.Where(Function(r) r.DataRecebimento < r.DataMinimaRecebimento)
                    mensagemErro.Append($"{MontarIdentificaParcela(p)}{vbTab}{p.NumeroHistorico}{vbTab}{p.DataMinimaRecebimento:dd/MM/yyyy}{vbTab}{p.DataRecebimento:dd/MM/yyyy}{vbNewLine}")
                Next

                If mensagemErro.Length Then
                    mensagemErro.Insert(index:=0, value:=$"Identificação{vbTab}Nº histórico{vbTab}Data da criação{vbTab}Data do recebimento{vbNewLine}")
                    mensagemErro.Insert(index:=0, value:=$"Parcelas abaixo possuem data de recebimento inválida, anterior a data de criação da parcela, data de cadastro da venda ou data da última manutenção{vbNewLine}")
                    Return mensagemErro.ToString
                End If
            End If
            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The call order sets the priority. Each step only touches instalments still at the sentinel,
    ''' and its SQL lists only their sales, so the first step that resolves an instalment wins.
    ''' </summary>
    Private Sub PreencherDataMinimaRecebimento()

        Try
            BuscarDataUltimaManutencao()
            PreencherParcelasCriadasEmManutencao()
            PreencherParcelasNormais()
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' For each returned sale row, gives every still-unresolved instalment of that sale the sale
    ''' date and history number 0. The UNION can return one sale from both Vendas and
    ''' VendasRecebidas with different dates; only the first row read applies, because the
    ''' instalments it fills no longer match the sentinel filter.
    ''' </summary>
    Private Sub PreencherParcelasNormais()

        Try
            Using venda As New Repositorio.Vendas
                If venda.LoadFromSqlRepository(sp:=BuscarParcelasNormaisSQL) Then
                    While Not venda.DefaultView.EOF

                        ' Obra is compared case-sensitively with the upper-cased database value,
                        ' relying on AdicionarRecebimentos having stored it in upper case.
                        For Each p In ParcelasRecebidas.Where(Function(r) r.Empresa = venda.Empresa_ven AndAlso
                                                                       r.Obra = venda.Obra_Ven.ToUpper AndAlso
                                                                       r.NumeroVenda = venda.Num_Ven AndAlso
                                                                       r.DataMinimaRecebimento = dataMinima)

                            p.DataMinimaRecebimento = venda.Data_Ven
                            p.NumeroHistorico = 0

                        Next

                        ' Advances the recordset; the loop ends only when EOF is reached.
                        venda.MoveNext()
                    End While
                End If
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The list is built when the method is called, so it holds only the sales that still have
    ''' unresolved instalments. Each entry is "empresa-obra/numeroVenda", as in "1-AB/10,1-AB/11",
    ''' and Distinct folds instalments of the same sale into one entry. Single quotes in obra are
    ''' doubled so the list stays a single SQL string literal; the list is passed to
    ''' fn_listEmpObrNum with ',' as the delimiter.
    ''' </summary>
    Private Function BuscarParcelasNormaisSQL() As String

        Try
            Dim delimitador As String = ","
            Dim parcelas = ParcelasRecebidas.Where(Function(r) r.DataMinimaRecebimento = dataMinima)

            Dim listaEmpObrNum = String.Join(delimitador,
                                             parcelas.Select(Function(r) $"{r.Empresa}-{r.Obra?.Replace("'", "''")}/{r.NumeroVenda}").
                                             Distinct.ToArray)

            ' Sale dates are taken from both Vendas and VendasRecebidas, joined to the listed
            ' company, obra and sale triples.
            Dim sqlCmd As String = $"
        SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven
        FROM (
              SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven
              FROM Vendas
              UNION
              SELECT VendasRecebidas.Empresa_vrec, VendasRecebidas.Obra_VRec, VendasRecebidas.Num_VRec, VendasRecebidas.Data_VRec
              FROM VendasRecebidas 
             ) Vendas
        INNER JOIN fn_listEmpObrNum('{listaEmpObrNum}',',') AS EmpObrNum
           ON  Vendas.Empresa_ven = EmpObrNum.Empresa
           AND Vendas.Obra_Ven    = EmpObrNum.obra
           AND Vendas.Num_Ven     = EmpObrNum.numero
        ;"

            Return sqlCmd

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Resolves instalments created in a renegotiation, matched on all six identity fields. Each
    ''' gets the COALESCE result (the history's maintenance date, or its sale date when that is
    ''' null) and the history number.
    ''' </summary>
    Private Sub PreencherParcelasCriadasEmManutencao()

        Try

            Using repo As New Repositorio.ParcelasCriadasNaRenegociacao
                If repo.LoadFromSqlRepository(sp:=BuscarParcelasCriadasEmManutencaoSQL) Then

                    While Not repo.DefaultView.EOF

                        For Each p In ParcelasRecebidas.Where(Function(r) r.Empresa = repo.Empresa_pcr AndAlso
                                                                       r.Obra.ToUpper = repo.Obra_pcr.ToUpper AndAlso
                                                                       r.NumeroVenda = repo.NumVend_pcr AndAlso
                                                                       r.Numero = repo.NumParc_pcr AndAlso
                                                                       r.NumeroGeral = repo.NumParcGer_pcr AndAlso
                                                                       r.Tipo.ToUpper = repo.Tipo_pcr.ToUpper AndAlso
                                                                       r.DataMinimaRecebimento = dataMinima)

                            ' The field value is concatenated with "" to make text for
                            ' converterDataString. A blank result leaves the instalment at the
                            ' sentinel for PreencherParcelasNormais.
                            p.DataMinimaRecebimento = converterDataString(repo.DefaultView.Fields("DataMinima").Value & "")
                            p.NumeroHistorico = repo.NumVhist_pcr

                        Next

                        repo.MoveNext()
                    End While
                End If

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the list the same way as BuscarParcelasNormaisSQL. The join to VendaHist links each
    ''' created instalment to the history entry it came from.
    ''' </summary>
    Private Function BuscarParcelasCriadasEmManutencaoSQL() As String

        Try
            Dim delimitador As String = ","
            Dim parcelas = ParcelasRecebidas.Where(Function(r) r.DataMinimaRecebimento = dataMinima)

            Dim listaEmpObrNum = String.Join(delimitador,
                                             parcelas.Select(Function(r) $"{r.Empresa}-{r.Obra?.Replace("'", "''")}/{r.NumeroVenda}").
                                             Distinct.ToArray)

            Dim sqlCmd As String = $"
         SELECT ParcelasCriadasNaRenegociacao.*, COALESCE(VendaHist.DataMnt_vhist, VendaHist.DataVen_vhist) AS DataMinima
         FROM ParcelasCriadasNaRenegociacao 
         INNER JOIN VendaHist 
            ON  ParcelasCriadasNaRenegociacao.Empresa_pcr  = VendaHist.Empresa_vhist
            AND ParcelasCriadasNaRenegociacao.Obra_pcr     = VendaHist.Obra_vhist
            AND ParcelasCriadasNaRenegociacao.NumVend_pcr  = VendaHist.NumVend_vhist
            AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = VendaHist.Num_vhist
         INNER JOIN fn_listEmpObrNum('{listaEmpObrNum}',',') AS EmpObrNum
            ON  ParcelasCriadasNaRenegociacao.Empresa_pcr = EmpObrNum.Empresa
            AND ParcelasCriadasNaRenegociacao.Obra_pcr    = EmpObrNum.obra
            AND ParcelasCriadasNaRenegociacao.NumVend_pcr = EmpObrNum.numero
        ;"

            Return sqlCmd

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each sale that has history, gives its unresolved instalments a date chosen by
    ''' AlterarouDataUltimoHistorico and the latest history number. Each OrderBy re-sorts the whole
    ''' sequence, so the effective order is by DataMnt_vhist, with the earlier keys only breaking
    ''' ties; the inner ordering works the same way.
    ''' </summary>
    Private Sub BuscarDataUltimaManutencao()

        Try
            Using vUh As Repositorio.VendaHist = New Repositorio.VendaHist
                If vUh.LoadFromSqlRepository(sp:=BuscarDataUltimaManutencaoSQL) Then

                    Dim maiorNumeroHistoricoPorVenda As Object = vUh.GetToList(Of VendaHistInfo)().
                                                                 OrderBy(Function(o) o.Empresa_vhist).
                                                                 OrderBy(Function(o) o.Obra_vhist).
                                                                 OrderBy(Function(o) o.NumVend_vhist).
                                                                 OrderBy(Function(o) o.DataMnt_vhist)

                    For Each UltimohistoricoVenda As VendaHistInfo In maiorNumeroHistoricoPorVenda
                        For Each p As Parcela In ParcelasRecebidas.Where(Function(r) r.Empresa = UltimohistoricoVenda.Empresa_vhist AndAlso
                                                                         r.Obra.ToUpper = UltimohistoricoVenda.Obra_vhist.ToUpper AndAlso
                                                                         r.NumeroVenda = UltimohistoricoVenda.NumVend_vhist AndAlso
                                                                         r.DataMinimaRecebimento = dataMinima).
                                                                         OrderBy(Function(o) o.Empresa).
                                                                         OrderBy(Function(o) o.Obra).
                                                                         OrderBy(Function(o) o.NumeroVenda)
                            ' The DateTime result is turned into text to fit the String parameter
                            ' and then parsed back by converterDataString.
                            p.DataMinimaRecebimento = converterDataString(AlterarouDataUltimoHistorico(p, UltimohistoricoVenda))
                            p.NumeroHistorico = UltimohistoricoVenda.Num_vhist
                        Next
                    Next


                End If
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Picks the minimum receipt date from a sale's latest history. A maintenance date before the
    ''' receipt date is returned unchanged. Otherwise GerVenda must accept moving the history to the
    ''' receipt date and then update the history and the renegotiation instalments; any rejection or
    ''' False return keeps the old date. Only when the last update succeeds is a comment written,
    ''' with the current user and both dates, and the returned date then equals the receipt date.
    ''' </summary>
    Private Function AlterarouDataUltimoHistorico(ByRef p As Parcela, ByRef vUh As VendaHistInfo) As DateTime

        Try


            ' Equal dates are not below, so an exact match still goes through the update path.
            If vUh.DataMnt_vhist < p.DataRecebimento Then
                Return vUh.DataMnt_vhist
            End If

            Using repo As New GerVenda
                If Not String.IsNullOrWhiteSpace(repo.ValidarNovaDataHistoricoVenda(p.Empresa, p.Obra, p.NumeroVenda, vUh.Num_vhist, p.DataRecebimento, vUh.TipoMnt_vhist, vUh.DataVen_vhist)) Then
                    Return vUh.DataMnt_vhist
                End If

                ' If this update succeeds but the next call returns False, the history row has
                ' been changed while the method still returns the old maintenance date.
                If Not repo.UpdateDataMntVendaHist(vUh.Empresa_vhist, vUh.Obra_vhist, vUh.NumVend_vhist, vUh.Num_vhist, p.DataRecebimento) Then
                    Return vUh.DataMnt_vhist
                End If

                If repo.AlterarDataCadastroParcelasCriadasNaRenegociacao(p.Empresa, p.Obra, p.NumeroVenda, vUh.Num_vhist, p.DataRecebimento) Then
                    repo.GravarComentarioAlteracaoDataHistorico(p.Empresa, p.Obra, p.NumeroVenda, vUh.Num_vhist,
                                                         ContextoSeguranca.UsuarioUAU,
                                                         vUh.DataMnt_vhist, p.DataRecebimento)

                    vUh.DataMnt_vhist = p.DataRecebimento

                End If
            End Using


            Return vUh.DataMnt_vhist
        Catch ex As Exception
            ' Any exception returns the maintenance date as vUh holds it at that moment.
            Return vUh.DataMnt_vhist
        End Try

    End Function

    ''' <summary>
    ''' Groups history rows per listed sale, returning the highest history number, the latest
    ''' maintenance date, the maintenance type of the highest-numbered entry (via the TOP 1
    ''' subquery) and the earliest sale date. The two MAX values are separate aggregates, so they
    ''' need not come from the same history row.
    ''' </summary>
    Private Function BuscarDataUltimaManutencaoSQL() As String

        Try
            Dim delimitador As String = ","
            Dim parcelas = ParcelasRecebidas.Where(Function(r) r.DataMinimaRecebimento = dataMinima)

            Dim listaEmpObrNum = String.Join(delimitador,
                                             parcelas.Select(Function(r) $"{r.Empresa}-{r.Obra?.Replace("'", "''")}/{r.NumeroVenda}").
                                             Distinct.ToArray)

            Dim sqlCmd As String = $"
         SELECT VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist, MAX(VendaHist.Num_vhist) AS Num_vhist, MAX(VendaHist.DataMnt_vhist) AS DataMnt_vhist
              , (SELECT TOP 1 UltHist.TipoMnt_vhist
                 FROM VendaHist AS UltHist
                 WHERE UltHist.Empresa_vhist = VendaHist.Empresa_vhist
                   AND UltHist.Obra_vhist    = VendaHist.Obra_vhist
                   AND UltHist.NumVend_vhist = VendaHist.NumVend_vhist
                 ORDER BY UltHist.Num_vhist DESC) AS TipoMnt_vhist, MIN(VendaHist.DataVen_vhist) AS DataVen_vhist
         FROM VendaHist
         INNER JOIN fn_listEmpObrNum('{listaEmpObrNum}',',') AS EmpObrNum
            ON  VendaHist.Empresa_vhist = EmpObrNum.Empresa
            AND VendaHist.Obra_vhist    = EmpObrNum.obra
            AND VendaHist.NumVend_vhist = EmpObrNum.numero
         GROUP BY VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist
         ORDER BY VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist
         ;"

            Return sqlCmd

        Catch ex As Exception

            Throw
        End Try

    End Function

End Class
End Namespace
