' Builds and runs read-only SQL reports over commission records (ControleComissao) and returns
' them as ADO recordsets: totals by status, totals by company and project, a detailed listing, a
' chart series by status, and one broker's payment timeline. Every method follows the same path.
' It assembles the query text in a StringBuilder, appends optional filters, and passes the
' finished text as plain command text to LoadSqlRecordset of a newly created ControleComissao. No
' state is shared between the methods, so each can be called alone and in any order. Text
' arguments go into the SQL after quote doubling or character filtering, and dates after
' formatting by MetodosGerais.FormatarDataBD.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports UAU.Infra.WcfHelpers

Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.BoletoRegistroOnLine.entidades

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.OperacaoUnica
Imports Talledex.UAU.ContratosVendas.ContratoVenda.AuxiliaresAssinatura

Imports UAU.Seguranca
Imports UAU.Comp.OperacaoUnica.AssinaturaDigitalEnvelope
Imports UAU.Pessoas.Services
Imports UAU.Helpers
Imports UAU.Recebimentos
Imports UAU.ContratosVendas
Imports UAU.Utils.Excel
Imports Talledex.UAU.ContratosVendas.ContratoVenda
Imports System.Data
Imports System.Linq
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.DocumentosDigitais
Imports System.Xml.Xsl
Imports System.IO
Imports Talledex.UAU.Api
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.ContratosVendas.ContratoVenda.Estruturas
Imports System.ServiceModel
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.Pagamentos
Imports UAU.ContratoObservacoes.Services
Imports UAU.ContratosVendas.ContratoVendas.Services
Imports Talledex.UAU.ConfigInadimplencia

Imports Talledex.UAU.Dal.Contracts
Imports UAU.Api.Client.Core
Imports Talledex.UAU.Api.Client.Contracts

