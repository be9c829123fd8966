' Builds and runs the database queries that collect the people named in a document. The first
' query gets a person's spouse with personal, address, document, bank, income and reference data.
' The other two get the clients of a sale or of a proposal, filtered by client role and person
' type. The spouse query is built through repository objects: it adds aliased result columns,
' left-joined tables and derived-table joins generated from other repository objects, then loads
' with its filters combined by AND. The two client queries are written as SQL text and loaded
' directly. Each returns the same column names with the sale's or proposal's own client first, so
' callers read both the same way.
Imports Talledex.UAU.Repositorio
Imports System.Text
Partial Public Class GerAssistenteDocumentos

    ''' <summary>
    ''' Returns the spouse of the person whose code is codPessoa. Dependente rows are filtered by
    ''' owner and spouse kinship, and the spouse's own data is reached through CodDepCad_Dep. Every
    ''' join on the dependent query is a left join, so a spouse with no address, phone, document or
    ''' bank row still comes back, with those columns null.
    ''' </summary>
    Public Function ConsultarConjuge(codPessoa As Integer) As Dependente
        Dim objDep As New Repositorio.Dependente
        Try
            objDep.Query.AddResultColumn("Pessoas.Nome_pes", "Nome")
            objDep.Query.AddResultColumn("Pessoas.Dtnasc_pes", "Nascimento")
            ' Birth date, document date and issue date are each selected twice under two aliases,
            ' so both aliases carry the same raw value.
            objDep.Query.AddResultColumn("Pessoas.Dtnasc_pes", "Nascimento_extenso")
            objDep.Query.AddResultColumn("Pessoas.Tipo_pes", "Tipo_pes")
            objDep.Query.AddResultColumn("Pessoas.Cpf_pes", "Cpf")
            objDep.Query.AddResultColumn("Pessoas.Cod_pes", "Codigo")

            ' ISNULL stops a missing complement from turning the whole concatenation into NULL;
            ' with no complement the result ends in a trailing space, e.g. "Rua A ".
            objDep.Query.AddResultColumn("PesEndereco.Endereco_pend + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '')", "Endereco")
            objDep.Query.AddResultColumn("PesEndereco.NumEnd_pend", "Num_Endereco")
            objDep.Query.AddResultColumn("PesEndereco.CEP_pend", "Cep")
            objDep.Query.AddResultColumn("PesEndereco.Bairro_pend", "Bairro")
            objDep.Query.AddResultColumn("PesEndereco.Cidade_pend", "Cidade")
            objDep.Query.AddResultColumn("PesEndereco.UF_pend", "Uf")
            objDep.Query.AddResultColumn("PesEndereco.ReferEnd_pend", "Ref")
            objDep.Query.AddResultColumn("PesEndereco.Proprio_pend", "End_proprio")

            objDep.Query.AddResultColumn("Pessoas.Email_pes", "Email")
            objDep.Query.AddResultColumn("Pessoas.EndWWW_pes", "Home_page")
            objDep.Query.AddResultColumn("Pessoas.NomeFant_Pes", "Fantasia")

            ' Columns from here on are unqualified, so each name must exist in only one joined
            ' table; adding a join whose table shares one of these names makes the query
            ' ambiguous.
            objDep.Query.AddResultColumn("Nacion_pf", "Nacionalidade")
            objDep.Query.AddResultColumn("Estciv_pf", "Est_Civil")
            objDep.Query.AddResultColumn("Descr_pro", "Profissao")

            objDep.Query.AddResultColumn("Tdoc_pf", "Doc_Tipo")
            objDep.Query.AddResultColumn("Dtdoc_pf", "Doc_data")
            objDep.Query.AddResultColumn("Dtdoc_pf", "Doc_data_extenso")
            objDep.Query.AddResultColumn("Doc_pf", "Doc_numero")
            objDep.Query.AddResultColumn("Naturalid_pf", "Doc_naturalidade")
            objDep.Query.AddResultColumn("UfNasc_pf", "Doc_naturalUF")

            objDep.Query.AddResultColumn("Mae_pf", "Nome_mae")
            objDep.Query.AddResultColumn("Pai_pf", "Nome_pai")

            objDep.Query.AddResultColumn("RegCasamento_pf", "Regime_Casamento")
            objDep.Query.AddResultColumn("Sexo_pf", "Sexo")
            objDep.Query.AddResultColumn("DataCasam_Dep", "Data_casamento")
            ' Builds "(ddd) number", e.g. ddd 11 and number 12345678 give "(11) 12345678"; if
            ' either part is null the whole value is null.
            objDep.Query.AddResultExpression("'(' + CAST(ddd_tel AS VARCHAR) + ') ' + CAST(fone_tel  AS VARCHAR)", "Telefone")
            objDep.Query.AddResultColumn("Registro_Doc", "RG")
            objDep.Query.AddResultColumn("OrgaoEmissor_Doc", "Orgao_Exp")
            objDep.Query.AddResultColumn("UF_Doc", "Uf_Orgao_Exp")
            objDep.Query.AddResultColumn("DataEmissao_Doc", "Data_Exp")
            objDep.Query.AddResultColumn("DataEmissao_Doc", "Data_Exp_extenso")

            objDep.Query.AddResultColumn("Banco_pcb", "Banco_padrao")
            objDep.Query.AddResultColumn("Agencia_pcb", "Agencia_padrao")
            objDep.Query.AddResultColumn("Conta_pcb", "Conta-Dac_padrao")

            ' When the commercial address row has TipoEndEmp_pend = 0, its own fields are used.
            ' Any other value, including NULL when no commercial row exists, takes the employer's
            ' main address from PesEnderecoEmpresa. That address is also null when there is no
            ' commercial row, since it joins through that row.
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.Bairro_pend ELSE PesEnderecoEmpresa.Bairro_pend END", "Com_Bairro")
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.CEP_pend ELSE PesEnderecoEmpresa.CEP_pend END", "Com_Cep")
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.Cidade_pend ELSE PesEnderecoEmpresa.Cidade_pend END", "Com_Cidade")
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.Endereco_pend + ' ' + ISNULL(PesEnderecoComercial.ComplEndereco_pend, '') ELSE PesEnderecoEmpresa.Endereco_pend + ' ' + ISNULL(PesEnderecoEmpresa.ComplEndereco_pend, '') END", "Com_Endereco")
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.ReferEnd_pend ELSE PesEnderecoEmpresa.ReferEnd_pend END", "Com_EndReferencia")
            ' The company name comes from the commercial row's own field in the first case and
            ' from the company's Pessoas name in the second.
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.NomeEmp_pend ELSE PesEnderecoEmpresa.Nome_pes END", "Com_NomeEmpresa")
            objDep.Query.AddResultExpression("CASE WHEN PesEnderecoComercial.TipoEndEmp_pend = 0 then PesEnderecoComercial.UF_pend ELSE PesEnderecoEmpresa.UF_pend END", "Com_Uf")
            objDep.Query.AddResultColumn("Cargo_pf", "Com_Cargo")
            objDep.Query.AddResultColumn("Renda_SalF", "Com_Renda")

            objDep.Query.AddResultColumn("RefPessoal1_ppf", "RefPessoal1_Nome")
            objDep.Query.AddResultColumn("RefPessoal2_ppf", "RefPessoal2_Nome")
            objDep.Query.AddResultExpression("'(' + CAST(RefPessoal1DDD_ppf AS VARCHAR) + ') ' + CAST(RefPessoal1Fone_ppf  AS VARCHAR)", "RefPessoal1_Fone")
            objDep.Query.AddResultExpression("'(' + CAST(RefPessoal2DDD_ppf AS VARCHAR) + ') ' + CAST(RefPessoal2Fone_ppf  AS VARCHAR)", "RefPessoal2_Fone")

            ' Pessoas holds the spouse's own record, matched by CodDepCad_Dep; PesFis, Profissao
            ' and PesTel chain off it in turn, each referring to a join already added, so that
            ' order is kept.
            objDep.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
            objDep.Joins("Pessoas").CodDepCad_Dep.JoinColumn = "Cod_pes"

            objDep.Joins.Add("PesFis", DAL.JoinParameter.enumJoinType.LeftJoin)
            objDep.Joins("PesFis").AddJoinCondition(objDep.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pf"

            objDep.Joins.Add("Profissao", DAL.JoinParameter.enumJoinType.LeftJoin)
            objDep.Joins("Profissao").AddJoinCondition(objDep.Joins("PesFis"), Repositorio._PesFis.Parameters.NumPro_pf, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_pro"

            objDep.Joins.Add("PesTel", DAL.JoinParameter.enumJoinType.LeftJoin)
            ' If several PesTel rows match, the spouse's row repeats once per match.
            objDep.Joins("PesTel").AddJoinCondition(objDep.Joins("PesFis"), Repositorio._PesFis.Parameters.Cod_pf, DAL.WhereParameter.Operand.Equal).JoinColumn = "Pes_tel"

            Dim objPesEndereco As New Repositorio.PesEndereco
            ' Setting UseParameter to False writes the value 0 into the generated SQL text, which
            ' becomes a derived table of type-0 addresses joined on CodPes_pend.
            objPesEndereco.Where.Tipo_pend.UseParameter = False
            objPesEndereco.Where.Tipo_pend.Value = 0
            objDep.Joins.Add(objPesEndereco.Query.GenerateSQL("AND"), "PesEndereco", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("PesEndereco").AddJoinCondition(objDep.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

            ' A second copy of PesEndereco, restricted to type 2, is the source of the commercial
            ' columns and of the CodEmp_pend used by the company join below.
            Dim objPesEnderecoComercial As New Repositorio.PesEndereco
            objPesEnderecoComercial.Where.Tipo_pend.UseParameter = False
            objPesEnderecoComercial.Where.Tipo_pend.Value = 2
            objDep.Joins.Add(objPesEnderecoComercial.Query.GenerateSQL("AND"), "PesEnderecoComercial", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("PesEnderecoComercial").AddJoinCondition(objDep.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

            ' A derived table of type-0 addresses, inner-joined to Pessoas so each carries its
            ' owner's name. It is joined on the commercial row's CodEmp_pend, so it yields the
            ' address of the company that the spouse's commercial address points to.
            Dim objPesEnderecoEmpresa As New Repositorio.PesEndereco
            objPesEnderecoEmpresa.Query.AddResultColumn("Nome_pes")
            objPesEnderecoEmpresa.Query.AddResultColumn("CodPes_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("Bairro_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("CEP_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("Cidade_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("Endereco_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("ComplEndereco_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("ReferEnd_pend")
            objPesEnderecoEmpresa.Query.AddResultColumn("UF_pend")
            objPesEnderecoEmpresa.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
            objPesEnderecoEmpresa.Joins("Pessoas").CodPes_pend.JoinColumn = "Cod_pes"
            objPesEnderecoEmpresa.Where.Tipo_pend.UseParameter = False
            objPesEnderecoEmpresa.Where.Tipo_pend.Value = 0
            objDep.Joins.Add(objPesEnderecoEmpresa.Query.GenerateSQL("AND"), "PesEnderecoEmpresa", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("PesEnderecoEmpresa").AddJoinCondition(objDep.Joins("PesEnderecoComercial"), Repositorio._PesEndereco.Parameters.CodEmp_pend, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

            ' Prospect, matched on the spouse code, and ProspectFis, matched on the prospect
            ' number, supply the two personal-reference names and phones.
            objDep.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.LeftJoin)
            objDep.Joins("Prospect").CodDepCad_Dep.JoinColumn = "CodPes_ppt"
            objDep.Joins.Add("ProspectFis", DAL.JoinParameter.enumJoinType.LeftJoin)
            objDep.Joins("ProspectFis").AddJoinCondition(objDep.Joins("Prospect"), Repositorio._Prospect.Parameters.Num_ppt, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumPpt_ppf"

            ' Only salary rows with no NumCapRH_SalF are joined, and they supply Com_Renda.
            Dim strJoin As String = "SELECT CodPes_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF FROM SalarioFunc WHERE NumCapRH_SalF IS NULL"
            objDep.Joins.Add(strJoin, "SalarioFunc", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("SalarioFunc").CodDepCad_Dep.JoinColumn = "CodPes_SalF"

            ' Only the account flagged Padrao_pcb = 1 feeds the bank columns.
            strJoin = "SELECT Banco_pcb, Agencia_pcb, Conta_pcb,Pes_pcb FROM PesBanco WHERE Padrao_pcb = 1 "
            objDep.Joins.Add(strJoin, "PesBanco", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("PesBanco").CodDepCad_Dep.JoinColumn = "Pes_pcb"

            ' Only documents with Tipo_Doc 1 feed the RG, issuer and issue-date columns.
            strJoin = "SELECT Registro_Doc, OrgaoEmissor_Doc, UF_Doc, DataEmissao_Doc, CodPes_Doc FROM pessoasdoc WHERE Tipo_Doc = " & 1
            objDep.Joins.Add(strJoin, "PessoasDoc", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            objDep.Joins("PessoasDoc").CodDepCad_Dep.JoinColumn = "CodPes_Doc"

            ' codPessoa is matched against the owner column, not the spouse's code, and
            ' NumGPar_Dep limits rows to spouse kinship; Load combines both with AND.
            objDep.Where.CodFunc_Dep.Value = codPessoa
            objDep.Where.NumGPar_Dep.Value = GerCapacitacao.EnTipoDependente.Conjuge

            objDep.Query.Load("AND")

            Return objDep
        Catch ex As Exception
            Throw ex
        Finally
            objDep.Dispose()
            objDep = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the clients of one sale, narrowed by client role and person type, as rows of
    ''' Cliente_CVen, Tipo_Cven, PorcTitular_Cven and the client's Tipo_pes.
    ''' </summary>
    Public Function ConsultarClienteVen(empresa As Integer, obra As String, numVenda As Integer, tipoPes As TipoPes, tipoCliente As TipoCliente) As Repositorio.VendaClientes
        Dim objVenClient As New Repositorio.VendaClientes
        Dim sql As New StringBuilder
        Try
            sql.AppendLine("  SELECT Cliente_CVen, Tipo_Cven, PorcTitular_Cven, P2.Tipo_pes FROM Vendas")
            sql.AppendLine("     INNER JOIN VendaClientes")
            ' The three-part key ties each listed client to its sale; Pessoas is the sale's main
            ' client and P2 is the listed client.
            sql.AppendLine("        ON VendaClientes.Empresa_cven = Vendas.Empresa_ven AND VendaClientes.Obra_CVen = Vendas.Obra_Ven AND VendaClientes.Num_CVen = Vendas.Num_Ven")
            sql.AppendLine("     INNER JOIN Pessoas ON Pessoas.cod_pes = Vendas.Cliente_Ven")
            sql.AppendLine("     INNER JOIN Pessoas P2 ON P2.cod_pes = VendaClientes.Cliente_CVen")
            ' Numbers and enum values are written into the text as integers. Obra becomes empty
            ' when null, has each single quote doubled and is then quoted, e.g. O'B becomes
            ' 'O''B'.
            sql.AppendLine(String.Format(" WHERE Num_Ven = {0} AND Empresa_ven = {1} AND Obra_CVen = '{2}' AND Tipo_Cven = {3} AND P2.Tipo_pes = {4}", numVenda, empresa, If(obra, String.Empty).Replace("'", "''"), Convert.ToInt32(tipoCliente), Convert.ToInt32(tipoPes)))
            ' The sale's own client sorts first (0), then the others by name.
            sql.AppendLine("  ORDER BY CASE WHEN P2.cod_pes = Pessoas.cod_pes THEN 0 ELSE 1 END, P2.nome_pes")
            objVenClient.loadDefaultView(sql.ToString())

            Return objVenClient
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The proposal counterpart of ConsultarClienteVen; its columns are aliased to the sale names
    ''' so the result has the same shape.
    ''' </summary>
    Public Function ConsultarClienteProp(numProposta As Integer, tipoPes As TipoPes, tipoCliente As TipoCliente) As Repositorio.PropostaClientes
        Dim objpropClient As New Repositorio.PropostaClientes
        Dim sql As New System.Text.StringBuilder
        Try

            sql.AppendLine(" SELECT  CodPes_ppt as Cliente_CVen, Tipo_Pcli as Tipo_Cven , PorcTitular_Pcli as PorcTitular_Cven, Tipo_pes ")
            sql.AppendLine(" FROM   (")
            ' The inner derived table "clientes" picks the proposal's clients that match role and
            ' person type, taking each prospect's person code from Prospect and Tipo_pes from
            ' Pessoas.
            sql.AppendLine("  SELECT * ")
            sql.AppendLine(" FROM   PropostaClientes ")
            sql.AppendLine(" INNER JOIN Prospect ON  Prospect.Num_ppt = PropostaClientes.NumPptCliente_pcli")
            sql.AppendLine(" INNER JOIN Pessoas  ON  Pessoas.cod_pes = Prospect.CodPes_ppt")
            sql.AppendLine(String.Format(" WHERE NumProp_pcli = {0} AND Tipo_Pcli = {1} AND tipo_pes = {2} )  AS clientes", numProposta, CInt(tipoCliente), CInt(tipoPes)))
            ' Joining PropostaVenda lets the client whose prospect is the proposal's main one sort
            ' first; the rest have no further order.
            sql.AppendLine("  INNER JOIN PropostaVenda ON  PropostaVenda.NumProp_pven = clientes.NumProp_pcli")
            sql.AppendLine("  ORDER BY CASE WHEN clientes.NumPptCliente_pcli = propostavenda.NumPptCliente_pven THEN 0 ELSE 1 END")
            objpropClient.loadDefaultView(sql.ToString())

            Return objpropClient
        Catch ex As Exception
            Throw ex
        Finally
            objpropClient = Nothing
        End Try

    End Function
End Class
