' Builds the SQL text for a customer history timeline and checks whether a login is already
' registered. Each Consultar function only assembles and returns a T-SQL string: every query
' yields the same four columns (Titulo, Periodo, Descricao, Tipo) and filters by a @CodigoCliente
' parameter that whoever runs the text must bind. Tipo marks the kind of event: 0 for the
' registration row, 1 for created sales, 2 for cancelled sales and 4 for changes such as
' maintenances, status comments and registration edits. ConsultarCadastroCliente also needs
' @ComentarioCliente, and the two status queries take a filtro fragment that is pasted into the
' text as one more AND condition. ExisteUsuarioCadastrado is separate and queries the Usuarios
' entity directly.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Talledex.UAU.Utils
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.DTO
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts.Services
Imports Talledex.UAU.Infra.UI
Imports Talledex.UAU.DocumentosDigitais.DTO
Imports Talledex.UAU.Interfaces.Infra.Services
Imports Talledex.Administracao.Entidades
Imports Talledex.UAU.Helpers
Imports System.Net.Mail
Imports System.Net.Mime
Imports Newtonsoft.Json
Imports UAU.Api.Client.Core
Imports Talledex.UAU.Infra.WcfHelpers.Clients.RecursosHumanos.DTO
Imports Talledex.UAU.Seguranca.Criptografia
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports Talledex.UAU.Interfaces.Infra
Imports MailKit
Imports MimeKit