Partial Public Class GerComissao
    ''' <summary>
    ''' Returns one row per commission status with the summed payable value, leaving out status 3.
    ''' The payable value is commission plus surcharge minus discount, cast to NUMERIC(18,2) for
    ''' each row. For example, 1000.00 + 50.00 - 20.00 adds 1030.00 to its status total. The query
    ''' groups without an ORDER BY, so callers must not rely on the order of the status rows.
    ''' </summary>
    Public Function ConsultarComissoesALiberarPorStatus(empresaObra As String, _
                                                        dataInicioPgo As Nullable(Of Date), _
                                                        dataFimPgo As Nullable(Of Date), _
                                                        dataInicioVen As Nullable(Of Date), _
                                                        dataFimVen As Nullable(Of Date)) As UAUADODB.Recordset

        Dim _sql As New System.Text.StringBuilder
        Dim _rst As UAUADODB.Recordset

        '# Cria o objeto ControleComissao
        Dim _controleComissao As New ControleComissao

        Try
            _sql.AppendLine("Select")
            ' Each row is cast before SUM, so any rounding happens per commission rather than once
            ' on the total.
            _sql.AppendLine("            SUM(CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) As NUMERIC(18, 2))) AS Valor,")
            _sql.AppendLine("            cc.Status_ctrc")
            _sql.AppendLine("From dbo.ControleComissao cc")
            _sql.AppendLine("        Left Join")
            _sql.AppendLine("(")
            ' The sale lookup merges open sales (Vendas) and received sales (VendasRecebidas)
            ' under one set of column names. UNION, unlike UNION ALL, drops rows that are
            ' identical in both tables, so such a sale matches once and does not double the
            ' commission.
            _sql.AppendLine("    Select Cliente_Ven, ")
            _sql.AppendLine("    Empresa_Ven,")
            _sql.AppendLine("    Obra_Ven,")
            _sql.AppendLine("    Num_Ven,")
            _sql.AppendLine("    Data_Ven,")
            _sql.AppendLine("    Status_Ven AS StatusVenda")
            _sql.AppendLine("    From Vendas")
            _sql.AppendLine("    UNION")
            _sql.AppendLine("    Select Cliente_VRec As Cliente_Ven,")
            _sql.AppendLine("                Empresa_VRec AS Empresa_Ven,")
            _sql.AppendLine("                Obra_VRec As Obra_Ven,")
            _sql.AppendLine("                Num_VRec AS Num_Ven,")
            _sql.AppendLine("                Data_VRec As Data_Ven,")
            _sql.AppendLine("                Status_VRec AS StatusVenda")
            _sql.AppendLine("    From VendasRecebidas")
            ' The LEFT JOIN keeps commissions that have no matching sale; their sale columns come
            ' back NULL.
            _sql.AppendLine(") AS Vendas ON Vendas.Num_Ven = cc.NumVend_ctrc")
            _sql.AppendLine("               And Vendas.Obra_Ven = cc.Obra_ctrc")
            _sql.AppendLine("               And Vendas.Empresa_ven = cc.Empresa_ctrc")
            _sql.AppendLine("    Left Join Pessoas Cliente ON Cliente.cod_pes = Vendas.Cliente_Ven")
            ' Fn_ListEmpObr gets the company/project list as one comma-separated string literal.
            ' Single quotes are doubled so that a value such as O'X stays inside the literal, and
            ' a Nothing argument becomes an empty string. The INNER JOIN keeps only commissions
            ' whose company and project appear in the function's result.
            _sql.AppendLine(String.Format("    INNER Join Fn_ListEmpObr('{0}', ',')", If(empresaObra, String.Empty).Replace("'", "''")))
            _sql.AppendLine("                                        ON Empresa = cc.Empresa_ctrc")
            _sql.AppendLine("                                           And Obra = cc.Obra_ctrc")
            _sql.AppendLine("WHERE cc.Status_ctrc <> 3")

            ' The payment-date filter has three cases. With both bounds the range is inclusive
            ' (BETWEEN). With only one bound the comparison is strict, so a row dated exactly on a
            ' lone bound is excluded, although it would be kept if both bounds were given. With
            ' neither bound no condition is added.
            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If

            ' The sale date follows the same three-way rule. This condition tests a column of the
            ' left-joined sale, so a commission without a matching sale has a NULL Data_Ven and
            ' drops out whenever any sale-date bound is given.
            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If

            _sql.AppendLine("GROUP BY cc.Status_ctrc")

            ' The finished text runs as adCmdText with no parameters, and the method returns
            ' whatever recordset LoadSqlRecordset produces.
            _rst = _controleComissao.LoadSqlRecordset(_sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack;
            ' nothing is logged or wrapped here.
            Throw
        End Try

        ' _rst is assigned only inside Try, and any failure leaves through the rethrow, so
        ' execution reaches this Return only after the recordset has loaded.
        Return _rst
    End Function

    ''' <summary>
    ''' Totals the payable value per company and project. Status 3 is excluded, and the date rules
    ''' match ConsultarComissoesALiberarPorStatus.
    ''' </summary>
    Public Function ConsultarComissoesPorEmpreendimento(empresaObra As String, _
                                                        dataInicioPgo As Nullable(Of Date), _
                                                        dataFimPgo As Nullable(Of Date), _
                                                        dataInicioVen As Nullable(Of Date), _
                                                        dataFimVen As Nullable(Of Date)) As UAUADODB.Recordset

        Dim _sql As New System.Text.StringBuilder
        Dim _rst As UAUADODB.Recordset

        '# Cria o objeto ControleComissao
        Dim _controleComissao As New ControleComissao

        Try
            ' The outer SUM adds values that were already cast per row, so each total equals the
            ' sum of the per-commission values the other reports show.
            _sql.AppendLine("Select ControleComissao.Empresa_ctrc As CodEmpresa, ControleComissao.Obra_ctrc As CodObra, SUM(ControleComissao.Valor) As ValTotComissao")
            _sql.AppendLine("FROM")
            _sql.AppendLine("(")
            _sql.AppendLine("Select ")
            _sql.AppendLine("    cc.Empresa_ctrc,")
            _sql.AppendLine("    cc.Obra_ctrc,")
            ' This inner query yields one value per surviving commission row; grouping is left to
            ' the outer query.
            _sql.AppendLine("    CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) As NUMERIC(18, 2)) AS Valor")
            _sql.AppendLine("From dbo.ControleComissao cc")
            _sql.AppendLine("        Left Join")
            _sql.AppendLine("(")
            _sql.AppendLine("    Select Cliente_Ven, ")
            _sql.AppendLine("    Empresa_Ven,")
            _sql.AppendLine("    Obra_Ven,")
            _sql.AppendLine("    Num_Ven,")
            _sql.AppendLine("    Data_Ven,")
            _sql.AppendLine("    Status_Ven AS StatusVenda")
            _sql.AppendLine("    From Vendas")
            _sql.AppendLine("    UNION")
            _sql.AppendLine("    Select Cliente_VRec As Cliente_Ven,")
            _sql.AppendLine("                Empresa_VRec AS Empresa_Ven,")
            _sql.AppendLine("                Obra_VRec As Obra_Ven,")
            _sql.AppendLine("                Num_VRec AS Num_Ven,")
            _sql.AppendLine("                Data_VRec As Data_Ven,")
            _sql.AppendLine("                Status_VRec AS StatusVenda")
            _sql.AppendLine("    From VendasRecebidas")
            _sql.AppendLine(") AS Vendas ON Vendas.Num_Ven = cc.NumVend_ctrc")
            _sql.AppendLine("               And Vendas.Obra_Ven = cc.Obra_ctrc")
            _sql.AppendLine("               And Vendas.Empresa_ven = cc.Empresa_ctrc")
            _sql.AppendLine("    Left Join Pessoas Cliente On Cliente.cod_pes = Vendas.Cliente_Ven")
            _sql.AppendLine(String.Format("    INNER Join Fn_ListEmpObr('{0}', ',')", If(empresaObra, String.Empty).Replace("'", "''")))
            _sql.AppendLine("                                        ON Empresa = cc.Empresa_ctrc")
            _sql.AppendLine("                                           And Obra = cc.Obra_ctrc")
            _sql.AppendLine("WHERE cc.Status_ctrc <> 3")
            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If
            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Vendas.Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If
            ' The filters must stay before this closing parenthesis so they apply inside the
            ' derived table. The outer query only sees Empresa_ctrc, Obra_ctrc and Valor.
            _sql.AppendLine(") As ControleComissao")
            _sql.AppendLine("GROUP BY ControleComissao.Empresa_ctrc, ControleComissao.Obra_ctrc")
            ' Ordering is by company only, so projects within one company come back in no
            ' guaranteed order.
            _sql.AppendLine("ORDER BY CodEmpresa")

            _rst = _controleComissao.LoadSqlRecordset(_sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

        Return _rst
    End Function

    ''' <summary>
    ''' Returns the detailed commission listing: every ControleComissao column plus descriptions of
    ''' the company, job role, installment type, deed status, seller, project, client and sale. Rows
    ''' are limited to projects linked to the given user. Unlike the totals methods, this query does
    ''' not exclude status 3 unless the status filter leaves it out.
    ''' </summary>
    Public Function ConsultarGerenciamentoComissoes(empresaObra As String, _
                                                     status As String, _
                                                     dataInicioPgo As Nullable(Of Date), _
                                                     dataFimPgo As Nullable(Of Date), _
                                                     dataInicioVen As Nullable(Of Date), _
                                                     dataFimVen As Nullable(Of Date), _
                                                     usuario As String) As UAUADODB.Recordset

        Dim _sql As New System.Text.StringBuilder
        Dim _rst As UAUADODB.Recordset

        '# Cria o objeto ControleComissao
        Dim _controleComissao As New ControleComissao

        Try
            ' TipoParDesc and StatusEscrituraDesc join a code and a description with +. When the
            ' left-joined Parcelas or StatusEscritura row is missing, the description is NULL and
            ' so is the whole text.
            _sql.AppendLine("Select ControleComissao.*, Empresas.Desc_emp, Cargos.Descr_cad, ControleComissao.TipoPar_ctc + ' - ' + Parcelas.Descricao_par AS TipoParDesc,")
            _sql.AppendLine("  Cast(ControleComissao.StatusEscritura_ctc as Varchar) + ' - ' + StatusEscritura.Desc_ste  AS StatusEscrituraDesc,")
            _sql.AppendLine("    CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) As NUMERIC(18, 2)) As ValorPagar,")
            _sql.AppendLine("    Pessoas.Nome_pes AS [NomeVendedor_nome_pes], Obras.Descr_obr,")
            _sql.AppendLine("    Vendas.Cliente_Ven, Cliente.nome_pes As [NomeCliente_nome_pes],")
            ' A commission without a matching sale reports StatusVenda 5 instead of NULL.
            _sql.AppendLine("    Vendas.Data_Ven, Cliente.cpf_pes As [CpfCliente_cpf_pes], CASE WHEN Vendas.StatusVenda Is NULL THEN 5 ELSE Vendas.StatusVenda END AS StatusVenda,")
            ' Identificador lists the sale's unit identifiers, each prefixed with ' | ' by FOR
            ' XML PATH(''). STUFF(..., 1, 3, '') then deletes the leading separator.
            ' Example: units A1 and B2 give ' | A1 | B2', which becomes 'A1 | B2'.
            _sql.AppendLine("    Identificador = STUFF(")
            _sql.AppendLine("    (")
            ' FOR XML PATH escapes XML characters, so an identifier containing & comes back as
            ' &amp;. A sale with no units, or a commission with no matching sale, gives NULL
            ' here.
            _sql.AppendLine("    SELECT ' | ' + Identificador_unid ")
            _sql.AppendLine("    From UnidadePer As UP ")
            _sql.AppendLine("        inner Join(")
            _sql.AppendLine(" " & vbTab & vbTab & "select Empresa_itv, Produto_Itv, CodPerson_Itv, Obra_Itv, NumVend_Itv   from ItensVenda")
            _sql.AppendLine("        union")
            _sql.AppendLine("        Select Empresa_itr, Produto_Itr, CodPerson_Itr, Obra_Itr, NumVend_Itr from ItensRecebidas")
            _sql.AppendLine(" " & vbTab & "    ) as IV")
            _sql.AppendLine("        On  IV.Empresa_itv = UP.Empresa_unid ")
            _sql.AppendLine("        And IV.Produto_Itv = UP.Prod_unid ")
            _sql.AppendLine("        And IV.CodPerson_Itv = UP.NumPer_unid ")
            _sql.AppendLine("    WHERE  IV.Empresa_itv = Vendas.Empresa_ven ")
            _sql.AppendLine("        And IV.Obra_Itv = Vendas.Obra_Ven ")
            _sql.AppendLine("        And IV.NumVend_Itv = Vendas.Num_Ven ")
            _sql.AppendLine("             For Xml PATH('') ")
            _sql.AppendLine("         ),  1, 3, '' ) ")
            ' Pessoas is joined twice. The first join is an INNER JOIN to the seller by
            ' CodPes_ctrc, so commissions whose person row is missing are dropped. The second is a
            ' LEFT JOIN under the alias Cliente to the buyer by Cliente_Ven.
            _sql.AppendLine("From ControleComissao")
            _sql.AppendLine("    INNER Join Pessoas ON ControleComissao.CodPes_ctrc = Pessoas.cod_pes")
            _sql.AppendLine("    Left  Join Cargos ON ControleComissao.CodCargo_ctrc = Cargos.Cod_cad")
            _sql.AppendLine("    INNER Join Empresas ON ControleComissao.Empresa_ctrc = Empresas.Codigo_emp")
            _sql.AppendLine("    INNER Join Obras ON ControleComissao.Obra_ctrc = Obras.cod_obr")
            _sql.AppendLine("                     And ControleComissao.Empresa_ctrc = Obras.Empresa_obr")
            ' This INNER JOIN on ObrUsr, together with the Usr_uo condition below, keeps only
            ' company/project pairs linked to the user. A user with no links gets an empty
            ' recordset.
            _sql.AppendLine("    INNER Join ObrUsr ON ControleComissao.Empresa_ctrc = ObrUsr.Emp_uo")
            _sql.AppendLine("                     And ControleComissao.Obra_ctrc = ObrUsr.Obr_uo")
            _sql.AppendLine(String.Format("  INNER Join Fn_ListEmpObr('{0}', ',')", If(empresaObra, String.Empty).Replace("'", "''")))
            _sql.AppendLine("                            ON Empresa = Empresa_ctrc")
            _sql.AppendLine("                            And Obra = Obra_ctrc")
            _sql.AppendLine("    Left  Join Parcelas on Tipo_par = ControleComissao.TipoPar_ctc")
            _sql.AppendLine("    Left  Join StatusEscritura on Codigo_ste = ControleComissao.StatusEscritura_ctc")
            _sql.AppendLine("    Left Join(SELECT Cliente_Ven, Empresa_Ven, Obra_Ven, Num_Ven, Data_Ven, Status_Ven AS StatusVenda")
            _sql.AppendLine("              From Vendas")
            _sql.AppendLine("              UNION")
            _sql.AppendLine("              Select Cliente_VRec As Cliente_Ven, Empresa_VRec As Empresa_Ven,")
            _sql.AppendLine("                     Obra_VRec AS Obra_Ven, Num_VRec As Num_Ven, Data_VRec As Data_Ven, Status_VRec AS StatusVenda")
            _sql.AppendLine("              From VendasRecebidas) AS Vendas")
            _sql.AppendLine("   On Vendas.Num_Ven = ControleComissao.NumVend_ctrc")
            _sql.AppendLine("   And Vendas.Obra_Ven = ControleComissao.Obra_ctrc")
            _sql.AppendLine("   And Vendas.Empresa_ven = ControleComissao.Empresa_ctrc")
            _sql.AppendLine("   Left Join Pessoas Cliente")
            _sql.AppendLine("   On Cliente.cod_pes = Vendas.Cliente_Ven")
            ' The user name is embedded with its quotes doubled. Nothing becomes an empty string,
            ' which matches only ObrUsr rows whose user is empty.
            _sql.AppendLine(String.Format("  WHERE (ObrUsr.Usr_uo = '{0}')", If(usuario, String.Empty).Replace("'", "''")))
            If Not IsNothing(status) Then
                ' The status list is reduced to digits, commas, hyphens and whitespace before it
                ' goes into IN (...). For example, "(1, 2)" becomes "1, 2". When status is
                ' Nothing, no status filter is added.
                _sql.AppendLine(String.Format(" AND (Status_ctrc IN ({0}))", New String(status.Where(Function(ch) Char.IsDigit(ch) OrElse ch = ","c OrElse ch = "-"c OrElse Char.IsWhiteSpace(ch)).ToArray())))
            End If
            ' The date filters follow the same rules as the totals methods: inclusive with two
            ' bounds, strict with one. A sale-date bound again removes commissions that have no
            ' matching sale.
            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If
            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If
            ' Rows are ordered by sale number, then job role, then commission number, so the
            ' commissions of each sale come out together.
            _sql.AppendLine("ORDER BY ControleComissao.NumVend_ctrc,")
            _sql.AppendLine("ControleComissao.CodCargo_ctrc, ControleComissao.NumComissao_ctrc")

            _rst = _controleComissao.LoadSqlRecordset(_sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

        Return _rst
    End Function

    ''' <summary>
    ''' Chart data: one row per status with the sum of ValComissao_ctrc alone, without the
    ''' surcharge/discount adjustment or the cast. Its totals can therefore differ from the payable
    ''' values in the other reports. The inner joins, user restriction, status filter and date rules
    ''' are the same as in ConsultarGerenciamentoComissoes.
    ''' </summary>
    Public Function ConsultarGerenciamentoComissoesGraficoPorStatus(empresaObra As String, _
                                                                    status As String, _
                                                                    dataInicioPgo As Nullable(Of Date), _
                                                                    dataFimPgo As Nullable(Of Date), _
                                                                    dataInicioVen As Nullable(Of Date), _
                                                                    dataFimVen As Nullable(Of Date), _
                                                                    usuario As String) As UAUADODB.Recordset

        Dim _sql As New System.Text.StringBuilder
        Dim _rst As UAUADODB.Recordset

        '# Cria o objeto ControleComissao
        Dim _controleComissao As New ControleComissao

        Try
            ' Status 3 is included unless the status filter leaves it out.
            _sql.AppendLine(" Select ControleComissao.Status_ctrc, SUM(ControleComissao.ValComissao_ctrc) As ValComissao_ctrc")
            _sql.AppendLine(" From ControleComissao")
            _sql.AppendLine("     INNER Join Pessoas ON ControleComissao.CodPes_ctrc = Pessoas.cod_pes")
            _sql.AppendLine("     Left  Join Cargos ON ControleComissao.CodCargo_ctrc = Cargos.Cod_cad")
            _sql.AppendLine("     INNER Join Empresas ON ControleComissao.Empresa_ctrc = Empresas.Codigo_emp")
            _sql.AppendLine("     INNER Join Obras ON ControleComissao.Obra_ctrc = Obras.cod_obr")
            _sql.AppendLine("                      And ControleComissao.Empresa_ctrc = Obras.Empresa_obr")
            _sql.AppendLine("     INNER Join ObrUsr ON ControleComissao.Empresa_ctrc = ObrUsr.Emp_uo")
            _sql.AppendLine("                      And ControleComissao.Obra_ctrc = ObrUsr.Obr_uo")

            _sql.AppendLine("     Left Join(SELECT Cliente_Ven, Empresa_Ven, Obra_Ven, Num_Ven, Data_Ven, Status_Ven AS StatusVenda")
            _sql.AppendLine("              From Vendas")
            _sql.AppendLine("               UNION")
            _sql.AppendLine("     Select Cliente_VRec As Cliente_Ven, Empresa_VRec As Empresa_Ven,")
            _sql.AppendLine("                      Obra_VRec AS Obra_Ven, Num_VRec As Num_Ven, Data_VRec As Data_Ven, Status_VRec AS StatusVenda")
            _sql.AppendLine("               From VendasRecebidas) AS Vendas")
            _sql.AppendLine("    On Vendas.Num_Ven = ControleComissao.NumVend_ctrc")
            _sql.AppendLine("    And Vendas.Obra_Ven = ControleComissao.Obra_ctrc")
            _sql.AppendLine("    And Vendas.Empresa_ven = ControleComissao.Empresa_ctrc")
            _sql.AppendLine("    Left Join Pessoas Cliente")
            _sql.AppendLine("    On Cliente.cod_pes = Vendas.Cliente_Ven")

            _sql.AppendLine(String.Format("  INNER Join Fn_ListEmpObr('{0}', ',')", If(empresaObra, String.Empty).Replace("'", "''")))
            _sql.AppendLine("                            ON Empresa = Empresa_ctrc")
            _sql.AppendLine("                            And Obra = Obra_ctrc")
            _sql.AppendLine(String.Format("  WHERE (ObrUsr.Usr_uo = '{0}')", If(usuario, String.Empty).Replace("'", "''")))
            ' As in the listing, only digits, commas, hyphens and whitespace survive, and a
            ' Nothing status adds no condition.
            If Not IsNothing(status) Then
                _sql.AppendLine(String.Format(" AND (Status_ctrc IN ({0}))", New String(status.Where(Function(ch) Char.IsDigit(ch) OrElse ch = ","c OrElse ch = "-"c OrElse Char.IsWhiteSpace(ch)).ToArray())))
            End If
            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                _sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If
            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                _sql.AppendLine(String.Format("    AND (Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If
            ' Grouped and ordered by status, so the chart series come back in ascending status
            ' code.
            _sql.AppendLine("GROUP BY ControleComissao.Status_ctrc")
            _sql.AppendLine("Order By ControleComissao.Status_ctrc")

            _rst = _controleComissao.LoadSqlRecordset(_sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

        Return _rst
    End Function

    ''' <summary>
    ''' Lists one broker's commissions by expected payment date (DataPrevPgto_ctrc), not by the
    ''' payment date the other reports filter on. Each row has the payable value and a flag. Status
    ''' 3 is excluded.
    ''' </summary>
    Public Function ConsultarValoresComissaoCorretor(codigoCorretor As Integer, _
                                                     dataInicio As Nullable(Of Date), _
                                                     dataFim As Nullable(Of Date)) As UAUADODB.Recordset

        Dim _sql As New System.Text.StringBuilder
        Dim _rst As UAUADODB.Recordset

        '# Cria o objeto ControleComissao
        Dim _controleComissao As New ControleComissao

        Try
            _sql.AppendLine("SELECT DataPrevPgto_ctrc AS Data, ")
            _sql.AppendLine("    CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) AS NUMERIC(18, 2))   AS Valor, ")
            ' The flag is 1 only when Status_ctrc is 2; every other status, NULL included, gives
            ' 0.
            _sql.AppendLine("    CASE WHEN ControleComissao.Status_ctrc = 2 Then 1 Else 0 End  As Status ")
            _sql.AppendLine("FROM   ControleComissao ")
            ' The code is an Integer, so it is formatted straight into the SQL without quoting.
            _sql.AppendLine(String.Format("WHERE  CodPes_ctrc = {0}", codigoCorretor))
            _sql.AppendLine(String.Format("    And Status_ctrc <> {0}", 3))

            ' Date.MinValue counts as no bound, the same as Nothing, and each branch checks
            ' IsNothing first. Two bounds give an inclusive BETWEEN and a single bound is strict.
            ' For example, a real start with an end equal to Date.MinValue falls to the second
            ' branch and adds only DataPrevPgto_ctrc > start.
            If Not IsNothing(dataInicio) AndAlso Not IsNothing(dataFim) AndAlso dataInicio <> Date.MinValue AndAlso dataFim <> Date.MinValue Then
                _sql.AppendLine(String.Format("And (DataPrevPgto_ctrc BETWEEN {0} And {1})", MetodosGerais.FormatarDataBD(dataInicio.Value, False), MetodosGerais.FormatarDataBD(dataFim.Value, False)))
            ElseIf Not IsNothing(dataInicio) AndAlso dataInicio <> Date.MinValue Then
                _sql.AppendLine(String.Format("And (DataPrevPgto_ctrc > {0})", MetodosGerais.FormatarDataBD(dataInicio.Value, False)))
            ElseIf Not IsNothing(dataFim) AndAlso dataFim <> Date.MinValue Then
                _sql.AppendLine(String.Format("And (DataPrevPgto_ctrc < {0})", MetodosGerais.FormatarDataBD(dataFim.Value, False)))
            End If

            ' Runs as command text with no parameters, as in the other methods; any failure is
            ' rethrown unchanged below.
            _rst = _controleComissao.LoadSqlRecordset(_sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

        Return _rst
    End Function

End Class
