' Builds the SQL text that reads one kind of address stored for incoming fiscal notes. The note's
' own address row supplies the street, district, city and country lookups, and registry data fills
' any gaps: the person's address for the issuer, or the company record for the recipient or
' bookkeeping company. The caller gets the SQL string and runs it itself. Optional company,
' bookkeeping company and note number filters narrow the rows.
#Region " Libraries "

Imports System.Text
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.NotasFiscais
Imports Talledex.UAU.Fiscal.Impostos

#End Region

Partial Public Class GerNotaFiscal

#Region " Methods "

    ''' <summary>
    ''' Returns the generated SELECT and runs nothing. Each optional argument left at -1 adds no
    ''' filter for that column, so the defaults return addresses of the given type for every note.
    ''' </summary>
    Public Function MontaEnderecoNFEntrada(TipoEndereco As GerNotaFiscalEntrada.TipoEnderecoEntrada, Optional Empresa_nfe As Integer = -1, Optional EmpresaEscr_nfe As Integer = -1, Optional Num_nfe As Integer = -1) As String

        Dim strJoinEndereco As New StringBuilder
        Dim cNota As New NotasFiscaisEnt
        Try

            ' These key columns let the caller match each address row back to its note by company
            ' and note number.
            cNota.Query.AddResultColumn("Empresa_nfee")
            cNota.Query.AddResultColumn("NumNfe_nfee")
            cNota.Query.AddResultColumn("TipoPes_Nfee", "TipoPes")

            cNota.Query.AddResultColumn("CNPJ_Nfee", "CNPJ")
            cNota.Query.AddResultColumn("InscrEst_Nfee", "InscEstadual")
            cNota.Query.AddResultColumn("InscrMunic_Nfee", "InscMunicipal")

            cNota.Query.AddResultColumn("NumEnd_nfee", "NumEndereco")
            cNota.Query.AddResultColumn("Compl_nfee", "Complemento")
            cNota.Query.AddResultColumn("NumBrrLogBrr_nfee", "NumBairro")
            cNota.Query.AddResultColumn("NumLogrLogBrr_nfee", "NumLogradouro")
            cNota.Query.AddResultColumn("CodPes_nfe", "CodPessoa")

            ' CodSIAF and TipoEndereco come only from the LEFT-joined Cidades and Logradouro
            ' reached through the note's own address, so they are NULL when that address has no
            ' street/district link.
            cNota.Query.AddResultColumn("Cidades.CodSIAF_cid", "CodSIAF")

            cNota.Query.AddResultColumn("Logradouro.SiglaCaixa_logr", "TipoEndereco")

            ' Both branches add the same output aliases (Endereco, CEP, Bairro, Cidade, UF,
            ' NumCidade and so on), so callers read one column set whatever the address type.
            Select Case TipoEndereco
                Case GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente

                    ' In each COALESCE the structured value from the note's linked street,
                    ' district or city wins, and the registry text is used only when that join
                    ' found nothing or the column is NULL.
                    cNota.Query.AddResultExpression("COALESCE(Logradouro.Desc_Logr, PesEndereco.Endereco_pend)", "Endereco")
                    cNota.Query.AddResultExpression("COALESCE(Logradouro.CEP_Logr, PesEndereco.CEP_pend)", "CEP")
                    cNota.Query.AddResultExpression("COALESCE(Bairro.Desc_brr, PesEndereco.Bairro_pend)", "Bairro")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.Desc_cid, PesEndereco.Cidade_pend)", "Cidade")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.DescUF_cid, PesEndereco.UF_pend)", "UF")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.Num_cid, CidadesPessoas.Num_cid)", "NumCidade")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.CodIBGE_cid, CidadesPessoas.CodIBGE_cid)", "CodIBGE")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.CodMunicipio_cid, CidadesPessoas.CodMunicipio_cid)", "CodMunicipio")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.Codigo_Nacao, NacaoPessoas.Codigo_Nacao)", "CodNacao")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.Descr_Nacao, NacaoPessoas.Descr_Nacao)", "DescrNacao")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.CodBancoCentral_Nacao, NacaoPessoas.CodBancoCentral_Nacao)", "CodNacaoBACEN")
                    ' Only these two columns fall back to an empty string, so they never come back
                    ' NULL while a matching person exists.
                    cNota.Query.AddResultExpression("COALESCE(Pessoas.Dtcad_pes, '')", "DataCadPes")
                    cNota.Query.AddResultExpression("COALESCE(Pessoas.Nome_pes, '')", "NomePessoa")

                    'Dados Extras --
                    cNota.Joins.Add("Pessoas", JoinParameter.enumJoinType.INNER)
                    ' INNER join: a note whose CodPes_nfe has no row in Pessoas yields no issuer
                    ' address at all.
                    cNota.Joins("Pessoas").CodPes_nfe.JoinColumn = "Cod_pes"

                    ' Only person address rows with Tipo_pend = 0 are joined. A person with no
                    ' such row drops the note, and several such rows would repeat it.
                    Dim cPessoaEnd As New PesEndereco
                    cPessoaEnd.Where.Tipo_pend.UseParameter = False
                    cPessoaEnd.Where.Tipo_pend.Value = 0
                    cNota.Joins.Add(cPessoaEnd.Query.GenerateSQL(), "PesEndereco", JoinParameter.enumJoinType.INNER, True)
                    cNota.Joins("PesEndereco").AddJoinCondition(cNota.Joins("Pessoas"), _Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"


                    ' A second Cidades join needs its own alias so the later Joins("Cidades") for
                    ' the note's address stays separate from this one.
                    cNota.Joins.Add("Cidades", "CidadesPessoas", JoinParameter.enumJoinType.LEFT, False)
                    cNota.Joins("CidadesPessoas").AddJoinCondition(cNota.Joins("PesEndereco"), _PesEndereco.Parameters.NumCid_pend, WhereParameter.Operand.Equal).JoinColumn = "Num_cid"

                    cNota.Joins.Add("Nacao", "NacaoPessoas", JoinParameter.enumJoinType.LEFT, False)
                    ' Country follows the person's registry city, which is the fallback when the
                    ' note's address has no resolvable city.
                    cNota.Joins("NacaoPessoas").AddJoinCondition(cNota.Joins("CidadesPessoas"), _Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = "Codigo_Nacao"

                Case GerNotaFiscalEntrada.TipoEnderecoEntrada.Destinatario, GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao
                    'Dados Extras --
                    cNota.Query.AddResultExpression("COALESCE(Logradouro.Desc_Logr, Empresas.Endereco_emp)", "Endereco")
                    cNota.Query.AddResultExpression("COALESCE(Logradouro.CEP_Logr, Empresas.CEP_emp)", "CEP")
                    cNota.Query.AddResultExpression("COALESCE(Bairro.Desc_brr, Empresas.Setor_emp)", "Bairro")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.Desc_cid, Empresas.Cidade_emp)", "Cidade")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.DescUF_cid, Empresas.UF_emp)", "UF")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.Num_cid, CidadesEmpresa.Num_cid)", "NumCidade")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid)", "CodIBGE")
                    cNota.Query.AddResultExpression("COALESCE(Cidades.CodMunicipio_cid, CidadesEmpresa.CodMunicipio_cid)", "CodMunicipio")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao)", "CodNacao")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.Descr_Nacao, NacaoEmpresa.Descr_Nacao)", "DescrNacao")
                    cNota.Query.AddResultExpression("COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao)", "CodNacaoBACEN")

                    ' INNER join: the note survives only if the chosen company code exists in
                    ' Empresas.
                    cNota.Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)

                    ' The same Empresas join is keyed on the note's company for the recipient and
                    ' on its bookkeeping company for EmpresaEscrituracao.
                    If TipoEndereco = GerNotaFiscalEntrada.TipoEnderecoEntrada.Destinatario Then
                        cNota.Joins("Empresas").Empresa_nfe.JoinColumn = "Codigo_emp"
                    ElseIf TipoEndereco = GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao Then
                        cNota.Joins("Empresas").EmpresaEscr_nfe.JoinColumn = "Codigo_emp"
                    End If

                    cNota.Joins.Add("Cidades", "CidadesEmpresa", JoinParameter.enumJoinType.LEFT, False)
                    cNota.Joins("CidadesEmpresa").AddJoinCondition(cNota.Joins("Empresas"), _Empresas.Parameters.NumCid_emp, WhereParameter.Operand.Equal).JoinColumn = "Num_cid"

                    cNota.Joins.Add("Nacao", "NacaoEmpresa", JoinParameter.enumJoinType.LEFT, False)
                    cNota.Joins("NacaoEmpresa").AddJoinCondition(cNota.Joins("CidadesEmpresa"), _Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = "Codigo_Nacao"
            End Select

            ' The enum's integer value selects the address row kind: an enum value of 2, for
            ' example, gives WHERE Tipo_nfee = 2. This INNER join drops notes with no address of
            ' the requested type.
            strJoinEndereco.AppendFormat("SELECT * FROM NotasFiscaisEntEndereco WHERE Tipo_nfee = {0}", CInt(TipoEndereco))

            cNota.Joins.Add(strJoinEndereco.ToString(), "NotasFiscaisEntEndereco", JoinParameter.enumJoinType.INNER, True)
            ' Both columns must match, so an address row belongs to one note of one company.
            cNota.Joins("NotasFiscaisEntEndereco").Empresa_nfe.JoinColumn = "Empresa_nfee"
            cNota.Joins("NotasFiscaisEntEndereco").Num_nfe.JoinColumn = "NumNfe_nfee"

            ' LogBairro is matched on district and street together, which then resolves the street
            ' and district below.
            cNota.Joins.Add("LogBairro", JoinParameter.enumJoinType.LEFT)
            cNota.Joins("LogBairro").AddJoinCondition(cNota.Joins("NotasFiscaisEntEndereco"), _NotasFiscaisEntEndereco.Parameters.NumBrrLogBrr_nfee, WhereParameter.Operand.Equal).JoinColumn = "NumBrr_logBrr"
            cNota.Joins("LogBairro").AddJoinCondition(cNota.Joins("NotasFiscaisEntEndereco"), _NotasFiscaisEntEndereco.Parameters.NumLogrLogBrr_nfee, WhereParameter.Operand.Equal).JoinColumn = "NumLogr_logBrr"

            cNota.Joins.Add("Logradouro", JoinParameter.enumJoinType.LEFT)
            cNota.Joins("Logradouro").AddJoinCondition(cNota.Joins("LogBairro"), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = "Num_logr"

            cNota.Joins.Add("Bairro", JoinParameter.enumJoinType.LEFT)
            cNota.Joins("Bairro").AddJoinCondition(cNota.Joins("LogBairro"), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = "Num_brr"

            ' The city is reached through the district, not the street, and the country through
            ' that city. A missing district leaves city, UF, IBGE and country to the registry
            ' fallbacks.
            cNota.Joins.Add("Cidades", JoinParameter.enumJoinType.LEFT)
            cNota.Joins("Cidades").AddJoinCondition(cNota.Joins("Bairro"), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = "Num_cid"

            cNota.Joins.Add("Nacao", JoinParameter.enumJoinType.LEFT)
            cNota.Joins("Nacao").AddJoinCondition(cNota.Joins("Cidades"), _Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = "Codigo_Nacao"

            ' With UseParameter off, the value is written into the SQL text. That matters because
            ' the caller receives only the string, with no parameter list.
            If Empresa_nfe <> -1 Then
                cNota.Where.Empresa_nfe.UseParameter = False
                cNota.Where.Empresa_nfe.Value = Empresa_nfe
            End If

            If Num_nfe <> -1 Then
                cNota.Where.Num_nfe.UseParameter = False
                cNota.Where.Num_nfe.Value = Num_nfe
            End If

            If EmpresaEscr_nfe <> -1 Then
                cNota.Where.EmpresaEscr_nfe.UseParameter = False
                cNota.Where.EmpresaEscr_nfe.Value = EmpresaEscr_nfe
            End If

        Catch ex As Exception
            ' Any failure while building the query is rethrown unchanged to the caller.
            Throw
        End Try

        ' Generating the SQL reflects every join and filter added above, so this call must come
        ' last.
        Return cNota.Query.GenerateSQL

    End Function

#End Region

End Class