Partial Public Class GerPessoas

    ''' <summary>
    ''' Returns the query for sales created for the customer, reading sales and received sales
    ''' alike. Titulo joins a gendered prefix to the sale type, so TipoVenda_Ven 1 with num_ven 57
    ''' gives 'Criado aluguel de nº: 57'. When the sale came from a rights transfer, ' a partir de
    ''' cessão de direitos' is appended. Periodo then uses DataCessao_ven instead of DataCad_Ven.
    ''' </summary>
    Private Function ConsultarVendasGeradasCliente() As String
        Try
            Dim strSQL As New StringBuilder
            ' The word ending is split between the literal and the CASE result: 'Criad' + 'a
            ' venda' reads 'Criada venda' and 'Criad' + 'o aluguel' reads 'Criado aluguel'. Any
            ' type code other than 0 to 4 falls to 'o aluguel shopping'.
            strSQL.AppendLine("SELECT 'Criad' + CASE vendas.TipoVenda_Ven")
            strSQL.AppendLine("    WHEN 0 THEN 'a venda' ")
            strSQL.AppendLine("    WHEN 1 THEN 'o aluguel' ")
            strSQL.AppendLine("    WHEN 2 THEN 'o aluguel garantido' ")
            strSQL.AppendLine("    WHEN 3 THEN 'a transação financeira' ")
            strSQL.AppendLine("    WHEN 4 THEN 'a revenda' ")
            strSQL.AppendLine("    ELSE 'o aluguel shopping' ")
            ' A non-null NumVend_vhist means the LEFT JOIN below found a transfer history row that
            ' produced this sale. That column drives every transfer-specific text in Titulo and
            ' Descricao.
            strSQL.AppendLine("    END + ' de nº: ' + CAST(num_ven AS VARCHAR) + CASE  ")
            strSQL.AppendLine("        WHEN NumVend_vhist IS NOT NULL THEN ' a partir de cessão de direitos'  ")
            strSQL.AppendLine("        ELSE '' END AS Titulo, ISNULL(DataCessao_ven, DataCad_Ven) AS Periodo, ")
            ' The same split-word trick applies here: 'cessionado d' + 'a Empresa' reads
            ' 'cessionado da Empresa' for transferred contracts, and 'registrado n' + 'a Empresa'
            ' reads 'registrado na Empresa' otherwise.
            strSQL.AppendLine(" 'Contrato ' + CASE  ")
            strSQL.AppendLine("    WHEN NumVend_vhist IS NOT NULL THEN 'cessionado d' ")
            strSQL.AppendLine("    ELSE 'registrado n' ")
            strSQL.AppendLine("    END + 'a Empresa: ' + CAST(empresa_ven AS VARCHAR) + ' Obra: ' + Obra_ven + CASE  ")
            ' For a transferred contract, the previous sale number and the previous holder's name
            ' are added. A missing person row shows '[Não encontrado]' instead.
            strSQL.AppendLine("        WHEN NumVend_vhist IS NOT NULL THEN ' nº: ' + CAST(NumVend_vhist AS VARCHAR)  ")
            ' identificador is the unit list built by the STUFF subquery. If a sale has no item
            ' rows, it is NULL, and with SQL Server's default null concatenation the whole
            ' Descricao is NULL too.
            strSQL.AppendLine("        ELSE '' END + ', referente a(s) unidade(s):' + identificador + CASE  ")
            strSQL.AppendLine("        WHEN NumVend_vhist IS NOT NULL THEN ' do titular: ' + ISNULL(nome_pes, '[Não encontrado]') ")
            strSQL.AppendLine("        ELSE '' END AS Descricao, 1 AS Tipo ")
            strSQL.AppendLine("FROM  ( ")
            strSQL.AppendLine("    SELECT Vendas.empresa_ven, Vendas.obra_ven, Vendas.Num_Ven, Vendas.DataCad_Ven, Vendas.TipoVenda_Ven, ValorTot_Ven, ")
            strSQL.AppendLine("            ClienteVenda.Cliente_CVen, VendaHistAnt.NumVend_vhist, Pessoas.nome_pes, DataCessao_ven, ")
            ' Each item adds ' | ' + label, and FOR XML PATH('') glues the pieces into one string.
            ' STUFF(..., 2, 1, '') then deletes the second character, the first pipe. Units A1 and
            ' B2 give ' | A1 | B2', which becomes '  A1 | B2', and that follows 'unidade(s):' in
            ' the description.
            strSQL.AppendLine("        Identificador = STUFF( ( ")
            ' A CodPerson of -1 is labelled '[Sem personalização]'. A unit with no matching
            ' UnidadePer row, or a null identifier, is labelled '[Sem identificador]'.
            strSQL.AppendLine("                    SELECT ' | ' + CASE WHEN IV.CodPerson_Itv = -1 THEN '[Sem personalização]' ELSE ISNULL(Identificador_unid, '[Sem identificador]') END  ")
            strSQL.AppendLine("                    FROM  ( ")
            ' Items come from both ItensVenda and ItensRecebidas, so received sales also list
            ' their units. UNION drops rows that are identical in both tables.
            strSQL.AppendLine("                            SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
            strSQL.AppendLine("                            FROM   ItensVenda  ")
            strSQL.AppendLine("                            UNION ")
            strSQL.AppendLine("                            SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
            strSQL.AppendLine("                            FROM   ItensRecebidas ")
            strSQL.AppendLine("                    ) AS IV  ")
            strSQL.AppendLine("                    LEFT JOIN UnidadePer UP ")
            strSQL.AppendLine("                        ON  IV.Empresa_itv = UP.Empresa_unid ")
            strSQL.AppendLine("                        AND IV.Produto_Itv = UP.Prod_unid ")
            strSQL.AppendLine("                        AND IV.CodPerson_Itv = UP.NumPer_unid ")
            strSQL.AppendLine("                    WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
            strSQL.AppendLine("                        AND IV.NumVend_Itv = Vendas.Num_Ven ")
            strSQL.AppendLine("                        AND IV.Obra_Itv = Vendas.obra_ven   ")
            strSQL.AppendLine("                    FOR XML PATH('')), 2, 1, '' ) ")
            strSQL.AppendLine("    FROM   ( ")
            ' Vendas and VendasRecebidas are merged by column position, so the received-sale
            ' columns must stay in the same order as the Vendas list.
            strSQL.AppendLine("        SELECT empresa_ven, obra_ven, Num_Ven, DataCad_Ven, DataCessao_ven, TipoVenda_Ven, ValorTot_Ven ")
            strSQL.AppendLine("        FROM   Vendas ")
            strSQL.AppendLine("        UNION ")
            strSQL.AppendLine("        SELECT empresa_vrec, obra_vrec, Num_VRec, DataCad_VREC, DataCessao_vrec, TipoVenda_VRec, ValorTot_Vrec ")
            strSQL.AppendLine("        FROM   VendasRecebidas ")
            strSQL.AppendLine("    ) AS Vendas ")
            strSQL.AppendLine("    INNER JOIN ( ")
            ' Only client links with type 0 are kept, from both the regular and the received link
            ' tables. The outer WHERE matches the customer against Cliente_CVen from this set.
            strSQL.AppendLine("            SELECT Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen ")
            strSQL.AppendLine("            FROM   VendaClientes ")
            strSQL.AppendLine("            WHERE  Tipo_Cven = 0 ")
            strSQL.AppendLine("            UNION ")
            strSQL.AppendLine("            SELECT Empresa_vrc, Num_Vrc, Obra_Vrc, Cliente_Vrc ")
            strSQL.AppendLine("            FROM   VendaRecClientes ")
            strSQL.AppendLine("            WHERE  Tipo_Vrc = 0 ")
            strSQL.AppendLine("    ) AS ClienteVenda ")
            strSQL.AppendLine("    ON  Vendas.empresa_ven = ClienteVenda.Empresa_cven ")
            strSQL.AppendLine("    AND Vendas.obra_ven = ClienteVenda.Obra_CVen ")
            strSQL.AppendLine("    AND Vendas.Num_Ven = ClienteVenda.Num_CVen ")
            ' Finds a history row of maintenance type 2 or 8 whose new sale number is this sale.
            ' Its Cliente_vhist is the previous holder, looked up in Pessoas for the name. If
            ' several such rows match, the sale is listed once per row.
            strSQL.AppendLine("LEFT JOIN VendaHist  AS VendaHistAnt WITH(NOLOCK) ")
            strSQL.AppendLine("    ON  VendaHistAnt.Empresa_vhist = Vendas.Empresa_ven ")
            strSQL.AppendLine("    AND VendaHistAnt.Obra_vhist = Vendas.Obra_ven ")
            strSQL.AppendLine("    AND VendaHistAnt.NumNovaVend_vhist = Vendas.Num_ven ")
            strSQL.AppendLine("    AND VendaHistAnt.TipoMnt_vhist IN (2, 8) ")
            strSQL.AppendLine("LEFT JOIN Pessoas")
            strSQL.AppendLine("    ON  PESSOAS.cod_pes = VendaHistAnt.Cliente_vhist ")
            strSQL.AppendLine(") Vendas ")
            ' The customer filter sits outside the derived table, so the correlated unit subquery
            ' is evaluated for the sales that survive it.
            strSQL.AppendLine("WHERE  Vendas.Cliente_CVen = @CodigoCliente ")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the query for maintenances on the customer's sales, read from VendaHist. Titulo uses
    ''' the sale type stored in the history row, so type 0 and sale 15 give 'Realizada manutenção na
    ''' venda de nº 15', and Periodo is the maintenance date. Types 2 and 8 are excluded here; they
    ''' are the types the created and cancelled queries treat as rights transfers. Type 0 is
    ''' excluded as well.
    ''' </summary>
    Private Function ConsultarManutencoesVendasCliente() As String
        Try
            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT 'Realizada manutenção n' + CASE vendas.TipoVenda_vhist ")
            strSQL.AppendLine("    WHEN 0 THEN 'a venda' ")
            strSQL.AppendLine("    WHEN 1 THEN 'o aluguel' ")
            strSQL.AppendLine("    WHEN 2 THEN 'o aluguel garantido' ")
            strSQL.AppendLine("    WHEN 3 THEN 'a transação financeira' ")
            strSQL.AppendLine("    WHEN 4 THEN 'a revenda' ")
            strSQL.AppendLine("    ELSE 'o aluguel shopping' ")
            strSQL.AppendLine("    END +' de nº '+ CAST(Vendas.NumVend_vhist AS VARCHAR) AS Titulo, ")
            strSQL.AppendLine("    DataMnt_vhist  AS Periodo, ")
            ' Maps the maintenance type to a description. Codes not listed here, such as 6, fall
            ' to '[Não encontrado]'. The result is then followed by the company, the work and the
            ' unit list.
            strSQL.AppendLine("    'Tipo: ' + CASE vendas.TipoMnt_vhist ")
            strSQL.AppendLine("    WHEN 1 THEN 'renegociação de contrato' ")
            strSQL.AppendLine("    WHEN 3 THEN 'simulação de distrato' ")
            strSQL.AppendLine("    WHEN 4 THEN 'alteração de parâmetros'  ")
            strSQL.AppendLine("    WHEN 5 THEN 'alteração de juros em parcelas price' ")
            strSQL.AppendLine("    WHEN 7 THEN 'renegociação, que está pendente para aprovação' ")
            strSQL.AppendLine("    WHEN 8 THEN 'cessão de direitos, que está pendente para aprovação' ")
            strSQL.AppendLine("    WHEN 9 THEN 'renegociação com emissão de boletos, que está pendente para aprovação' ")
            strSQL.AppendLine("    WHEN 10 THEN 'renegociação de parcelas, que está pendente para aprovação' ")
            strSQL.AppendLine("    WHEN 11 THEN 'renegociação de parcelas com emissão de boletos, que está pendente para aprovação' ")
            strSQL.AppendLine("    WHEN 12 THEN 'renegociação parcelas' ")
            strSQL.AppendLine("    ELSE '[Não encontrado]' END +  ")
            strSQL.AppendLine("     '. Empresa: ' + CAST(Empresa_vhist AS VARCHAR) + ' Obra: ' + Obra_vhist + ")
            strSQL.AppendLine("    ', referente a(s) unidade(s):' + identificador AS Descricao, ")
            strSQL.AppendLine("    4  AS Tipo ")
            strSQL.AppendLine("FROM   ( ")
            strSQL.AppendLine("    SELECT VendaHist.Empresa_vhist, vendahist.Obra_vhist, VendaHist.NumVend_vhist, VendaHist.UsrCad_vhist, ")
            strSQL.AppendLine("        vendahist.UsrAprovacao_vhist, VendaHist.TipoMnt_vhist, VendaHist.TipoVenda_vhist, VendaHist.DataMnt_vhist, ")
            ' The unit list comes from ItensVendaHist filtered by Num_vhist, so it shows the items
            ' recorded for that particular maintenance, not the sale's current items. The product
            ' key used against UnidadePer is NumProdPsc_itvh.
            strSQL.AppendLine("        VendaClienteHist.CodPes_vch, Identificador = STUFF( ( ")
            strSQL.AppendLine("       SELECT ' | ' + CASE WHEN IVH.CodPerson_Itvh = -1 THEN '[Sem personalização]' ELSE ISNULL(Identificador_unid, '[Sem identificador]') END ")
            strSQL.AppendLine("            FROM ItensVendaHist AS IVH ")
            strSQL.AppendLine("            LEFT JOIN UnidadePer AS UP ")
            strSQL.AppendLine("                ON  IVH.Empresa_Itvh = UP.Empresa_unid ")
            strSQL.AppendLine("                AND IVH.NumProdPsc_itvh = UP.Prod_unid ")
            strSQL.AppendLine("                AND IVH.CodPerson_Itvh = UP.NumPer_unid ")
            strSQL.AppendLine("        WHERE  IVH.Empresa_itvh = VendaHist.Empresa_vhist ")
            strSQL.AppendLine("                AND IVH.NumVend_Itvh = VendaHist.NumVend_vhist ")
            strSQL.AppendLine("                AND IVH.Obra_Itvh = VendaHist.Obra_vhist ")
            strSQL.AppendLine("                AND IVH.NumVhist_Itvh = VendaHist.Num_vhist ")
            strSQL.AppendLine("                FOR XML PATH('') ), 2, 1, '' ) ")
            strSQL.AppendLine("FROM   VendaHist ")
            ' The client comes from VendaClienteHist for the same history number, with type 0. A
            ' maintenance is therefore listed for the customer who held the sale when it was
            ' recorded.
            strSQL.AppendLine("INNER JOIN VendaClienteHist")
            strSQL.AppendLine("    ON  VendaClienteHist.Empresa_vch = VendaHist.Empresa_vhist ")
            strSQL.AppendLine("    AND VendaClienteHist.Obra_vch = VendaHist.Obra_vhist ")
            strSQL.AppendLine("    AND VendaClienteHist.NumVhist_vch = VendaHist.Num_vhist ")
            strSQL.AppendLine("    AND VendaClienteHist.NumVend_vch = VendaHist.NumVend_vhist ")
            strSQL.AppendLine("    AND VendaClienteHist.Tipo_vch = 0 ")
            strSQL.AppendLine(")     Vendas ")
            strSQL.AppendLine("WHERE  Vendas.CodPes_vch = @CodigoCliente AND Vendas.TipoMnt_vhist NOT IN (0, 2, 8)")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the query for the customer's cancelled sales: only rows with a non-null
    ''' DataCancel_Ven, dated by that cancel date. Titulo follows the same pattern as the creation
    ''' query, so type 0 and sale 40 give 'Cancelada venda de nº: 40'.
    ''' </summary>
    Private Function ConsultarVendasCanceladasCliente() As String
        Try

            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT 'Cancelad' + CASE vendas.TipoVenda_Ven ")
            strSQL.AppendLine("    WHEN 0 THEN 'a venda' ")
            strSQL.AppendLine("    WHEN 1 THEN 'o aluguel' ")
            strSQL.AppendLine("    WHEN 2 THEN 'o aluguel garantido' ")
            strSQL.AppendLine("    WHEN 3 THEN 'a transação financeira' ")
            strSQL.AppendLine("    WHEN 4 THEN 'a revenda' ")
            strSQL.AppendLine("    ELSE 'o aluguel shopping' END  + ' de nº: ' + CAST(num_ven AS VARCHAR) AS Titulo, ")
            strSQL.AppendLine(" DataCancel_Ven  AS Periodo, 'Contrato cancelado da Empresa: ' + CAST(empresa_ven AS VARCHAR) + ' Obra: ' + Obra_ven + ")
            ' When the cancellation was a rights transfer, the description adds the new sale
            ' number and the new holder. For example, it reads ', via cessão de direitos, gerando
            ' novo nº: 41 para o novo titular: ' followed by the name, or '[Não encontrado]' when
            ' no person row matches.
            strSQL.AppendLine(" ', referente a(s) unidade(s):' + identificador + CASE  WHEN NumNovaVend_vhist IS NOT NULL THEN  ")
            strSQL.AppendLine(" ', via cessão de direitos, gerando novo nº: '  + CAST(NumNovaVend_vhist AS VARCHAR) + ' para o novo titular: ' + isnull(nome_pes, '[Não encontrado]')  ")
            strSQL.AppendLine(" ELSE '' END AS Descricao, 2 AS Tipo")
            strSQL.AppendLine("FROM   ( ")
            strSQL.AppendLine("        SELECT Vendas.empresa_ven, Vendas.obra_ven, Vendas.Num_Ven, Vendas.DataCancel_Ven, Vendas.TipoVenda_Ven, Vendas.ValorTot_Ven, ")
            strSQL.AppendLine("                VendaCliente.Cliente_CVen, VendaHistProx.NumNovaVend_vhist,  p.nome_pes,  Identificador = STUFF( ( ")
            strSQL.AppendLine("                SELECT ' | ' + CASE WHEN IV.CodPerson_Itv = -1 THEN '[Sem personalização]' ELSE ISNULL(Identificador_unid, '[Sem identificador]') END ")
            strSQL.AppendLine("                FROM (  ")
            strSQL.AppendLine("                     SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
            strSQL.AppendLine("                     FROM   ItensVenda  ")
            strSQL.AppendLine("                     UNION ")
            strSQL.AppendLine("                     SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
            strSQL.AppendLine("                     FROM   ItensRecebidas ")
            strSQL.AppendLine("                ) AS IV ")
            strSQL.AppendLine("                LEFT JOIN UnidadePer AS UP ")
            strSQL.AppendLine("                ON  IV.Empresa_itv = UP.Empresa_unid ")
            strSQL.AppendLine("                AND IV.Produto_Itv = UP.Prod_unid ")
            strSQL.AppendLine("                AND IV.CodPerson_Itv = UP.NumPer_unid ")
            strSQL.AppendLine("                WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
            strSQL.AppendLine("                    AND IV.NumVend_Itv = Vendas.Num_Ven ")
            strSQL.AppendLine("                    AND IV.Obra_Itv = Vendas.obra_ven   ")
            strSQL.AppendLine("                    FOR XML PATH('') ), 2, 1, '')  ")
            strSQL.AppendLine("FROM   ( ")
            strSQL.AppendLine("        SELECT empresa_ven, obra_ven, Num_Ven, DataCancel_Ven, TipoVenda_Ven, ValorTot_Ven, Cliente_Ven ")
            strSQL.AppendLine("        FROM   Vendas ")
            strSQL.AppendLine("        UNION ")
            strSQL.AppendLine("        SELECT empresa_vrec, obra_vrec, Num_VRec, DataCancel_Vrec, TipoVenda_VRec, ValorTot_Vrec, Cliente_Vrec ")
            strSQL.AppendLine("        FROM   VendasRecebidas ")
            strSQL.AppendLine(" ) AS Vendas")
            strSQL.AppendLine("INNER JOIN (     ")
            strSQL.AppendLine("        SELECT Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen FROM   VendaClientes WHERE  Tipo_Cven = 0 ")
            strSQL.AppendLine("        UNION ")
            strSQL.AppendLine("        SELECT Empresa_vrc, Num_Vrc, Obra_Vrc, Cliente_Vrc FROM   VendaRecClientes WHERE  Tipo_Vrc = 0 ")
            strSQL.AppendLine(") AS VendaCliente ")
            strSQL.AppendLine("  ON  Vendas.empresa_ven = VendaCliente.Empresa_cven    ")
            strSQL.AppendLine("  AND Vendas.obra_ven = VendaCliente.Obra_CVen   ")
            strSQL.AppendLine("  AND Vendas.Num_Ven = VendaCliente.Num_CVen   ")

            ' This join runs the other way from the creation query: it matches history rows where
            ' this sale is the old one (NumVend_vhist). NumNovaVend_vhist is then the sale that
            ' replaced it.
            strSQL.AppendLine("LEFT JOIN VendaHist  AS VendaHistProx WITH(NOLOCK) ")
            strSQL.AppendLine("    ON  VendaHistProx.Empresa_vhist = Vendas.Empresa_ven ")
            strSQL.AppendLine("    AND VendaHistProx.Obra_vhist = Vendas.Obra_ven ")
            strSQL.AppendLine("    AND VendaHistProx.NumVend_vhist = Vendas.Num_ven ")
            strSQL.AppendLine("    AND VendaHistProx.TipoMnt_vhist IN (2, 8) ")

            ' The replacing sale is looked up in both Vendas and VendasRecebidas to read its
            ' Cliente_Ven. Pessoas then turns that code into the new holder's name.
            strSQL.AppendLine("LEFT JOIN  ( ")
            strSQL.AppendLine("        SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven FROM Vendas  ")
            strSQL.AppendLine("        UNION ")
            strSQL.AppendLine("        SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec FROM VendasRecebidas  ")
            strSQL.AppendLine("    ) AS VendaProx ")
            strSQL.AppendLine("    ON VendaHistProx.Empresa_vhist = VendaProx.Empresa_ven ")
            strSQL.AppendLine("    AND VendaHistProx.Obra_vhist = VendaProx.Obra_Ven ")
            strSQL.AppendLine("    AND VendaHistProx.NumNovaVend_vhist = VendaProx.Num_Ven ")

            strSQL.AppendLine("LEFT JOIN Pessoas AS p ")
            strSQL.AppendLine("    ON  p.cod_pes = VendaProx.Cliente_Ven ")
            strSQL.AppendLine(")  Vendas ")
            ' The customer test uses the client link table, not Cliente_Ven. A sale is listed for
            ' each customer with a type-0 link to it.
            strSQL.AppendLine("WHERE  Vendas.Cliente_CVen = @CodigoCliente AND DataCancel_Ven IS NOT NULL ")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the query for billing-status changes on the customer's sales. Rows come from
    ''' Comentario entries whose text starts with 'Status da cobrança', each dated by DataHora_Com
    ''' and labelled Tipo 4. The filtro argument is inserted as raw SQL inside 'AND ( ... )'. It
    ''' must be a complete boolean expression over the derived table's columns; an empty string
    ''' yields 'AND ()', which does not parse.
    ''' </summary>
    Private Function ConsultarAlteracaoStatusCobrancaVenda(filtro As String) As String
        Try

            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT 'Alterado status de cobrança'  AS Titulo, DataHora_Com AS Periodo, ")
            ' The description names the contract by company, work and sale number, followed by the
            ' unit list built the same way as in the sale queries.
            strSQL.AppendLine("    'Contrato da Empresa: ' + CAST(empresa_ven AS VARCHAR) + ' Obra: ' + Obra_ven + ' nº: ' + CAST(Num_ven AS VARCHAR) + ")
            strSQL.AppendLine("    ', referente a(s) unidade(s):' + identificador AS Descricao, 4 AS Tipo ")
            strSQL.AppendLine("FROM   ( ")
            strSQL.AppendLine("    SELECT Vendas.empresa_ven, Vendas.obra_ven, Vendas.Num_Ven, Vendas.DataCad_Ven, Vendas.TipoVenda_Ven, Comentario.NumDoc_Com, ")
            strSQL.AppendLine("            ValorTot_Ven, ClienteVenda.Cliente_CVen, Comentario_Com, DataHora_Com, Identificador = STUFF(( ")
            strSQL.AppendLine("            SELECT ' | ' + CASE WHEN IV.CodPerson_Itv = -1 THEN '[Sem personalização]' ELSE ISNULL(Identificador_unid, '[Sem identificador]') END ")
            strSQL.AppendLine("            FROM  ")
            strSQL.AppendLine("            (SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv,  CodPerson_Itv  FROM ItensVenda ")
            strSQL.AppendLine("              UNION  ")
            strSQL.AppendLine("              SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr FROM ItensRecebidas  ")
            strSQL.AppendLine("            ) AS IV  ")
            strSQL.AppendLine("            LEFT JOIN UnidadePer AS UP ")
            strSQL.AppendLine("                ON  IV.Empresa_itv = UP.Empresa_unid ")
            strSQL.AppendLine("                AND IV.Produto_Itv = UP.Prod_unid ")
            strSQL.AppendLine("                AND IV.CodPerson_Itv = UP.NumPer_unid ")
            strSQL.AppendLine("            WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
            strSQL.AppendLine("                AND IV.NumVend_Itv = Vendas.Num_Ven ")
            strSQL.AppendLine("                AND IV.Obra_Itv = Vendas.obra_ven   ")
            strSQL.AppendLine("                FOR XML PATH('') ),  2, 1, '' ) ")
            strSQL.AppendLine("    FROM   (")
            strSQL.AppendLine("    SELECT empresa_ven, obra_ven, Num_Ven, DataCad_Ven, DataCessao_ven, TipoVenda_Ven, ValorTot_Ven ")
            strSQL.AppendLine("    FROM   Vendas ")
            strSQL.AppendLine("    UNION ")
            strSQL.AppendLine("    SELECT empresa_vrec, obra_vrec, Num_VRec, DataCad_VREC, DataCessao_vrec, TipoVenda_VRec, ValorTot_Vrec ")
            strSQL.AppendLine("    FROM   VendasRecebidas ")
            strSQL.AppendLine("    )       AS Vendas ")
            strSQL.AppendLine("    INNER JOIN ( ")
            strSQL.AppendLine("        SELECT Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen FROM   VendaClientes WHERE  Tipo_Cven = 0 ")
            strSQL.AppendLine("        UNION ")
            strSQL.AppendLine("        SELECT Empresa_vrc, Num_Vrc, Obra_Vrc, Cliente_Vrc FROM   VendaRecClientes WHERE  Tipo_Vrc = 0 ")
            strSQL.AppendLine("   )  AS ClienteVenda ")
            strSQL.AppendLine("    ON Vendas.empresa_ven = ClienteVenda.Empresa_cven  ")
            strSQL.AppendLine("    AND Vendas.obra_ven = ClienteVenda.Obra_CVen ")
            strSQL.AppendLine("    AND Vendas.Num_Ven = ClienteVenda.Num_CVen ")
            ' Comment rows are matched to sales by company only. The LIKE prefix test and the
            ' filtro condition are what narrow which comments appear for each sale.
            strSQL.AppendLine("    INNER JOIN Comentario ")
            strSQL.AppendLine("         ON  Comentario.Empresa_Com = Vendas.empresa_ven ")
            strSQL.AppendLine("  )  Vendas ")
            ' LIKE with a trailing % is a prefix match, so any comment whose text begins with
            ' 'Status da cobrança' counts.
            strSQL.AppendLine("WHERE  Vendas.Cliente_CVen = @CodigoCliente AND Comentario_Com LIKE 'Status da cobrança%' ")
            strSQL.AppendLine($"AND ({filtro})")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same shape as ConsultarAlteracaoStatusCobrancaVenda, but it selects comments starting with
    ''' 'Status da escritura' and titles them 'Alterado status de escritura'. Its sales union also
    ''' carries Cliente_Ven. The filtro string follows the same rule: a complete boolean SQL
    ''' expression, appended verbatim.
    ''' </summary>
    Private Function ConsultarAlteracaoStatusEscrituraVenda(filtro As String) As String
        Try

            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT 'Alterado status de escritura'  AS Titulo, DataHora_Com AS Periodo, ")
            strSQL.AppendLine("    'Contrato da Empresa: ' + CAST(empresa_ven AS VARCHAR) + ' Obra: ' + Obra_ven + ' nº: ' + CAST(Num_ven AS VARCHAR)  + ")
            strSQL.AppendLine("    ', referente a(s) unidade(s):' + identificador AS Descricao, 4 AS Tipo ")
            strSQL.AppendLine("FROM   ( ")
            strSQL.AppendLine("    SELECT Vendas.empresa_ven, Vendas.obra_ven, Vendas.Num_Ven, Vendas.DataCad_Ven, Vendas.TipoVenda_Ven, Comentario.NumDoc_Com, ValorTot_Ven, ")
            strSQL.AppendLine("            ClienteVenda.Cliente_CVen, Comentario_Com, DataHora_Com, Identificador = STUFF(( ")
            strSQL.AppendLine("            SELECT ' | ' + CASE WHEN IV.CodPerson_Itv = -1 THEN '[Sem personalização]' ELSE ISNULL(Identificador_unid, '[Sem identificador]') END ")
            strSQL.AppendLine("            FROM  ")
            strSQL.AppendLine("             (SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv FROM ItensVenda ")
            strSQL.AppendLine("              UNION  ")
            strSQL.AppendLine("              SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr FROM ItensRecebidas  ")
            strSQL.AppendLine("             ) AS IV  ")
            strSQL.AppendLine("            LEFT JOIN UnidadePer AS UP ")
            strSQL.AppendLine("                ON  IV.Empresa_itv = UP.Empresa_unid ")
            strSQL.AppendLine("                AND IV.Produto_Itv = UP.Prod_unid ")
            strSQL.AppendLine("                AND IV.CodPerson_Itv = UP.NumPer_unid ")
            strSQL.AppendLine("            WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
            strSQL.AppendLine("                AND IV.NumVend_Itv =  Vendas.Num_Ven ")
            strSQL.AppendLine("                AND IV.Obra_Itv = Vendas.obra_ven  ")
            strSQL.AppendLine("             FOR XML PATH('') ), 2, 1, '' ) ")
            strSQL.AppendLine("        FROM   (")
            strSQL.AppendLine("            SELECT empresa_ven,  obra_ven, Num_Ven, DataCad_Ven, DataCessao_ven, TipoVenda_Ven, ValorTot_Ven, Cliente_Ven ")
            strSQL.AppendLine("            FROM   Vendas ")
            strSQL.AppendLine("            UNION ")
            strSQL.AppendLine("            SELECT empresa_vrec, obra_vrec, Num_VRec, DataCad_VREC, DataCessao_vrec, TipoVenda_VRec, ValorTot_Vrec, Cliente_Vrec ")
            strSQL.AppendLine("            FROM   VendasRecebidas ")
            strSQL.AppendLine("            )       AS Vendas ")
            strSQL.AppendLine("           INNER JOIN ( ")
            strSQL.AppendLine("                SELECT Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen FROM   VendaClientes WHERE  Tipo_Cven = 0 ")
            strSQL.AppendLine("                UNION ")
            strSQL.AppendLine("                SELECT Empresa_vrc, Num_Vrc, Obra_Vrc, Cliente_Vrc FROM   VendaRecClientes WHERE  Tipo_Vrc = 0 ")
            strSQL.AppendLine("          )  AS ClienteVenda  ")
            strSQL.AppendLine("           ON  Vendas.Empresa_ven = ClienteVenda.Empresa_cven  ")
            strSQL.AppendLine("           AND Vendas.Obra_Ven = ClienteVenda.Obra_CVen ")
            strSQL.AppendLine("          AND Vendas.Num_Ven = ClienteVenda.Num_CVen  ")
            strSQL.AppendLine("          INNER JOIN Comentario    ")
            strSQL.AppendLine("             ON  Comentario.Empresa_Com = Vendas.empresa_ven ")
            strSQL.AppendLine("           )   Vendas    ")
            ' The customer match and the comment prefix are fixed here. Any extra narrowing, for
            ' example by comment document number, has to come through filtro.
            strSQL.AppendLine("WHERE  Vendas.Cliente_CVen = @CodigoCliente AND Comentario_Com LIKE 'Status da escritura%' ")
            strSQL.AppendLine($"AND ({filtro})")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns up to two rows for the customer's own record, joined with UNION ALL so neither is
    ''' dropped. The first is the registration, with Tipo 0 and dtcad_pes. The second is the latest
    ''' edit, present only when DataAlt_pes is not null.
    ''' </summary>
    Private Function ConsultarCadastroCliente() As String

        Try

            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT 'Cliente cadastrado no sistema'  AS Titulo, dtcad_pes AS Periodo, ")
            ' If UsrCad_pes is NULL, the concatenation makes this Descricao NULL, and the same
            ' holds for UsrAlt_pes in the second branch.
            strSQL.AppendLine("    'Cadastrado pelo usuário: ' + UsrCad_pes AS Descricao, 0 AS tipo ")
            strSQL.AppendLine("FROM   Pessoas ")
            strSQL.AppendLine("WHERE  cod_pes = @CodigoCliente ")
            strSQL.AppendLine("UNION ALL")
            ' Periodo prefers the timestamp of the matched comment, because it carries a time of
            ' day. It falls back to DataAlt_pes when no comment matched.
            strSQL.AppendLine("SELECT 'Alteração no cadastro do cliente' AS Titulo, ISNULL(Anexo.DataHora_Com, DataAlt_pes) AS Periodo, ")
            strSQL.AppendLine("    'Alteração realizada pelo usuário: ' + UsrAlt_pes AS Descricao, 4 AS Tipo ")
            strSQL.AppendLine("FROM   Pessoas")
            strSQL.AppendLine("LEFT JOIN ( ")
            ' Takes only the newest comment for the @ComentarioCliente document. Older comments
            ' are never considered, even if one of them falls on the edit day.
            strSQL.AppendLine("        SELECT TOP 1 DataHora_Com, NumDoc_Com FROM   Comentario ")
            strSQL.AppendLine("        WHERE NumDoc_Com = @ComentarioCliente ")
            strSQL.AppendLine("        ORDER BY DataHora_Com DESC")
            strSQL.AppendLine(" )  AS Anexo ")
            ' Style 103 renders both values as day/month/year text, so the comment matches
            ' whenever it falls on the same calendar day as DataAlt_pes, whatever the time.
            strSQL.AppendLine(" ON  CONVERT(VARCHAR, Anexo.DataHora_Com, 103) = CONVERT(VARCHAR, Pessoas.DataAlt_pes, 103) ")
            strSQL.AppendLine("WHERE  DataAlt_pes IS NOT NULL AND cod_pes = @CodigoCliente")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se já existe um usuário cadastrado com o mesmo login.
    ''' </summary>
    ''' <param name="Login">Login</param>
    ''' <returns>True ou False</returns>
    Public Function ExisteUsuarioCadastrado(Login As String) As Boolean
        ' Returns True when at least one Usuarios row is loaded for the given login, and False
        ' otherwise. Exceptions are rethrown to the caller.
        Try
            Dim oAutenticacao As New Usuarios
            ' The result starts as False, so any path that does not reach the RowCount test
            ' reports no user.
            ExisteUsuarioCadastrado = False
            With oAutenticacao
                ' The login is the only criterion set before Query.Load, with "AND" given as the
                ' connector between criteria.
                .Where.Login_usr.Value = Login
                .Query.Load("AND")
                If .RowCount > 0 Then
                    ExisteUsuarioCadastrado = True
                    ' Exits as soon as a match is found, keeping the True result.
                    Exit Function
                Else
                    ExisteUsuarioCadastrado = False
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
