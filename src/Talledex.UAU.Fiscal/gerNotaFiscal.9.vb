' Builds, without running it, one SQL SELECT that returns the standardized address of a chosen
' type for outgoing invoices, with optional filters on company, bookkeeping company and invoice
' number. The invoice's own address row is joined through street, neighborhood, city and country
' tables. For the issuer, bookkeeping-company and recipient types, each field falls back to the
' company or person registry when the invoice address does not resolve. The caller gets only the
' query text and must execute it itself.
Option Explicit On

Imports Talledex.UAU.DAL.Comum.UnitOfWork
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Api.OpenAPI
Imports Talledex.UAU.Api.Client.Core.OAuth
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Fiscal.Notas
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.Notas.NFE
Imports Newtonsoft.Json.Linq
Imports Talledex.Common.Extensions
Imports System.CodeDom.Compiler
Imports Talledex.UAU.Interfaces.Infra.BancoDados

Partial Public Class GerNotaFiscal
    Implements IDisposable

    ''' <summary>
    ''' Recupera o endereço formatado/padronizado de empresas e pessoas
    ''' </summary>
    ''' <param name="TipoEndereco">Endereço da pessoa ou empresa</param>
    ''' <returns></returns>
    Public Function MontaEnderecoNFSaida(TipoEndereco As TipoEnderecoSaida, Optional Empresa_nf As Integer = -1, Optional EmpresaEscr_nf As Integer = -1, Optional Num_nf As Integer = -1, Optional TipoCidadeExterna As Integer = -1) As String

        ' Holds only the derived-table text for NotaFiscalEndereco; the rest of the query is
        ' assembled by the boNotaFiscal builder.
        Dim sql As New StringBuilder
        Dim boNotaFiscal As New Repositorio.NotasFiscais
        ' Used only when TipoCidadeExterna is supplied, to add a city code mapping join.
        Dim boCidadeDePara As New CidadeDePara

        Try
            ' Unaliased columns keep their database names, and aliased ones are the names callers
            ' read from the result.
            boNotaFiscal.Query.AddResultColumn("Empresa_NfEnd")
            boNotaFiscal.Query.AddResultColumn("NumNf_NfEnd")
            boNotaFiscal.Query.AddResultColumn("TipoPes_NfEnd", "TipoPes")
            boNotaFiscal.Query.AddResultColumn("CNPJ_NfEnd", "CNPJ")
            boNotaFiscal.Query.AddResultColumn("InscrEst_NfEnd", "InscEstadual")
            boNotaFiscal.Query.AddResultColumn("InscrMunic_NfEnd", "InscMunicipal")
            boNotaFiscal.Query.AddResultColumn("NumEnd_NfEnd", "NumEndereco")
            boNotaFiscal.Query.AddResultColumn("Compl_NfEnd", "Complemento")
            boNotaFiscal.Query.AddResultColumn("NumBrrLogBrr_NfEnd", "NumBairro")
            boNotaFiscal.Query.AddResultColumn("NumLogrLogBrr_NfEnd", "NumLogradouro")
            boNotaFiscal.Query.AddResultColumn("Estrangeiro_NfEnd", "Estrangeiro")
            boNotaFiscal.Query.AddResultColumn("CodPes_nf", "CodPessoa")
            ' These come from the unaliased Cidades join added further down, which resolves only
            ' through the invoice address's neighborhood. They have no company or person fallback,
            ' so they are NULL when that neighborhood does not resolve.
            boNotaFiscal.Query.AddResultColumn("Cidades.CodMunicipio_cid", "CodMunicipio")
            boNotaFiscal.Query.AddResultColumn("Cidades.CodSIAF_cid", "CodSIAF")
            boNotaFiscal.Query.AddResultColumn("AmbienteEmissao_nfse", "AmbienteEmissaoNFSe")

            'Busca Informações Default
            Select Case TipoEndereco
                ' Both company types share the same fallbacks: each COALESCE prefers the invoice
                ' address's resolved street, neighborhood and city, then the company registry. For
                ' example, when NumBrrLogBrr_NfEnd matches no LogBairro row, Desc_Logr is NULL and
                ' Endereco becomes Endereco_emp.
                Case TipoEnderecoSaida.Emitente, TipoEnderecoSaida.EmpresaEscrituracao
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_Logr,Endereco_emp)", "Endereco")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(CEP_Logr,CEP_emp)", "CEP")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_brr,Setor_emp)", "Bairro")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Desc_cid, Empresas.Cidade_emp)", "Cidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.DescUF_cid, Empresas.UF_emp)", "UF")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Num_cid, CidadesEmpresa.Num_cid)", "NumCidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid)", "CodIBGE")

                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao)", "CodNacao")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Descr_Nacao, NacaoEmpresa.Descr_Nacao)", "DescrNacao")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao)", "CodNacaoBancoCentral")

                    ' CodigoExterno_Ciddp belongs to the CidadeDePara join, which is added later
                    ' under the same TipoCidadeExterna <> -1 test. Both tests must stay in step,
                    ' or the expression references an alias that is not in the query.
                    If TipoCidadeExterna <> -1 Then
                        boNotaFiscal.Query.AddResultExpression("COALESCE(CodigoExterno_Ciddp, '')", "CodCidadeExterno")
                    End If

                    ' Inner join, so an invoice without a matching company row yields no row at
                    ' all.
                    boNotaFiscal.Joins.Add("Empresas", JoinParameter.enumJoinType.Innerjoin)
                    'Relação dinâmica por empresa
                    Select Case TipoEndereco
                        Case TipoEnderecoSaida.Emitente
                            ' Both cases join under the single alias "Empresas", so the COALESCE
                            ' expressions above serve either one. Only the invoice column used to
                            ' match Codigo_emp differs.
                            boNotaFiscal.Joins("Empresas").Empresa_nf.JoinColumn = "Codigo_emp"
                        Case TipoEnderecoSaida.EmpresaEscrituracao
                            boNotaFiscal.Joins("Empresas").EmpresaEscr_nf.JoinColumn = "Codigo_emp"
                    End Select

                    'Cidades - alias para o parâmetro do DAL
                    boNotaFiscal.Joins.Add("Cidades", "CidadesEmpresa", JoinParameter.enumJoinType.LeftJoin, False)
                    ' A separate alias from the invoice-address "Cidades" join, so the company's
                    ' city and the invoice address's city can be read side by side in the COALESCE
                    ' calls.
                    boNotaFiscal.Joins("CidadesEmpresa").AddJoinCondition(boNotaFiscal.Joins("Empresas"), Empresas.Parameters.NumCid_emp, WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid

                    'Pais
                    boNotaFiscal.Joins.Add("Nacao", "NacaoEmpresa", JoinParameter.enumJoinType.LeftJoin, False)
                    boNotaFiscal.Joins("NacaoEmpresa").AddJoinCondition(boNotaFiscal.Joins("CidadesEmpresa"), Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = Nacao.ColumnNames.Codigo_Nacao
                ' The recipient falls back to the person's registered address in PesEndereco
                ' instead of the company registry.
                Case TipoEnderecoSaida.Destinatario
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_Logr,Endereco_pend)", "Endereco")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(CEP_Logr,CEP_pend)", "CEP")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_brr,Bairro_pend)", "Bairro")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Desc_cid, PesEndereco.Cidade_pend)", "Cidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.DescUF_cid, PesEndereco.UF_pend)", "UF")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Num_cid, CidadesPessoas.Num_cid)", "NumCidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.CodIBGE_cid, CidadesPessoas.CodIBGE_cid)", "CodIBGE")

                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Codigo_Nacao, NacaoPessoas.Codigo_Nacao)", "CodNacao")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Descr_Nacao, NacaoPessoas.Descr_Nacao)", "DescrNacao")
                    boNotaFiscal.Query.AddResultExpression("Dtcad_pes", "DataCadPes")
                    ' When Nome_pes is NULL, the name falls back to the person's country
                    ' description.
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nome_pes, NacaoPessoas.Descr_Nacao)", "NomePessoa")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.CodBancoCentral_Nacao, NacaoPessoas.CodBancoCentral_Nacao)", "CodNacaoBancoCentral")

                    If TipoCidadeExterna <> -1 Then
                        boNotaFiscal.Query.AddResultExpression("COALESCE(CodigoExterno_Ciddp, '')", "CodCidadeExterno")
                    End If

                    ' Inner join on CodPes_nf, so invoices whose person code matches no Pessoas
                    ' row are dropped.
                    boNotaFiscal.Joins.Add("Pessoas", JoinParameter.enumJoinType.Innerjoin)
                    boNotaFiscal.Joins("Pessoas").CodPes_nf.JoinColumn = "Cod_pes"

                    Dim boPesEndereco As New PesEndereco
                    ' With UseParameter off, the value 0 is written literally into the generated
                    ' text. That text can then be used as a join source, since no parameter object
                    ' travels with it.
                    boPesEndereco.Where.Tipo_pend.UseParameter = False
                    boPesEndereco.Where.Tipo_pend.Value = 0
                    ' Only the person's address rows with Tipo_pend = 0 take part. The left join
                    ' keeps recipients who have no such row, and their fallback fields become
                    ' NULL.
                    boNotaFiscal.Joins.Add(boPesEndereco.Query.GenerateSQL("AND"), "PesEndereco", JoinParameter.enumJoinType.LeftJoin, True)
                    boNotaFiscal.Joins("PesEndereco").AddJoinCondition(boNotaFiscal.Joins("Pessoas"), Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = PesEndereco.ColumnNames.CodPes_pend
                    boNotaFiscal.Joins.Add("Cidades", "CidadesPessoas", JoinParameter.enumJoinType.LeftJoin, False)
                    boNotaFiscal.Joins("CidadesPessoas").AddJoinCondition(boNotaFiscal.Joins("PesEndereco"), PesEndereco.Parameters.NumCid_pend, WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid
                    'Pais
                    boNotaFiscal.Joins.Add("Nacao", "NacaoPessoas", JoinParameter.enumJoinType.LeftJoin, False)
                    boNotaFiscal.Joins("NacaoPessoas").AddJoinCondition(boNotaFiscal.Joins("CidadesPessoas"), Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = Nacao.ColumnNames.Codigo_Nacao
                ' These three types have no registry fallback; any part that does not resolve
                ' through the invoice address comes back as an empty string.
                Case TipoEnderecoSaida.EnderecoEntrega, TipoEnderecoSaida.EnderecoRetirada, TipoEnderecoSaida.EnderecoIntermediario

                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_Logr, '')", "Endereco")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(CEP_Logr, '')", "CEP")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Desc_brr, '')", "Bairro")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Desc_cid, '')", "Cidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.DescUF_cid, '')", "UF")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.Num_cid, '')", "NumCidade")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Cidades.CodIBGE_cid, '')", "CodIBGE")

                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Codigo_Nacao, '')", "CodNacao")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.Descr_Nacao, '')", "DescrNacao")
                    boNotaFiscal.Query.AddResultExpression("COALESCE(Nacao.CodBancoCentral_Nacao, '')", "CodNacaoBancoCentral")

                    If TipoCidadeExterna <> -1 Then
                        boNotaFiscal.Query.AddResultExpression("COALESCE(CodigoExterno_Ciddp, '')", "CodCidadeExterno")
                    End If
            End Select

            'Endereco da nota
            sql.AppendFormat("SELECT * FROM NotaFiscalEndereco WHERE Tipo_NfEnd = {0}", CInt(TipoEndereco))
            boNotaFiscal.Joins.Add(sql.ToString(), "NotaFiscalEndereco", JoinParameter.enumJoinType.Innerjoin, True)
            ' The invoice address matches on company and invoice number together.
            boNotaFiscal.Joins("NotaFiscalEndereco").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            boNotaFiscal.Joins("NotaFiscalEndereco").Num_nf.JoinColumn = "NumNf_NfEnd"

            'Bairro/Logradouro
            boNotaFiscal.Joins.Add("LogBairro", JoinParameter.enumJoinType.LeftJoin)
            ' LogBairro must match both the neighborhood number and the street number of the
            ' invoice address.
            boNotaFiscal.Joins("LogBairro").AddJoinCondition(boNotaFiscal.Joins("NotaFiscalEndereco"), NotaFiscalEndereco.Parameters.NumBrrLogBrr_NfEnd, WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumBrr_logBrr
            boNotaFiscal.Joins("LogBairro").AddJoinCondition(boNotaFiscal.Joins("NotaFiscalEndereco"), NotaFiscalEndereco.Parameters.NumLogrLogBrr_NfEnd, WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumLogr_logBrr
            boNotaFiscal.Joins.Add("Logradouro", JoinParameter.enumJoinType.LeftJoin)
            boNotaFiscal.Joins("Logradouro").AddJoinCondition(boNotaFiscal.Joins("LogBairro"), LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal).JoinColumn = Logradouro.ColumnNames.Num_logr
            boNotaFiscal.Joins.Add("Bairro", JoinParameter.enumJoinType.LeftJoin)
            boNotaFiscal.Joins("Bairro").AddJoinCondition(boNotaFiscal.Joins("LogBairro"), LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal).JoinColumn = Bairro.ColumnNames.Num_brr

            'Cidades - alias para o parâmetro do DAL
            boNotaFiscal.Joins.Add("Cidades", JoinParameter.enumJoinType.LeftJoin)
            boNotaFiscal.Joins("Cidades").AddJoinCondition(boNotaFiscal.Joins("Bairro"), Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid

            'Pais
            boNotaFiscal.Joins.Add("Nacao", JoinParameter.enumJoinType.LeftJoin)
            boNotaFiscal.Joins("Nacao").AddJoinCondition(boNotaFiscal.Joins("Cidades"), Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = Nacao.ColumnNames.Codigo_Nacao

            ' The mapping is limited to Tipo_Ciddp = TipoCidadeExterna and matched on the resolved
            ' city number. Because it is a left join, a city without a mapping still returns its
            ' row, with CodCidadeExterno as an empty string.
            If TipoCidadeExterna <> -1 Then
                boCidadeDePara.Query.AddResultColumn(CidadeDePara.ColumnNames.CodigoExterno_Ciddp)
                boCidadeDePara.Query.AddResultColumn(CidadeDePara.ColumnNames.NumCid_Ciddp)
                boCidadeDePara.Where.Tipo_Ciddp.UseParameter = False
                boCidadeDePara.Where.Tipo_Ciddp.Value = TipoCidadeExterna
                boNotaFiscal.Joins.Add(boCidadeDePara.Query.GenerateSQL("AND"), "CidadeDePara", JoinParameter.enumJoinType.LeftJoin, True)
                boNotaFiscal.Joins("CidadeDePara").AddJoinCondition(boNotaFiscal.Joins("Cidades"), Cidades.Parameters.Num_cid, WhereParameter.Operand.Equal).JoinColumn = CidadeDePara.ColumnNames.NumCid_Ciddp
            End If

            ' Left join, so invoices without an electronic service record still appear, with
            ' AmbienteEmissaoNFSe NULL.
            boNotaFiscal.Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.LeftJoin)
            boNotaFiscal.Joins("NotaFiscalServElet").Empresa_nf.JoinColumn = NotaFiscalServElet.ColumnNames.Empresa_nfse
            boNotaFiscal.Joins("NotaFiscalServElet").Num_nf.JoinColumn = NotaFiscalServElet.ColumnNames.NumNf_nfse

            ' -1 means no filter. With every optional argument at its default, the query covers
            ' all invoices that have an address of the requested type. Filter values are written
            ' as literals, not parameters.
            If Empresa_nf <> -1 Then
                boNotaFiscal.Where.Empresa_nf.UseParameter = False
                boNotaFiscal.Where.Empresa_nf.Value = Empresa_nf
            End If

            If Num_nf <> -1 Then
                boNotaFiscal.Where.Num_nf.UseParameter = False
                boNotaFiscal.Where.Num_nf.Value = Num_nf
            End If

            'Empresa de escrituração
            If EmpresaEscr_nf <> -1 Then
                boNotaFiscal.Where.EmpresaEscr_nf.UseParameter = False
                boNotaFiscal.Where.EmpresaEscr_nf.Value = EmpresaEscr_nf
            End If
        Catch ex As Exception
            ' Rethrows the same exception with its original stack; nothing is logged or recovered
            ' here.
            Throw
        End Try

        ' Returns the SQL text only; no connection is opened and no row is read in this method.
        Return boNotaFiscal.Query.GenerateSQL("AND")

    End Function

End Class
