' Builds and runs T-SQL for one person's records: blocking and collection statuses, basic
' registration data, units bought, sale maintenance history, overdue installments, active boletos,
' the boleto-by-email setting and sales with attachments. Most methods fill a StringBuilder with
' SQL, hand the text to a repository object's loader and return that object or its recordset.
' BuscarCobrancaParcelaVendaCliente only returns SQL text, which BuscarBloqueiosCobrancaCliente
' places into a UNION. Several methods append caller-supplied filter text directly after WHERE, so
' callers must pass a valid predicate over the columns in scope. Each Catch block rethrows, and
' the methods share no state.
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Recebimentos
Imports System.Web.Services.Protocols
Imports System.Net.Mail
Imports UAU.Seguranca
Imports System.Xml
Imports System.Windows.Forms
Imports System.ServiceModel
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Cobranca.Services.Contracts
Imports Talledex.UAU.Cobranca.DTO

Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports Microsoft.Win32
Imports System.Linq

Partial Public Class GerPessoas
    Implements IDisposable

    ''' <summary>
    ''' Returns SQL text without running it, for use as the installment branch of the UNION built in
    ''' BuscarBloqueiosCobrancaCliente.
    ''' </summary>
    Public Function BuscarCobrancaParcelaVendaCliente(condicao As String) As String

        Dim sqlQuery As New System.Text.StringBuilder

        Try

            ' The constant OrigemBloqueio and Tipo columns tag every row from this branch, so the
            ' combined UNION result still shows that the status came from an installment. Under
            ' UNION, each branch must yield the same number of compatible columns as these four.
            sqlQuery.AppendLine("SELECT DISTINCT Codigo_stc, StatusCobranca.Desc_stc, 'Parcela' AS OrigemBloqueio, 1 AS Tipo ")
            sqlQuery.AppendLine("FROM StatusCobranca ")
            sqlQuery.AppendLine("INNER JOIN ContasReceber ")
            ' Matches a status code only when it sits between dashes in StatusCbr_Prc. For
            ' example, code 3 matches '-1-3-' but not '-13-', because the pattern needs '-3-'.
            sqlQuery.AppendLine("    ON  ContasReceber.StatusCbr_Prc LIKE '%-' + CAST(Codigo_stc AS VARCHAR) + '-%' ")
            ' condicao is appended as written and is the whole WHERE predicate. An empty value
            ' leaves a bare WHERE and the SQL will not run.
            sqlQuery.Append("WHERE ").AppendLine(condicao)

            Return sqlQuery.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins three status sources into one query and loads the result into a new StatusCobranca,
    ''' which it returns. Each filter applies only to its own branch.
    ''' </summary>
    Public Function BuscarBloqueiosCobrancaCliente(filtroBloqueio As String, filtroCobVenda As String, filtroCobParcela As String) As Talledex.UAU.Repositorio.StatusCobranca

        Dim sqlQuery As New System.Text.StringBuilder
        Dim statusCobranca As New Talledex.UAU.Repositorio.StatusCobranca

        Try

            ' UNION, not UNION ALL, drops rows repeated across or within branches. The branch
            ' order only affects which branch names the result columns, which is the first.
            sqlQuery.AppendLine(BuscarBloqueioDoCliente(False, filtroBloqueio))
            sqlQuery.AppendLine("UNION")
            sqlQuery.AppendLine(BuscarCobrancaVendaCliente(filtroCobVenda))
            sqlQuery.AppendLine("UNION")
            sqlQuery.AppendLine(BuscarCobrancaParcelaVendaCliente(filtroCobParcela))

            ' The whole combined text runs as a single statement through loadDefaultView on the
            ' object that is returned.
            statusCobranca.loadDefaultView(sqlQuery.ToString)
            Return statusCobranca

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads a fixed column set of the Pessoas row for one person code into a new Pessoas object.
    ''' </summary>
    Public Function BuscarDadosBasicosPessoa(codigoPessoa As Integer) As Talledex.UAU.Repositorio.Pessoas

        Dim sqlQuery As New System.Text.StringBuilder
        Dim pessoa As New Talledex.UAU.Repositorio.Pessoas

        Try

            sqlQuery.AppendLine(" SELECT Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Tipo_pes, Pessoas.Cpf_pes, Pessoas.Dtnasc_pes, Pessoas.NomeFant_Pes, Pessoas.InscrMunic_pes, Pessoas.Inscrest_pes,")
            sqlQuery.AppendLine(" Pessoas.Email_pes, Pessoas.EndWWW_pes, Pessoas.UsrAlt_pes, Pessoas.DataAlt_pes, Pessoas.Login_pes ")
            sqlQuery.AppendLine(" FROM   Pessoas ")
            ' codigoPessoa is an Integer, so only its digits reach the SQL text.
            sqlQuery.Append("     WHERE Pessoas.cod_pes = ").AppendLine(codigoPessoa)

            pessoa.loadDefaultView(sqlQuery.ToString)
            Return pessoa

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists the units a person holds in received sales and in regular sales. The person is chosen
    ''' by codigoPessoa when it is above zero; otherwise the CPFCNPJ text is matched with LIKE. Each
    ''' row carries company, work, sale number, product and a text list of unit identifiers.
    ''' </summary>
    Public Function ConsultarUnidadesPessoa(Optional codigoPessoa As Integer = 0, Optional CPFCNPJ As String = "") As UAUADODB.Recordset

        Dim sqlQuery As New System.Text.StringBuilder
        Dim obras As New Obras

        Try
            sqlQuery.AppendLine("SELECT DISTINCT Empresa_itr, Desc_emp, Obra_itr,Descr_obr, NumVend_Itr as Num_vrec,Produto_itr,Descricao_psc,")

            ' A CodPerson value of -1 yields the fixed text 'Não Personalizado'. Any other value
            ' builds a list of the unit identifiers tied to that sale item.
            sqlQuery.AppendLine("Identificador = CASE CAST(CodPerson_Itr AS VARCHAR) ")
            sqlQuery.AppendLine("                WHEN '-1' THEN 'Não Personalizado' ")
            ' The correlated subquery concatenates ' | ' + identifier for each matching unit
            ' through FOR XML PATH(''). STUFF then deletes the character at position 2, the first
            ' '|'. For example, ' | A | B' becomes '  A | B', keeping its leading blanks.
            sqlQuery.AppendLine("                Else ( STUFF(( SELECT ' | ' + CAST(up.Identificador_unid AS VARCHAR) ")
            sqlQuery.AppendLine("                                 From UnidadePer As up ")
            sqlQuery.AppendLine("                                        INNER Join ItensRecebidas ")
            sqlQuery.AppendLine("                                             On  up.Empresa_unid = Empresa_itr ")
            sqlQuery.AppendLine("                                             And up.Obra_unid = Obra_itr ")
            sqlQuery.AppendLine("                                             And up.Prod_unid = Produto_itr ")
            sqlQuery.AppendLine("                                             And up.NumPer_unid =  CodPerson_itr ")
            sqlQuery.AppendLine("                                 WHERE  up.Empresa_unid = UndadesReceb.Empresa_itr ")
            sqlQuery.AppendLine("                                        And up.Prod_unid = UndadesReceb.Produto_itr ")
            sqlQuery.AppendLine("                                        And up.Obra_unid = UndadesReceb.Obra_itr ")
            sqlQuery.AppendLine("                                        And ItensRecebidas.NumVend_Itr =  UndadesReceb.NumVend_Itr")
            sqlQuery.AppendLine("                                            For Xml PATH('')),2,1,'')) ")
            sqlQuery.AppendLine("           END ")

            ' The derived table UndadesReceb gathers the received-sale items for the person. The
            ' outer SELECT DISTINCT then adds the identifier list per row.
            sqlQuery.AppendLine("        FROM( ")
            sqlQuery.AppendLine(" SELECT Empresa_itr, Empresa_vrec, Desc_emp, Obra_itr, Descr_obr, NumVend_itr, Produto_itr, Descricao_psc, ItensRecebidas.CodPerson_Itr")
            sqlQuery.AppendLine("FROM			Obras ")
            sqlQuery.AppendLine("INNER JOIN	VendasRecebidas ON  ")
            sqlQuery.AppendLine("				Empresa_obr =  Empresa_vrec		AND ")
            sqlQuery.AppendLine("				Cod_obr     =  Obra_vrec ")
            sqlQuery.AppendLine("INNER JOIN   Empresas ON  ")
            sqlQuery.AppendLine("				Empresa_obr =  Codigo_emp ")
            sqlQuery.AppendLine("INNER JOIN VendaRecClientes ")
            sqlQuery.AppendLine("			ON	VendaRecClientes.Empresa_vrc = VendasRecebidas.Empresa_vrec ")
            sqlQuery.AppendLine("			AND VendaRecClientes.Num_Vrc = VendasRecebidas.Num_VRec ")
            sqlQuery.AppendLine("			AND VendaRecClientes.Obra_Vrc = VendasRecebidas.Obra_VRec ")
            sqlQuery.AppendLine(" INNER Join PESSOAS ON cod_pes = VendaRecClientes.Cliente_Vrc ")

            sqlQuery.AppendLine("INNER JOIN	ItensRecebidas ON ")
            sqlQuery.AppendLine("				Empresa_itr = Empresa_vrec	  AND ")
            sqlQuery.AppendLine("				Obra_itr	= Obra_vrec		  AND ")
            sqlQuery.AppendLine("				NumVend_itr = Num_vrec ")
            sqlQuery.AppendLine("LEFT JOIN	PrdSrv ON ")
            sqlQuery.AppendLine("				Produto_itr = NumProd_psc ")

            ' The opening parenthesis after WHERE is closed on the Tipo_Vrc line. The second
            ' closing parenthesis there ends the FROM( derived table.
            If codigoPessoa > 0 Then
                sqlQuery.AppendLine("WHERE		(VendaRecClientes.Cliente_Vrc =" & codigoPessoa & "")
            Else
                ' Single quotes are doubled so the text stays inside the literal. Because LIKE is
                ' used, any % or _ in CPFCNPJ acts as a wildcard.
                sqlQuery.AppendLine("WHERE (PESSOAS.cpf_pes LIKE '" & Replace(CPFCNPJ, "'", "''") & "'")
            End If

            ' Only client links with Tipo_Vrc = 0 are kept.
            sqlQuery.AppendLine("AND VendaRecClientes.Tipo_Vrc = 0 ) ) AS UndadesReceb ")

            ' UNION merges the received-sales rows with the regular-sales rows and removes
            ' duplicates. The result columns take their names from the first branch, so
            ' NumVend_Itv is aliased to Num_vrec to line up.
            sqlQuery.AppendLine("UNION ")

            sqlQuery.AppendLine("Select DISTINCT Empresa_itv,Desc_emp, Obra_Itv,Descr_obr,NumVend_Itv as Num_vrec,Produto_itv, Descricao_psc, ")

            sqlQuery.AppendLine("     Identificador = CASE CAST(CodPerson_itv AS VARCHAR) ")
            sqlQuery.AppendLine("                WHEN '-1' THEN 'Não Personalizado' ")
            sqlQuery.AppendLine("                 Else ( STUFF(( Select ' | ' + CAST(up.Identificador_unid AS VARCHAR) ")
            sqlQuery.AppendLine("                                  From UnidadePer As up ")
            sqlQuery.AppendLine("                                         INNER Join ItensVenda ")
            sqlQuery.AppendLine("                                              On  up.Empresa_unid = Empresa_itv ")
            sqlQuery.AppendLine("                                              And up.Obra_unid =  Obra_Itv ")
            sqlQuery.AppendLine("                                              And up.Prod_unid = Produto_Itv ")
            sqlQuery.AppendLine("                                              And up.NumPer_unid = CodPerson_Itv ")
            sqlQuery.AppendLine("                                  WHERE  up.Empresa_unid = unidades.Empresa_itv ")
            sqlQuery.AppendLine("                                         And up.Prod_unid = unidades.Produto_Itv ")
            sqlQuery.AppendLine("                                         And up.Obra_unid = unidades.Obra_Itv ")
            sqlQuery.AppendLine("                                         And ItensVenda.NumVend_Itv = unidades.NumVend_Itv  ")
            sqlQuery.AppendLine("                                             For Xml PATH('')), 2,1,'')) ")
            sqlQuery.AppendLine("            End ")
            sqlQuery.AppendLine("        FROM(SELECT Empresa_itv, Desc_emp, Obra_Itv, Descr_obr, NumVend_Itv, Produto_itv, Descricao_psc, CodPerson_itv ")
            sqlQuery.AppendLine("FROM			Obras ")
            sqlQuery.AppendLine("INNER JOIN	Vendas ON  ")
            sqlQuery.AppendLine("				Empresa_obr =  Empresa_ven	AND ")
            sqlQuery.AppendLine("				Cod_obr     =  Obra_ven ")
            sqlQuery.AppendLine("INNER JOIN   Empresas ON  ")
            sqlQuery.AppendLine("				Empresa_obr =  Codigo_emp ")
            sqlQuery.AppendLine("INNER JOIN VendaClientes ")
            sqlQuery.AppendLine("            ON VendaClientes.Empresa_cven = Vendas.Empresa_ven ")
            sqlQuery.AppendLine("            AND VendaClientes.Obra_CVen = Vendas.Obra_Ven ")
            sqlQuery.AppendLine("            AND VendaClientes.Num_CVen = Vendas.Num_Ven ")
            sqlQuery.AppendLine("INNER Join PESSOAS ON cod_pes = VendaClientes.Cliente_CVen ")
            sqlQuery.AppendLine("INNER JOIN	ItensVenda ON ")
            sqlQuery.AppendLine("				Empresa_itv = Empresa_ven	  AND ")
            sqlQuery.AppendLine("				Obra_itv	= Obra_ven		  AND ")
            sqlQuery.AppendLine("				NumVend_itv = Num_ven ")
            sqlQuery.AppendLine("LEFT JOIN	PrdSrv ON ")
            sqlQuery.AppendLine("				Produto_itv = NumProd_psc ")

            If codigoPessoa > 0 Then
                sqlQuery.AppendLine("WHERE		(VendaClientes.Cliente_CVen =" & codigoPessoa & "")
            Else
                sqlQuery.AppendLine("WHERE (PESSOAS.cpf_pes LIKE '" & Replace(CPFCNPJ, "'", "''") & "'")
            End If

            ' Same mode choice and parenthesis pairing as the first branch, restricted to
            ' Tipo_Cven = 0.
            sqlQuery.AppendLine(" AND VendaClientes.Tipo_Cven = 0))  AS unidades ")
            ' This ORDER BY sorts the whole UNION result by the Num_vrec column name from the
            ' first branch.
            sqlQuery.AppendLine("ORDER BY		Num_vrec ")

            Return obras.LoadSqlRecordset(sqlQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Summarises a sale's maintenance history by maintenance type and unit list. It returns a
    ''' count and the latest maintenance date for each pair, newest first.
    ''' </summary>
    Public Function ConsultarManutencoesVendaCliente(filtro As String) As Talledex.UAU.Repositorio.ItensVendaHist

        Dim sqlQuery As New System.Text.StringBuilder
        Dim manutencoesVenda As New Talledex.UAU.Repositorio.ItensVendaHist

        Try
            ' Outer level: COUNT(*) counts the history groups from Dados that share a type and
            ' identifier list. It does not sum Dados.Quantidade. For example, two Num_vhist
            ' entries of type X on units 'A | B' give Quantidade 2, however many VendaHist rows
            ' each entry had.
            sqlQuery.AppendLine("SELECT COUNT(*) AS Quantidade, MAX(DataMnt_vhist) AS UltimaVez, Manutencoes.TipoManutencao, Manutencoes.Identificador")
            sqlQuery.AppendLine("FROM   ( ")


            sqlQuery.AppendLine("SELECT Dados.Quantidade, Dados.DataMnt_vhist, Dados.TipoManutencao, ")
            ' Builds the ' | '-separated list of unit identifiers for each history entry from
            ' ItensVendaHist joined to UnidadePer. STUFF removes the first '|' as in the other
            ' lists.
            sqlQuery.AppendLine("Identificador = STUFF( ")
            sqlQuery.AppendLine("    ( ")
            sqlQuery.AppendLine("        SELECT ' | ' + Identificador_unid ")
            sqlQuery.AppendLine("        FROM   UnidadePer AS UP ")
            sqlQuery.AppendLine("            INNER JOIN ItensVendaHist AS IVH ")
            sqlQuery.AppendLine("            ON  IVH.Empresa_Itvh = UP.Empresa_unid ")
            sqlQuery.AppendLine("            AND IVH.NumProdPsc_itvh = UP.Prod_unid ")
            sqlQuery.AppendLine("            AND IVH.CodPerson_Itvh = UP.NumPer_unid ")
            sqlQuery.AppendLine("        WHERE  IVH.Empresa_Itvh = Dados.Empresa_vhist ")
            sqlQuery.AppendLine("               AND IVH.Obra_Itvh = Dados.Obra_vhist ")
            sqlQuery.AppendLine("               AND IVH.NumVend_Itvh = Dados.NumVend_vhist ")
            sqlQuery.AppendLine("               AND IVH.NumVhist_Itvh = Dados.Num_vhist ")
            sqlQuery.AppendLine("            FOR XML PATH('') ")
            sqlQuery.AppendLine("        ),  2, 1, '' ) ")
            sqlQuery.AppendLine("FROM ( ")
            ' Dados collapses VendaHist to one row per company, work, sale, history number and
            ' maintenance type. It keeps the row count and the latest date.
            sqlQuery.AppendLine("        SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, TipoMnt_vhist  AS TipoManutencao, ")
            sqlQuery.AppendLine("               COUNT(*) AS Quantidade, MAX(DataMnt_vhist) AS DataMnt_vhist ")
            sqlQuery.AppendLine("        FROM   VendaHist ")
            sqlQuery.AppendLine("        GROUP BY Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, TipoMnt_vhist ")
            sqlQuery.AppendLine("    ) AS Dados ")
            ' The filter is applied to Dados rows, so it can reference Empresa_vhist, Obra_vhist,
            ' NumVend_vhist, Num_vhist, TipoManutencao, Quantidade and DataMnt_vhist. It must not
            ' be empty.
            sqlQuery.AppendLine("WHERE  ").AppendLine(filtro)

            sqlQuery.AppendLine(" ) AS Manutencoes ")
            sqlQuery.AppendLine(" GROUP BY Manutencoes.TipoManutencao, Manutencoes.Identificador ")
            sqlQuery.AppendLine(" ORDER BY UltimaVez DESC ")

            manutencoesVenda.loadDefaultView(sqlQuery.ToString)
            Return manutencoesVenda

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns ContasReceber installments whose due date is before today and that also satisfy the
    ''' caller's filter.
    ''' </summary>
    Public Function ConsultarParcelasAtrasadasVendas(filtro As String) As Talledex.UAU.Repositorio.ContasReceber

        Dim sqlQuery As New System.Text.StringBuilder
        Dim contasReceber As New Talledex.UAU.Repositorio.ContasReceber

        Try

            sqlQuery.AppendLine("    SELECT Empresa_prc AS Empresa, Obra_Prc AS Obra, NumVend_prc AS Venda, NumParc_Prc AS NumParcela, ")
            sqlQuery.AppendLine("        NumParcGer_Prc AS NumParcelaGeral, Data_Prc AS DataVencimento, Tipo_Prc AS TipoParcela ")
            sqlQuery.AppendLine("     FROM ContasReceber  ")
            ' The comparison is strictly less than today's date, so installments due today are not
            ' returned.
            sqlQuery.Append(" WHERE Data_Prc < ").AppendLine(MetodosGerais.FormatarDataBD(DateTime.Today, False))
            ' The filter is wrapped in parentheses so an OR inside it cannot bypass the date
            ' condition. The closing parenthesis lands on the next line because AppendLine ends
            ' the filter line.
            sqlQuery.Append(" AND (").AppendLine(filtro).Append(")")

            contasReceber.loadDefaultView(sqlQuery.ToString)
            Return contasReceber

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists a client's boletos with installment, bank, email, message and unit and product data.
    ''' Rows whose bank account is linked to the given user in BancoContaUsuarios are excluded.
    ''' </summary>
    Public Function ConsultarBoletosAtivosCliente(codigo As Integer, usuario As String) As Talledex.UAU.Repositorio.RecebAuto

        Dim sqlQuery As New System.Text.StringBuilder
        Dim recebAuto As New Talledex.UAU.Repositorio.RecebAuto

        Try
            sqlQuery.AppendLine("SELECT DISTINCT RecebAuto.Empresa_rea, Boleto.NumArq_Bol, Boleto.Banco_Bol, RecebAuto.SeuNum_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea, ")
            ' Pads each number with zeros to five digits. For example, installment 3 of 12 gives
            ' '00003/00012'. A number with more than five digits makes the SUBSTRING length
            ' negative, which SQL Server rejects.
            sqlQuery.AppendLine("    ( SUBSTRING('000000', 1, 5 - LEN(NumParc_Prc)) + CAST(NumParc_Prc AS VARCHAR) + '/' + SUBSTRING('000000', 1, 5 - LEN(TotParcGrupo_prc)) + CAST(TotParcGrupo_prc AS VARCHAR) ) AS NumParc, ")
            sqlQuery.AppendLine("    RecebAuto.TipoPrc_Rea, RecebAuto.ValorPar_Rea, ContasReceber.Data_Prc, RecebAuto.NumParcPrc_Rea, RecebAuto.NumParcGerPrc_Rea, ContasReceber.DataPror_Prc, ")
            sqlQuery.AppendLine("    Boleto.DataVenc_bol, Boleto.ValDoc_Bol, Boleto.ValDesconto_Bol, Boleto.DataGera_Bol, RecebAutoConfirmado.UsrCad_Rea, Boleto.DataEnvioPorEmail_bol, Boleto.NossoNum_Bol, Boleto.CampoLivre_Bol, ")
            sqlQuery.AppendLine("    RecebAuto.Antecipado_Rea, Bancos.Nome_banco, Boleto.BoletoParcial_bol, Boleto.RegistroOnLine_Bol, BoletoConfirmado.StatusBanco_Bol, Pessoas.Email_pes, Pessoas.cod_pes, Pessoas.nome_pes, Boleto.DataReenvioPorEmail_bol, ")
            sqlQuery.AppendLine("    TipoCobrancaCbc_pcb, Boleto.CGC_bol, Boleto.Agencia_bol, Boleto.TipoInsc_bol, Desc_emp, RecebAuto.Agrupado_Rea, Boleto.DataEmis_Bol, RecebAuto.Status_Rea, ")
            sqlQuery.AppendLine("    RecebAuto.ComRes_Rea, RecebAuto.ValRes_Rea, RecebAuto.ValDesc_Rea, Boleto.ValMoraMulta_Bol, Boleto.ValAcrescimo_Bol, Boleto.ValCobrado_Bol, Boleto.LinhaDigitavel_Bol, ")
            sqlQuery.AppendLine("    Boleto.DataAlt_Bol, Boleto.ValDiaAtraso_Bol, RecebAuto.DataLimiteDescCond_Rea, RecebAuto.ValDescontoCondicional_rea,  Boleto.OrigemBoleto_bol, BoletoConfirmado.Num_Bol, ")
            ' BoletoIntermediario_bol is 1 when Ididc_bol is above zero and 0 when it is zero,
            ' negative or NULL.
            sqlQuery.AppendLine("    CASE  WHEN ISNULL(Boleto.Ididc_bol, 0) > 0 THEN 1 ELSE 0 END AS BoletoIntermediario_bol, Boleto.Ididc_bol, Boleto.BoletoBase64_bol
    , MensBoletoImp.ComPerson_mbl AS ComPersonImp_mbl, MensBoletoImp.Mensagem_mbl AS MensagemImp_mbl, ParametroCobranca.CedenteRemessa_pcb ")
            ' Identifier and product lists are correlated to the installment's sale through
            ' ContasReceber. When no ContasReceber row matches, the subqueries find nothing and
            ' both columns come out NULL.
            sqlQuery.AppendLine("  , Identificador = STUFF(( ")
            sqlQuery.AppendLine("                SELECT ' | ' + Identificador_unid FROM   UnidadePer AS UP ")
            sqlQuery.AppendLine("                INNER JOIN ItensVenda AS IV ")
            sqlQuery.AppendLine("                    ON  IV.Empresa_itv = UP.Empresa_unid ")
            sqlQuery.AppendLine("                    AND IV.Produto_Itv = UP.Prod_unid ")
            sqlQuery.AppendLine("                    AND IV.CodPerson_Itv = UP.NumPer_unid ")
            sqlQuery.AppendLine("                WHERE  IV.Empresa_itv = ContasReceber.Empresa_prc ")
            sqlQuery.AppendLine("                    AND IV.NumVend_Itv =  ContasReceber.NumVend_prc ")
            sqlQuery.AppendLine("                    AND IV.Obra_Itv = ContasReceber.Obra_Prc  ")
            sqlQuery.AppendLine("          FOR XML PATH('')), 2, 1, ''), ")
            ' DISTINCT inside the product list keeps a product that appears on several sale items
            ' from being listed twice.
            sqlQuery.AppendLine("    Produto = STUFF(( ")
            sqlQuery.AppendLine("                SELECT DISTINCT ' | ' + Descricao_psc FROM   PrdSrv AS PS ")
            sqlQuery.AppendLine("                INNER JOIN ItensVenda AS IVProd ")
            sqlQuery.AppendLine("                    ON  IVProd.Produto_Itv = PS.NumProd_psc ")
            sqlQuery.AppendLine("                WHERE  IVProd.Empresa_itv = ContasReceber.Empresa_prc ")
            sqlQuery.AppendLine("                    AND IVProd.NumVend_Itv = ContasReceber.NumVend_prc ")
            sqlQuery.AppendLine("                    AND IVProd.Obra_Itv = ContasReceber.Obra_Prc   ")
            sqlQuery.AppendLine("                FOR XML PATH('')), 2, 1, '') ")
            sqlQuery.AppendLine("FROM   RecebAuto ")
            sqlQuery.AppendLine("INNER JOIN Boleto ")
            sqlQuery.AppendLine("    ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol")
            sqlQuery.AppendLine("    AND RecebAuto.Banco_Rea = Boleto.Banco_Bol")
            ' BoletoSituacao picks the highest Num_Bol per bank and SeuNum. The join back to
            ' BoletoConfirmado below then reads StatusBanco_Bol from that latest confirmation
            ' only.
            sqlQuery.AppendLine("LEFT JOIN (    ")
            sqlQuery.AppendLine("    SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
            sqlQuery.AppendLine("    FROM   BoletoConfirmado ")
            sqlQuery.AppendLine("    GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")
            sqlQuery.AppendLine("  ) AS BoletoSituacao  ")
            sqlQuery.AppendLine("    ON  Boleto.Banco_Bol = BoletoSituacao.Banco_Bol  ")
            sqlQuery.AppendLine("    AND Boleto.SeuNum_Bol = BoletoSituacao.SeuNum_Bol ")
            sqlQuery.AppendLine("LEFT JOIN BoletoConfirmado    ")
            sqlQuery.AppendLine("    ON  BoletoConfirmado.Banco_Bol = BoletoSituacao.Banco_Bol ")
            sqlQuery.AppendLine("    AND BoletoConfirmado.SeuNum_Bol = BoletoSituacao.SeuNum_Bol ")
            sqlQuery.AppendLine("    AND BoletoConfirmado.Num_Bol = BoletoSituacao.Num_Bol")
            sqlQuery.AppendLine("INNER JOIN Pessoas")
            sqlQuery.AppendLine("    ON  Boleto.ClienteVen_bol = Pessoas.cod_pes")
            sqlQuery.AppendLine("INNER JOIN Empresas ")
            sqlQuery.AppendLine("   ON RecebAuto.Empresa_rea = Empresas.Codigo_emp ")
            ' This inner join requires a RecebAutoConfirmado row for the latest confirmation
            ' number. Boletos with no BoletoConfirmado row have a NULL Num_Bol and are dropped
            ' here.
            sqlQuery.AppendLine("INNER JOIN RecebAutoConfirmado")
            sqlQuery.AppendLine("    ON  RecebAutoConfirmado.SeuNum_Rea = RecebAuto.SeuNum_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.Banco_Rea = RecebAuto.Banco_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.NumParcPrc_Rea = RecebAuto.NumParcPrc_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.TipoPrc_Rea = RecebAuto.TipoPrc_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.Empresa_rea = RecebAuto.Empresa_rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.ObraPrc_Rea = RecebAuto.ObraPrc_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.NumVendPrc_Rea = RecebAuto.NumVendPrc_Rea")
            sqlQuery.AppendLine("    AND RecebAutoConfirmado.NumBol_Rea = BoletoSituacao.Num_Bol ")
            ' LEFT OUTER keeps the boleto even when its installment is no longer in ContasReceber.
            ' Data_Prc and DataPror_Prc are then NULL.
            sqlQuery.AppendLine("LEFT OUTER JOIN ContasReceber")
            sqlQuery.AppendLine("    ON  RecebAuto.Empresa_rea = ContasReceber.Empresa_prc")
            sqlQuery.AppendLine("    AND RecebAuto.ObraPrc_Rea = ContasReceber.Obra_Prc")
            sqlQuery.AppendLine("    AND RecebAuto.NumVendPrc_Rea = ContasReceber.NumVend_prc")
            sqlQuery.AppendLine("    AND RecebAuto.TipoPrc_Rea = ContasReceber.Tipo_Prc")
            sqlQuery.AppendLine("    AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc")
            sqlQuery.AppendLine("    AND RecebAuto.NumParcPrc_Rea = ContasReceber.NumParc_Prc")
            sqlQuery.AppendLine("LEFT JOIN ParametroCobranca")
            sqlQuery.AppendLine("    ON  ParametroCobranca.Empresa_pcb = Boleto.Empresa_bol")
            ' The message lookup maps a ParametroCobranca bank code of 356 to messages stored
            ' under 275. Every other bank code is matched to itself.
            sqlQuery.AppendLine("    AND ParametroCobranca.Num_pcb = Boleto.NumPcb_bol
 LEFT JOIN   MensBoleto AS MensBoletoImp 
    ON  MensBoletoImp.Empresa_mbl = ParametroCobranca.Empresa_pcb 
    AND MensBoletoImp.Banco_mbl   = (CASE WHEN ParametroCobranca.BancoCbc_pcb = 356 THEN 275 Else ParametroCobranca.BancoCbc_pcb END) 
    AND MensBoletoImp.Tipo_mbl    = ParametroCobranca.TipoCobrancaCbc_pcb 
    AND MensBoletoImp.NumMens_mbl = ParametroCobranca.NumMensImpMbl_pcb")
            sqlQuery.AppendLine("LEFT JOIN CCorrente")
            sqlQuery.AppendLine("    ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb")
            sqlQuery.AppendLine("    AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb")
            sqlQuery.AppendLine("    AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb")
            sqlQuery.AppendLine("LEFT JOIN Bancos")
            sqlQuery.AppendLine("    ON  Bancos.Numero_banco = CCorrente.Numero_banco")
            ' With the user condition in the ON clause, the WHERE test on Conta_BcoCont IS NULL
            ' keeps only rows with no BancoContaUsuarios entry for this account and user. Rows
            ' without a matching CCorrente also pass.
            sqlQuery.AppendLine("LEFT JOIN BancoContaUsuarios")
            sqlQuery.AppendLine("    ON  BancoContaUsuarios.Empresa_BcoCont = CCorrente.Empresa_banco")
            sqlQuery.AppendLine("    AND BancoContaUsuarios.Conta_BcoCont = CCorrente.Conta_banco")
            sqlQuery.AppendLine("    AND BancoContaUsuarios.Banco_BcoCont = CCorrente.Numero_banco")
            ' Quotes in the user name are doubled so it stays one SQL literal.
            sqlQuery.AppendLine(String.Format("    AND BancoContaUsuarios.Usuario_BcoCont = '{0}'", Replace(usuario, "'", "''")))
            sqlQuery.AppendLine(String.Format("WHERE  cod_pes = {0}", codigo))
            sqlQuery.AppendLine("AND BancoContaUsuarios.Conta_BcoCont IS NULL")
            sqlQuery.AppendLine("ORDER BY Empresa_rea, NumArq_Bol, Banco_Bol, RecebAuto.SeuNum_Rea")

            recebAuto.loadDefaultView(sqlQuery.ToString)
            Return recebAuto

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Delegates to GerMailInterno.ValidaEmail. It returns String.Empty when the address is
    ''' accepted, and otherwise the validator's message explaining the rejection.
    ''' </summary>
    Public Function ValidarEmailCliente(email As String) As String

        Dim mailNetFW As New GerMailInterno
        Dim resultado As New ResultadoExecucao

        Try
            resultado = mailNetFW.ValidaEmail(email)

            If resultado.Sucesso = True Then
                Return String.Empty
            Else
                Return resultado.Mensagem
            End If

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Reports whether the person's PesVenda row has RecebeBoletoEmail_pven set. It reads the first
    ''' row only.
    ''' </summary>
    Public Function PessoaConfiguradaParaEnviarBoletoPorEmail(codigo As Integer) As Boolean

        Dim sqlQuery As New System.Text.StringBuilder
        Dim pessoa As New Talledex.UAU.Repositorio.Pessoas

        Try
            sqlQuery.AppendLine("SELECT PesVenda.RecebeBoletoEmail_pven ")
            sqlQuery.AppendLine("FROM Pessoas ")
            sqlQuery.AppendLine("INNER JOIN PesVenda")
            sqlQuery.AppendLine("ON PesVenda.CodPes_pven = Pessoas.cod_pes")
            sqlQuery.AppendLine(String.Format("WHERE PesVenda.CodPes_pven = {0}", codigo))

            pessoa.LoadFromSqlRepository(sqlQuery.ToString, Nothing)

            ' No PesVenda row (EOF) gives False. A NULL flag would make CBool throw on DBNull, and
            ' the Catch rethrows that error.
            If pessoa.DefaultView.EOF = False AndAlso
                CBool(pessoa.DefaultView.Fields("RecebeBoletoEmail_pven").Value) = True Then
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the distinct sale number and work pairs of the client's sales whose Anexos_ven value
    ''' is in the listed set.
    ''' </summary>
    Public Function ConsultarVendasAnexosCliente(codigo As Integer) As Talledex.UAU.DAL.UAUrecordset

        Dim sqlQuery As New System.Text.StringBuilder

        Try

            ' The client code is set once in a T-SQL variable and used by the WHERE clause below.
            ' It is an Integer, so only digits enter the text.
            sqlQuery.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))

            sqlQuery.AppendLine(" SELECT DISTINCT Vendas.Num_Ven, Vendas.Obra_Ven ")
            sqlQuery.AppendLine(" FROM Vendas ")

            sqlQuery.AppendLine(" WHERE Vendas.Cliente_Ven = @CodigoCliente AND ")
            ' The list holds exactly the values from 0 to 31 whose binary form includes 4. For
            ' example, 13 = 8+4+1 is included, 9 = 8+1 is not, and 36 is excluded because it is
            ' above 31.
            sqlQuery.AppendLine(" (Vendas.Anexos_ven IS NOT NULL AND Vendas.Anexos_ven IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")

            Dim vendas As New Vendas
            Dim recordSet As New Talledex.UAU.DAL.UAUrecordset

            Return vendas.LoadSqlRecordset(sqlQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw ex

        Finally
            If sqlQuery IsNot Nothing Then sqlQuery = Nothing

        End Try

    End Function

End Class
