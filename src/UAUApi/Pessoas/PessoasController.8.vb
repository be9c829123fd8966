' Turns a person's stored records into API model lists: addresses, individual-person data, company
' data, documents and telephones, each looked up by person code through a GerPessoas component,
' plus a list of units read from an ADO recordset the caller supplies. Each helper follows the
' same steps: fetch a repository recordset, walk it until EOF with MoveNext, copy columns into a
' new model per row, skip columns that hold NULL so those properties keep their defaults, and
' return the filled list. The helpers share no fields; each creates its own component and list, so
' they can be called in any order. Exceptions are rethrown unchanged.
Imports System.Web.Http
Imports System.Net.Http
Imports System.Web.Http.Results
Imports TalledexUAU = Talledex.UAU
Imports UAUApi.Models
Imports UAUApi.Models.Pessoas
Imports UAUApi.Models.Pessoa
Imports UAUApi.Models.ModelosNegocio
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Pessoas
    Partial Public Class PessoasController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Builds one pessoaEndereco per address row returned for codPes. If the query returns no
        ''' rows, the loop body never runs and an empty list is returned, not Nothing.
        ''' </summary>
        Private Function PreencheListaPessoaEndereco(codPes As Integer) As List(Of pessoaEndereco)
            Dim retClienteEndereco As New List(Of pessoaEndereco)
            Dim rsPesEndereco As New Talledex.UAU.Repositorio.PesEndereco
            Dim compGerPessoas As New Talledex.UAU.Comp.GerPessoas
            Try
                rsPesEndereco = compGerPessoas.ConsultarEnderecoPessoasPorCod(codPes)
                ' The loop ends only when the recordset's DefaultView reaches EOF, so the MoveNext
                ' at the end of the body is what lets it terminate.
                Do While Not rsPesEndereco.DefaultView.EOF
                    Dim pesEnderecoModel As New pessoaEndereco()

                    pesEnderecoModel.tipoEndereco = rsPesEndereco.Tipo_pend
                    pesEnderecoModel.endereco = rsPesEndereco.Endereco_pend
                    pesEnderecoModel.bairro = rsPesEndereco.Bairro_pend
                    pesEnderecoModel.cidade = rsPesEndereco.Cidade_pend
                    pesEnderecoModel.uf = rsPesEndereco.UF_pend
                    pesEnderecoModel.cep = rsPesEndereco.CEP_pend
                    pesEnderecoModel.numeroEndereco = rsPesEndereco.NumEnd_pend
                    pesEnderecoModel.complementoEndereco = rsPesEndereco.ComplEndereco_pend
                    pesEnderecoModel.referencia = rsPesEndereco.ReferEnd_pend

                    ' Columns that may hold NULL are checked with IsColumnNull before they are
                    ' read, so a NULL leaves the model property at its default. The text columns
                    ' above are copied without such a check.
                    If Not rsPesEndereco.IsColumnNull("Proprio_pend") Then
                        pesEnderecoModel.imovelProprio = rsPesEndereco.Proprio_pend
                    End If

                    If Not rsPesEndereco.IsColumnNull("NumCid_pend") Then
                        pesEnderecoModel.numeroCidade = rsPesEndereco.NumCid_pend
                    End If

                    If Not rsPesEndereco.IsColumnNull("NumBrr_pend") Then
                        pesEnderecoModel.numeroBairro = rsPesEndereco.NumBrr_pend
                    End If

                    If Not rsPesEndereco.IsColumnNull("NumLogr_pend") Then
                        pesEnderecoModel.numeroLogradouro = rsPesEndereco.NumLogr_pend
                    End If

                    If Not rsPesEndereco.IsColumnNull("CodEmp_pend") Then
                        pesEnderecoModel.codigoEmpresa = rsPesEndereco.CodEmp_pend
                    End If

                    ' The company name and company address type are copied without a NULL check,
                    ' unlike CodEmp_pend just above.
                    pesEnderecoModel.nomeEmpresa = rsPesEndereco.NomeEmp_pend
                    pesEnderecoModel.tipoEnderecoEmpresa = rsPesEndereco.TipoEndEmp_pend

                    retClienteEndereco.Add(pesEnderecoModel)
                    rsPesEndereco.MoveNext()
                Loop

                ' The list holds the rows in the order the query returned them.
                Return retClienteEndereco
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace; the
                ' Catch adds no handling of its own.
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Builds PessoaFisica models from the individual-person rows for codPes and attaches
        ''' income and currency taken from a separate salary query.
        ''' </summary>
        Private Function PreencheListaPessoaFisica(codPes As Integer) As List(Of PessoaFisica)
            Dim retClientePessoaFisica As New List(Of PessoaFisica)
            Dim rsPesFis As New Talledex.UAU.Repositorio.PesFis
            Dim rsSalario As New SalarioFunc
            Dim compGerPessoas As New Talledex.UAU.Comp.GerPessoas
            Try
                rsPesFis = compGerPessoas.ConsultarPesFisCodigo(codPes)
                ' The salary recordset is fetched once before the loop and is never advanced, so
                ' every PessoaFisica built below gets the values from its first row.
                rsSalario = compGerPessoas.ConsultarRendaMoedaPessoa(codPes)
                Do While Not rsPesFis.DefaultView.EOF
                    Dim cli As New PessoaFisica()
                    cli.lotacao = rsPesFis.Lotacao_pf
                    cli.cargo = rsPesFis.Cargo_pf

                    ' Dates and coded fields that may be NULL are guarded, so a NULL admission
                    ' date leaves dataAdmissão at the model's default instead of being assigned.
                    If Not rsPesFis.IsColumnNull("Dtadm_pf") Then
                        cli.dataAdmissão = rsPesFis.Dtadm_pf
                    End If
                    If Not rsPesFis.IsColumnNull("Corresp_pf") Then
                        cli.correspondencia = rsPesFis.Corresp_pf
                    End If
                    If Not rsPesFis.IsColumnNull("Estciv_pf") Then
                        cli.estadoCivil = rsPesFis.Estciv_pf
                    End If

                    ' Document number and type are copied directly; they are not checked for NULL.
                    cli.numeroDocumento = rsPesFis.Doc_pf
                    cli.tipoDocumento = rsPesFis.Tdoc_pf

                    If Not rsPesFis.IsColumnNull("Dtdoc_pf") Then
                        cli.dataDocumento = rsPesFis.Dtdoc_pf
                    End If
                    If Not rsPesFis.IsColumnNull("Sexo_pf") Then
                        cli.sexo = rsPesFis.Sexo_pf
                    End If
                    cli.nacionalidade = rsPesFis.Nacion_pf
                    cli.numeroDependentes = rsPesFis.Numdep_pf
                    cli.nomePai = rsPesFis.Pai_pf

                    If Not rsPesFis.IsColumnNull("Dtpai_pf") Then
                        cli.dataNascimentoPai = rsPesFis.Dtpai_pf
                    End If

                    cli.nomeMae = rsPesFis.Mae_pf

                    If Not rsPesFis.IsColumnNull("Dtmae_pf") Then
                        cli.dataNascimentoMae = rsPesFis.Dtmae_pf
                    End If

                    cli.naturalidade = rsPesFis.Naturalid_pf
                    cli.codigoNacao = rsPesFis.CodNacao_pf
                    cli.grauInstrucao = rsPesFis.CodGrau_pf
                    cli.codigoRaça = rsPesFis.CodRaca_pf
                    cli.codigoSituacaoMilitar = rsPesFis.CodSMil_pf
                    cli.ufNascimento = rsPesFis.UfNasc_pf

                    If Not rsPesFis.IsColumnNull("CidadeNat_pf") Then
                        cli.cidadeNatal = rsPesFis.CidadeNat_pf
                    End If

                    ' Blood factor is read without a NULL guard, between two guarded columns.
                    cli.fatorRh = rsPesFis.FatorRH_pf

                    If Not rsPesFis.IsColumnNull("RegCasamento_pf") Then
                        cli.regimeCasamento = rsPesFis.RegCasamento_pf
                    End If

                    cli.numeroCDI = rsPesFis.Cdi_pf

                    If Not rsPesFis.IsColumnNull("NumPro_pf") Then
                        cli.numeroProfissao = rsPesFis.NumPro_pf
                    End If

                    If Not rsPesFis.IsColumnNull("UniaoEstavel_pf") Then
                        cli.uniaoEstavel = rsPesFis.UniaoEstavel_pf
                    End If

                    If Not rsPesFis.IsColumnNull("DetalhaNacao_pf") Then
                        cli.detalheNacionalidade = rsPesFis.DetalhaNacao_pf
                    End If

                    cli.codigoNacaoOrigem = rsPesFis.CodNacaoOrigem_pf

                    If Not rsPesFis.IsColumnNull("CodMunicNasc_pf") Then
                        cli.codigoMunicipioNascimento = rsPesFis.CodMunicNasc_pf
                    End If

                    If Not rsPesFis.IsColumnNull("IndicativoFiscal_pf") Then
                        cli.indicativoFiscal = rsPesFis.IndicativoFiscal_pf
                    End If

                    If Not rsPesFis.IsColumnNull("FormaTributacao_pf") Then
                        cli.codigoFormaTributacao = rsPesFis.FormaTributacao_pf
                    End If

                    ' With no salary rows, renda is set to 0 and moeda to Nothing explicitly.
                    ' Otherwise each value is copied only when it is not DBNull. For example,
                    ' Renda_SalF = 3500 with Moeda_SalF NULL gives renda 3500 and leaves moeda at
                    ' its default.
                    If rsSalario.DefaultView.EOF Then
                        cli.renda = 0
                        cli.moeda = Nothing
                    Else
                        ' The salary fields are read by column name through DefaultView.Fields and
                        ' checked with IsDBNull, not through typed properties and IsColumnNull as
                        ' in the person recordset.
                        If Not IsDBNull(rsSalario.DefaultView.Fields("Renda_SalF").Value) Then
                            cli.renda = rsSalario.DefaultView.Fields("Renda_SalF").Value
                        End If
                        If Not IsDBNull(rsSalario.DefaultView.Fields("Moeda_SalF").Value) Then
                            cli.moeda = rsSalario.DefaultView.Fields("Moeda_SalF").Value
                        End If
                    End If

                    retClientePessoaFisica.Add(cli)
                    ' Only the person recordset moves forward here. The salary recordset stays on
                    ' its first row for the whole loop.
                    rsPesFis.MoveNext()

                Loop

                Return retClientePessoaFisica

            Catch ex As Exception
                ' Rethrows the original exception unchanged.
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Builds PessoaJuridica models for codPes. Each row contributes two contacts, the
        ''' InsSuframa_pj registration, legal nature, the OptanteSimples_pj flag and the ANS_pj
        ''' registration.
        ''' </summary>
        Private Function PreencheListaPessoaJuridica(codPes As Integer) As List(Of PessoaJuridica)
            Dim retClientePessoaJuridica As New List(Of PessoaJuridica)
            Dim rsPesJur As New Talledex.UAU.Repositorio.PesJur
            Dim compGerPessoas As New Talledex.UAU.Comp.GerPessoas
            Try

                rsPesJur = compGerPessoas.ConsultarPesJurCodigo(codPes)
                Do While Not rsPesJur.DefaultView.EOF
                    Dim cli As New PessoaJuridica()
                    cli.contato = rsPesJur.Contato_pj
                    cli.contato2 = rsPesJur.Contato2_pj
                    cli.inscricaoSuframa = rsPesJur.InsSuframa_pj
                    ' Only Natureza_pj and OptanteSimples_pj are checked for NULL. The contacts,
                    ' InsSuframa_pj and ANS_pj are copied as they are read.
                    If Not rsPesJur.IsColumnNull("Natureza_pj") Then
                        cli.naturezaJuridica = rsPesJur.Natureza_pj
                    End If
                    If Not rsPesJur.IsColumnNull("OptanteSimples_pj") Then
                        cli.optanteSimples = rsPesJur.OptanteSimples_pj
                    End If

                    cli.registroAns = rsPesJur.ANS_pj

                    retClientePessoaJuridica.Add(cli)
                    rsPesJur.MoveNext()

                Loop

                ' If the query returns no rows, an empty list is returned.
                Return retClientePessoaJuridica

            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Builds PessoasDocumento models for every document row of codPes, following the same
        ''' per-row copy pattern as the other helpers.
        ''' </summary>
        Private Function PreencheListaPessoaDocumento(codPes As Integer) As List(Of PessoasDocumento)
            Dim retClientePessoaDocumento As New List(Of PessoasDocumento)
            Dim rsPesDocumento As New Talledex.UAU.Repositorio.PessoasDoc
            Dim compGerPessoas As New Talledex.UAU.Comp.GerPessoas
            Try

                ' The second and third arguments are the fixed values 0 and False, so every call
                ' passes the same options and varies only by person code.
                rsPesDocumento = compGerPessoas.BuscarPessoasDoc(codPes, 0, False)
                Do While Not rsPesDocumento.DefaultView.EOF
                    Dim pesDoc As New PessoasDocumento()
                    pesDoc.tipoDocumento = rsPesDocumento.Tipo_Doc
                    pesDoc.numeroRegistroDocumento = rsPesDocumento.Registro_Doc
                    pesDoc.orgaoEmissor = rsPesDocumento.OrgaoEmissor_Doc
                    pesDoc.codigoNacao = rsPesDocumento.CodNacao_Doc
                    pesDoc.ufDocumento = rsPesDocumento.UF_Doc

                    ' Issue and expiry dates may be NULL. They are assigned only when present, so
                    ' a missing date stays at the model's default.
                    If Not rsPesDocumento.IsColumnNull("DataEmissao_Doc") Then
                        pesDoc.dataEmissaoDocumento = rsPesDocumento.DataEmissao_Doc
                    End If

                    If Not rsPesDocumento.IsColumnNull("DataValidade_Doc") Then
                        pesDoc.dataValidade = rsPesDocumento.DataValidade_Doc
                    End If

                    pesDoc.categoria = rsPesDocumento.Categoria_Doc
                    pesDoc.zonaEleitoral = rsPesDocumento.ZonaEleit_Doc
                    pesDoc.secaoEleitoral = rsPesDocumento.Secao_Doc

                    ' The class-entity type is guarded, while the council sequence on the next
                    ' lines is copied without a check.
                    If Not rsPesDocumento.IsColumnNull("TipoEntClasse_Doc") Then
                        pesDoc.entidadeDeClasse = rsPesDocumento.TipoEntClasse_Doc
                    End If

                    pesDoc.sequencialConselho = rsPesDocumento.SeqConselho_Doc

                    ' The alteration date is guarded, but the alteration user right after it is
                    ' read directly.
                    If Not rsPesDocumento.IsColumnNull("DataAlt_Doc") Then
                        pesDoc.dataAlteracao = rsPesDocumento.DataAlt_Doc
                    End If
                    pesDoc.usuarioAlteracao = rsPesDocumento.UsrAlt_Doc

                    retClientePessoaDocumento.Add(pesDoc)
                    rsPesDocumento.MoveNext()

                Loop

                ' The list keeps the order in which the component returned the documents.
                Return retClientePessoaDocumento

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds PessoaTelefone models for codPes. All four fields are copied without NULL checks.
        ''' </summary>
        Private Function PreencheListaPessoaTelefone(codPes As Integer) As List(Of PessoaTelefone)
            Dim retClienteTelefone As New List(Of PessoaTelefone)
            Dim rsPesTel As New PesTel
            Dim compGerPessoas As New Talledex.UAU.Comp.GerPessoas
            Try
                rsPesTel = compGerPessoas.ConsultarPessoaTelefone(codPes)
                Do While Not rsPesTel.DefaultView.EOF
                    Dim cli As New PessoaTelefone()

                    cli.numero = rsPesTel.Fone_tel
                    cli.ddd = rsPesTel.Ddd_tel
                    ' The Ram_tel column fills the model's Complemento property.
                    cli.Complemento = rsPesTel.Ram_tel
                    cli.tipo = rsPesTel.Tipo_tel
                    retClienteTelefone.Add(cli)
                    rsPesTel.MoveNext()

                Loop

                ' If the query returns no rows, an empty list is returned.
                Return retClienteTelefone
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Unlike the other helpers, this one does not query by person code. It reads an ADO
        ''' Recordset already opened by the caller and leaves its cursor at EOF when it finishes.
        ''' </summary>
        Private Function PreencherObjetoRetornoUnidadesPessoa(rsUnidades As Recordset) As List(Of UnidadesClientes)
            Dim retUnidades As New List(Of UnidadesClientes)
            Try
                ' The loop tests EOF on the Recordset itself, not on a DefaultView. An empty
                ' recordset yields an empty list.
                Do While Not rsUnidades.EOF
                    Dim unidade As New UnidadesClientes
                    ' Company, project, sale and product columns are assigned without DBNull
                    ' checks, so each row is expected to have values there.
                    unidade.Empresa = rsUnidades.Fields("Empresa_itr").Value
                    unidade.DescricaoEmpresa = rsUnidades.Fields("Desc_emp").Value
                    unidade.Obra = rsUnidades.Fields("Obra_itr").Value
                    unidade.DescricaoObra = rsUnidades.Fields("Descr_obr").Value
                    unidade.Venda = rsUnidades.Fields("Num_vrec").Value
                    unidade.Produto = rsUnidades.Fields("Produto_itr").Value
                    unidade.DescricaoProduto = rsUnidades.Fields("Descricao_psc").Value
                    ' Identificador is the only column checked for DBNull. When it is NULL, the
                    ' unit's Identificador keeps its default.
                    If Not IsDBNull(rsUnidades.Fields("Identificador").Value) Then
                        unidade.Identificador = rsUnidades.Fields("Identificador").Value
                    End If
                    retUnidades.Add(unidade)
                    rsUnidades.MoveNext()
                Loop
                ' One UnidadesClientes is returned per recordset row, in cursor order.
                Return retUnidades
            Catch ex As Exception
                ' Rethrows the original exception unchanged. The recordset is not closed here, on
                ' success or on failure.
                Throw
            End Try

        End Function


    End Class
End Namespace
