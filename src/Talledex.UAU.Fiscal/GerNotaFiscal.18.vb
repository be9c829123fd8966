' Partial class members that query and save fiscal notes. The notes covered are service-note
' (NFSe) lots and RPS numbers, entry notes and items for ICMS rate-difference apportionment,
' entry-note status history, and outgoing notes. Queries are built in one of two ways: through
' repository objects (Query, Joins and Where), which are loaded and whose DefaultView is returned,
' or as SQL text sent to LoadSqlRecordset. GravarDados is the write path. It settles the note
' number, copies each filled DTO section into one NotaFiscalSaida through the TraduzirDTO*
' methods, validates with EstaValida, and saves only if validation passes. Every Catch rethrows
' the original exception unchanged.
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.NFSe
Imports UAUADODB
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida

Partial Public Class GerNotaFiscal


#Region "Mét. Públicos"

    ''' <summary>
    ''' Builds an NFSeTalledex for the given IBGE municipality code (second argument False) and
    ''' returns that municipality's own answer to whether it keeps RPS numbering, as a string.
    ''' </summary>
    Public Function BuscaMunicipioPossuiNumeracaoRps(ByVal CodigoIBGE As Integer) As String
        Try
            Dim nfsegT As New NFSeTalledex(CodigoIBGE, False)
            Return nfsegT.Municipio.MunicipioPossuiNumeracaoRps()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one lot by number, limited to TipoEnvio_nflt = 0, together with its send records,
    ''' return status, the provider's IBGE code, the note's series and RPS number, and the NFSe
    ''' emission environment. Because the joins fan out from the send record, a lot with several
    ''' send records returns several rows.
    ''' </summary>
    Private Function ConsultarLoteNFSeParaExclusao(ByVal Num_nflt As Integer) As UAUADODB.Recordset
        Dim NF As New NotaFiscalLoteRPSNfse
        Try
            NF.Query.AddResultColumn("Num_nflt")
            NF.Query.AddResultColumn("NumNflt_nflr")
            NF.Query.AddResultColumn("SituacaoLote_nflr")
            NF.Query.AddResultColumn("NumNflt_nfev")
            NF.Query.AddResultColumn("Empresa_nfev")
            NF.Query.AddResultColumn("Serie_nf")
            NF.Query.AddResultColumn("NumRPSPrefeitura_nf")
            ' The "EnderecoPrestador." prefix must match the alias given to the address join
            ' below; the aliased result name is what callers read.
            NF.Query.AddResultExpression("EnderecoPrestador.CodIBGE", "Prestador_CodIBGE_NfEnd")
            NF.Query.AddResultExpression("AmbienteEmissao_nfse", "AmbienteEmissaoNFSe")
            'Joins
            NF.Joins.Add("NotaFiscalEnvio", JoinParameter.enumJoinType.LeftJoin)
            NF.Joins("NotaFiscalEnvio").Num_nflt.JoinColumn = "NumNflt_nfev"

            NF.Joins.Add("NotaFiscalLoteRPSRet", JoinParameter.enumJoinType.LeftJoin)
            NF.Joins("NotaFiscalLoteRPSRet").Num_nflt.JoinColumn = "NumNflt_nflr"

            ' The address join is built by MontaEnderecoNFSaida for the issuing-company address
            ' type and registered under the alias used in the result expression above.
            NF.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), "EnderecoPrestador")
            ' The address is matched through the send record's company and note number, not
            ' through the lot, so the NotaFiscalEnvio join must already exist when these
            ' conditions are added.
            NF.Joins("EnderecoPrestador").AddJoinCondition(NF.Joins("NotaFiscalEnvio"), NotaFiscalEnvio.Parameters.Empresa_nfev).JoinColumn() = "Empresa_NfEnd"
            NF.Joins("EnderecoPrestador").AddJoinCondition(NF.Joins("NotaFiscalEnvio"), NotaFiscalEnvio.Parameters.NumNf_nfev).JoinColumn() = "NumNf_NfEnd"

            NF.Joins.Add("NotasFiscais", JoinParameter.enumJoinType.LeftJoin)
            NF.Joins("NotasFiscais").AddJoinCondition(NF.Joins("NotaFiscalEnvio"), NotaFiscalEnvio.Parameters.Empresa_nfev).JoinColumn = "Empresa_nf"
            NF.Joins("NotasFiscais").AddJoinCondition(NF.Joins("NotaFiscalEnvio"), NotaFiscalEnvio.Parameters.NumNf_nfev).JoinColumn = "Num_nf"

            ' The electronic-service table is reached only through NotasFiscais, so this join
            ' depends on the one added just before; it supplies AmbienteEmissao_nfse.
            NF.Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.LeftJoin)
            NF.Joins("NotaFiscalServElet").AddJoinCondition(NF.Joins("NotasFiscais"), Repositorio.NotasFiscais.Parameters.Empresa_nf).JoinColumn = "Empresa_nfse"
            NF.Joins("NotaFiscalServElet").AddJoinCondition(NF.Joins("NotasFiscais"), Repositorio.NotasFiscais.Parameters.Num_nf).JoinColumn = "NumNf_nfse"

            NF.Where.Num_nflt.Value = Num_nflt
            NF.Where.TipoEnvio_nflt.Value = 0

            NF.Query.Load()


            Return NF.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest RPS number recorded for one issuing company and series, or 0 when none
    ''' exists. Grouping by both filtered columns leaves at most one row. For example, notes with
    ''' RPS 10, 12 and NULL give 12, because MAX skips NULLs.
    ''' </summary>
    Public Function ConsultarMaiorNumRpsMunicipio(ByVal EmpresaEscr_nf As Integer, ByVal Serie_nf As String) As Integer
        Dim NfMax As New Repositorio.NotasFiscais
        Try
            NfMax.Query.AddResultColumn("EmpresaEscr_nf")
            NfMax.Query.AddResultColumn("Serie_nf")
            NfMax.Query.AddResultExpression("max(NumRPSPrefeitura_nf)", "NumRPSPrefeitura_nf")
            NfMax.Where.EmpresaEscr_nf.Value = EmpresaEscr_nf
            NfMax.Where.Serie_nf.Value = Serie_nf
            NfMax.Query.AddGroupBy("EmpresaEscr_nf")
            NfMax.Query.AddGroupBy("Serie_nf")

            NfMax.Query.Load()

            ' EOF covers a company/series pair with no notes. The NULL test covers notes whose RPS
            ' numbers are all NULL, where MAX yields NULL. Both cases return 0.
            If NfMax.DefaultView.EOF OrElse IsDBNull(NfMax.DefaultView.Fields("NumRPSPrefeitura_nf").Value) Then
                Return 0
            Else
                Return CInt(NfMax.DefaultView.Fields("NumRPSPrefeitura_nf").Value)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists confirmed entry notes (Status_nfe = 1) of type 0 or 2 for one company and
    ''' apportionment, issued within the date range. Integers are formatted straight into the SQL
    ''' text. The date strings have single quotes doubled before they are placed inside quoted
    ''' literals.
    ''' </summary>
    Public Function BuscarNotasEntradaApuracaoICMS(ByVal NumApuracao As Integer, ByVal CodigoEmpresa As Integer, ByVal DataInicioApuracao As String, ByVal DataFimApuracao As String) As UAUADODB.Recordset
        Dim NF As New NotasFiscaisEnt
        Dim sbComando As New Text.StringBuilder
        Try
            sbComando.Append(" SELECT Empresa_nfe,	Num_nfe,NumNfAux_nfe,Especie_nfe,Serie_nfe,NfEletronica_nfe,")
            ' Any NfEletronica_nfe value other than 1, NULL included, is labelled '0-Não'.
            sbComando.Append(" CASE  WHEN NfEletronica_nfe =1  THEN '1-Sim' ")
            sbComando.Append(" ELSE '0-Não' END AS NfEletronica,")
            sbComando.Append(" ValorTotNota_nfe,Tipo_nfe,")
            ' Only type 0 gets a label; rows of type 2, which the WHERE clause also admits, come
            ' back with a NULL TipoNF.
            sbComando.Append(" CASE WHEN Tipo_nfe = 0 THEN '0-Estadual' END  as TipoNF,")
            sbComando.Append(" empresas.UF_emp,")
            sbComando.Append(" NotasFiscaisEnt.UFNf_nfe")
            sbComando.Append(" FROM NotasFiscaisEnt ")
            sbComando.Append(" LEFT JOIN empresas ")
            sbComando.Append(" ON empresas.Codigo_emp = NotasFiscaisEnt.EmpresaEscr_nfe ")
            sbComando.AppendFormat(" WHERE EmpresaEscr_nfe = {0} ", CodigoEmpresa)
            sbComando.Append(" AND (Tipo_nfe = 0 or Tipo_nfe = 2) ")
            sbComando.Append(" AND Status_nfe = 1")
            sbComando.AppendFormat(" AND NumApd_nfe= {0}", NumApuracao)
            ' BETWEEN keeps both end dates. The comparison uses whatever date text the caller
            ' passes, so its format must be one the database reads as a date.
            sbComando.AppendFormat(" AND DataEmis_nfe BETWEEN '{0}' AND '{1}' ", Replace(DataInicioApuracao, "'", "''"), Replace(DataFimApuracao, "'", "''"))

            Return NF.LoadSqlRecordset(sbComando.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Lists ICMS rate-difference apportionments for a company, with optional date bounds and an
    ''' optional apportionment number; an empty string or -1 means that filter is not applied.
    ''' </summary>
    Public Function BuscarApuracaoDifAliquotaICMS(ByVal CodigoEmpresa As Integer, Optional ByVal DataInicioApuracao As String = "", Optional ByVal DataFimApuracao As String = "", Optional ByVal NumApuracao As Integer = -1) As UAUADODB.Recordset
        Dim ApuracaoDifAliqICMS As New ApuracaoDifAliqICMS
        Dim sbComando As New Text.StringBuilder
        Try
            sbComando.Append(" SELECT Num_apd, Empresa_apd,Tipo_apd,Data_apd,ValContabil_apd, ValDiferenca_apd, Desc_emp ")
            sbComando.Append(" FROM ApuracaoDifAliqICMS ")
            ' This LEFT JOIN yields one row per linked entry note; the GROUP BY over every
            ' selected column collapses them back to one row per apportionment.
            sbComando.Append(" LEFT JOIN NotasFiscaisEnt ")
            sbComando.Append("   ON NotasFiscaisEnt.NumApd_nfe = ApuracaoDifAliqICMS.Num_apd ")
            sbComando.Append(" LEFT JOIN empresas ")
            sbComando.Append("   ON empresas.Codigo_emp = ApuracaoDifAliqICMS.Empresa_apd ")
            sbComando.AppendFormat(" WHERE Empresa_apd = {0} ", CodigoEmpresa)

            ' Each date given bounds its own side of the range, both ends included. An omitted
            ' bound leaves that side open.
            If DataInicioApuracao <> "" Then
                sbComando.AppendFormat(" AND Data_apd >= '{0}' ", Replace(DataInicioApuracao, "'", "''"))
            End If
            If DataFimApuracao <> "" Then
                sbComando.AppendFormat(" AND Data_apd <= '{0}' ", Replace(DataFimApuracao, "'", "''"))
            End If

            ' -1 is the "no filter" default; any other value restricts the result to that single
            ' apportionment.
            If NumApuracao <> -1 Then
                sbComando.AppendFormat(" AND Num_apd = '{0}' ", NumApuracao)
            End If


            ' This fragment has no leading space. It relies on every fragment appended before it
            ' ending with a space, so any new filter inserted above must keep a trailing space.
            sbComando.Append("GROUP BY Num_apd , Empresa_apd , Tipo_apd , Data_apd,ValContabil_apd,ValDiferenca_apd, Desc_emp")

            Return ApuracaoDifAliqICMS.LoadSqlRecordset(sbComando.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded repository itself rather than a recordset. It holds each product item of
    ''' one entry note, with all columns of the note header, its ICMS-difference row and its tax
    ''' situation. The INNER JOIN drops items with no matching header; the two LEFT JOINs keep items
    ''' without a difference row or tax situation.
    ''' </summary>
    Public Function BuscarItemNotaFiscalApuracaoICMS(ByVal Num_nfe As Integer, ByVal CodigoEmpresa As Integer) As Repositorio.ItensNotaFiscalEntProduto
        Dim ItensNF As New Repositorio.ItensNotaFiscalEntProduto
        Try
            ItensNF.Joins.Add("NotasFiscaisEnt", JoinParameter.enumJoinType.InnerJoin)
            ItensNF.Joins("NotasFiscaisEnt").NumNfe_infep.JoinColumn = "Num_nfe"
            ItensNF.Joins("NotasFiscaisEnt").Empresa_infep.JoinColumn = "Empresa_nfe"
            ItensNF.Joins("NotasFiscaisEnt").AddResultColumn("*")

            ' The difference row is matched on company, note and item number together, so each
            ' item pairs with at most its own difference record.
            ItensNF.Joins.Add("ItensNotaFiscalEntProdutoDifICMS", JoinParameter.enumJoinType.LeftJoin)
            ItensNF.Joins("ItensNotaFiscalEntProdutoDifICMS").Empresa_infep.JoinColumn = "Empresa_infep"
            ItensNF.Joins("ItensNotaFiscalEntProdutoDifICMS").NumNfe_infep.JoinColumn = "NumNfe_infep"
            ItensNF.Joins("ItensNotaFiscalEntProdutoDifICMS").Num_infep.JoinColumn = "Num_infep"
            ItensNF.Joins("ItensNotaFiscalEntProdutoDifICMS").AddResultColumn("*")

            ItensNF.Joins.Add("SituacaoTributaria", JoinParameter.enumJoinType.LeftJoin)
            ItensNF.Joins("SituacaoTributaria").NumSTIcms_infep.JoinColumn = "Num_st"
            ItensNF.Joins("SituacaoTributaria").AddResultColumn("*")

            ItensNF.Where.Empresa_infep.Value = CodigoEmpresa
            ' Joins the note-number condition to the company condition with AND, so only items of
            ' that note in that company are returned.
            ItensNF.Where.NumNfe_infep.Conjuction = Talledex.UAU.DAL.WhereParameter.Conj.And_
            ItensNF.Where.NumNfe_infep.Value = Num_nfe

            ItensNF.Query.Load()


            Return ItensNF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the status history of one entry note ordered by DataAlt_nfes descending, so the
    ''' first row is the latest change; a note with no history yields an empty recordset.
    ''' </summary>
    Public Function ConsultarStatusNFEntrada(CodigoEmpresa As Integer, NumeroNF As Integer) As UAUADODB.Recordset
        Try
            Dim objNotasFiscaisEntStatus As New NotasFiscaisEntStatus

            objNotasFiscaisEntStatus.Where.Empresa_nfes.Value = CodigoEmpresa
            objNotasFiscaisEntStatus.Where.NumNfe_nfes.Value = NumeroNF
            objNotasFiscaisEntStatus.Query.AddOrderBy("DataAlt_nfes", WhereParameter.Dir.DESC)
            objNotasFiscaisEntStatus.Query.Load()

            Return objNotasFiscaisEntStatus.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Success is set before the delete and never changed. Any failure in Excluir arrives as a
    ''' rethrown exception, so every returned result reports success.
    ''' </summary>
    Public Function ExcluirDados(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As ResultadoExecucao
        Dim objNotaFiscal As New NotaFiscalSaida
        Dim objResultado As New ResultadoExecucao
        objResultado.Sucesso = True

        Try
            objNotaFiscal.Excluir(CodigoEmpresa, NumeroNF)
            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Saves an outgoing note from its DTO. Each filled section is translated into objNotaFiscal,
    ''' the whole note is validated, and it is persisted only when valid. Validation failures come
    ''' back in the result; other failures are thrown.
    ''' </summary>
    Public Function GravarDados(ByVal DTONotaFiscalSaida As DTONotaFiscalSaida, ByVal NovoRegistro As Boolean, ByVal UsuarioLogado As String, ByVal TipoNota As TiposModelosNotasFiscais) As ResultadoExecucao
        Dim objNotaFiscal As New NotaFiscalSaida
        Dim objItemProduto As New ItensNotasFiscaisProduto
        Dim objItemServico As New ItensNotaFiscalServico
        Dim objNFEndereco As New NotaFiscalEnd
        Dim objOutraInf As New UAU.Fiscal.ClassesDeNegocio.NFSaida.NotasFiscaisOutrasInfo
        Dim objReferenciadaSaida As New UAU.Fiscal.ClassesDeNegocio.NFSaida.NotaFiscalReferenciadaSaida
        Dim objAutorizaXML As New UAU.Fiscal.ClassesDeNegocio.NFSaida.NotaFiscalAutorizacaoXMLSaida
        Dim ObjControle As New UAU.Comp.GerNumControl
        Dim objResultado As New Comp.ResultadoExecucao
        Dim objNotas As New Repositorio.NotasFiscais

        Try
            If NovoRegistro Then
                ' A new note numbered 0 takes the next value of the company's "NumNotaFiscalSaida"
                ' counter.
                If DTONotaFiscalSaida.infoNotasFiscais.Num_nf = 0 Then
                    DTONotaFiscalSaida.infoNotasFiscais.Num_nf = ObjControle.GeraNumControl("NumNotaFiscalSaida", DTONotaFiscalSaida.infoNotasFiscais.Empresa_nf)
                End If
                ' For species "NF", a number equal to the numeric value of NumNfAux_nf is replaced
                ' by a fresh counter value. For example, Num_nf 150 with NumNfAux_nf "150" gets a
                ' new number. This check also applies to a number generated just above.
                If DTONotaFiscalSaida.infoNotasFiscais.Especie_nf = "NF" AndAlso DTONotaFiscalSaida.infoNotasFiscais.Num_nf = Comp.MetodosGerais.Dbl(DTONotaFiscalSaida.infoNotasFiscais.NumNfAux_nf) Then
                    DTONotaFiscalSaida.infoNotasFiscais.Num_nf = ObjControle.GeraNumControl("NumNotaFiscalSaida", DTONotaFiscalSaida.infoNotasFiscais.Empresa_nf)
                End If
            Else
                ' For an existing note, the stored row is loaded by company and number and its
                ' data is assigned to objNotaFiscal before any translation runs.
                objNotas.LoadByPrimaryKey(DTONotaFiscalSaida.infoNotasFiscais.Empresa_nf, DTONotaFiscalSaida.infoNotasFiscais.Num_nf)
                objNotaFiscal.xw = objNotas.GetInfoData
            End If

            ' The header is translated first; every later step passes the same objNotaFiscal to
            ' its translator.
            TraduzirDTONotaFiscal(objNotaFiscal, DTONotaFiscalSaida)

            If DTONotaFiscalSaida.NotaFiscalServEletPreenchida Then
                TraduzirDTONotaFiscalServElet(objNotaFiscal, DTONotaFiscalSaida.infoNotaFiscalServElet)
            End If

            If DTONotaFiscalSaida.NotaFiscalEletPreenchida Then
                TraduzirDTONotaFiscalElet(objNotaFiscal, DTONotaFiscalSaida.infoNotaFiscalElet)
            End If


            '------------------------------
            '-Preenchendo Nota Referenciada
            '------------------------------

            If DTONotaFiscalSaida.RetornarListaNFRefenciada.Count > 0 Then
                ' Child rows are numbered from 1 by i + 1; three referenced notes get sequences 1,
                ' 2 and 3. The loop bound comes from TotalNFReferenciada, while the guard checks
                ' the list's Count.
                For i = 0 To DTONotaFiscalSaida.TotalNFReferenciada - 1
                    objReferenciadaSaida = TraduzirDTONotaFiscalReferenciada(DTONotaFiscalSaida.RetornarListaNFRefenciada.Item(i), objNotaFiscal, i + 1)
                    objNotaFiscal.AddItensNFReferenciada(objReferenciadaSaida)
                Next
            End If
            '------------------------------
            '-Preenchendo Nota Referenciada
            '------------------------------


            '------------------------------
            '-Preenchendo Outras Informações
            '------------------------------

            If DTONotaFiscalSaida.RetornarListaOuTrasInfo.Count > 0 Then
                ' Same pattern as the referenced notes: sequence i + 1, bounded by
                ' TotalOutrasInfo.
                For i = 0 To DTONotaFiscalSaida.TotalOutrasInfo - 1
                    objOutraInf = TraduzirDTONotaFiscalOutrasInfo(DTONotaFiscalSaida.RetornarListaOuTrasInfo.Item(i), objNotaFiscal, i + 1)
                    objNotaFiscal.AddItensOutrasInfo(objOutraInf)
                Next
            End If
            '------------------------------
            '-Preenchendo Outras Informações
            '------------------------------


            '------------------------------
            '-Preenchendo requisicao XML
            '------------------------------
            If DTONotaFiscalSaida.RetornarListaAutorizacaoXML.Count > 0 Then
                ' XML authorizations are numbered from 1 in list order, bounded by
                ' TotalAutorizacaoXML.
                For i = 0 To DTONotaFiscalSaida.TotalAutorizacaoXML - 1
                    objAutorizaXML = TraduzirDTOAutorizacaoXML(DTONotaFiscalSaida.RetornarListaAutorizacaoXML.Item(i), objNotaFiscal, i + 1)
                    objNotaFiscal.AddItensAutorizacaoXML(objAutorizaXML)
                Next
            End If
            '------------------------------
            '-Preenchendo requisicao XML
            '------------------------------

            '--------------------------
            '-Preenchendo Total de NF
            '-------------------------

            If DTONotaFiscalSaida.NotaFiscalTotalProdutoPreenchida Then
                ' The product and service totals, and the transport data below, are each applied
                ' only when the DTO marks that section as filled.
                TraduzirDTONotaFiscalTotalProduto(objNotaFiscal, DTONotaFiscalSaida.infoNotaFiscalTotalProduto)
            End If

            If DTONotaFiscalSaida.NotaFiscalTotalServicoPreenchida Then
                TraduzirDTONotaFiscalTotalServico(objNotaFiscal, DTONotaFiscalSaida.infoNotaFiscalTotalServico)
            End If


            If DTONotaFiscalSaida.NotaFiscalTransportePreenchida Then
                TraduzirDTONotaFiscalTransporte(objNotaFiscal, DTONotaFiscalSaida.infoNotasFiscaisTransporte)
            End If

            '------------------------------
            '-Preenchendo Itens Produto
            '------------------------------

            If DTONotaFiscalSaida.RetornarListaItensProduto.Count > 0 Then
                For i = 0 To DTONotaFiscalSaida.TotalItensProduto - 1
                    ' Product items are numbered from 1 in list order before being added to the
                    ' note.
                    objItemProduto = TraduzirDTONotaFiscaltemProduto(DTONotaFiscalSaida.RetornarListaItensProduto.Item(i), objNotaFiscal, i + 1)
                    objNotaFiscal.AddItensProduto(objItemProduto)
                Next
            End If
            '------------------------------
            '-Preenchendo Itens Serviço
            '------------------------------
            If DTONotaFiscalSaida.RetornarListaItensServico.Count > 0 Then
                For i = 0 To DTONotaFiscalSaida.TotalItensServico - 1
                    ' Service items get their own numbering from 1, independent of product items.
                    objItemServico = TraduzirDTONotaFiscaltemServico(DTONotaFiscalSaida.RetornarListaItensServico.Item(i), objNotaFiscal, i + 1)
                    objNotaFiscal.AddItensServico(objItemServico)
                Next
            End If


            '------------------------------
            '-Criação dos endereços com o número da nota
            '------------------------------
            If DTONotaFiscalSaida.RetornarListaEnderecosNF.Count > 0 Then
                For i = 0 To DTONotaFiscalSaida.TotalEnderecosNF - 1
                    ' Addresses take no sequence argument; each is translated against the note so
                    ' it carries the note's number.
                    objNFEndereco = TraduzirDTONotaFiscalEndereco(DTONotaFiscalSaida.RetornarListaEnderecosNF.Item(i), objNotaFiscal)
                    objNotaFiscal.AddEnderecosNF(objNFEndereco)
                Next
            End If

            objResultado.Sucesso = True
            ' The preset Sucesso is replaced by EstaValida's result, so only validation decides
            ' whether the note is saved.
            objResultado = objNotaFiscal.EstaValida(UsuarioLogado, objNotaFiscal, TipoNota)
            If objResultado.Sucesso = True Then
                ' NovoRegistro is passed to Salvar unchanged; nothing is written when validation
                ' fails.
                objNotaFiscal.Salvar(NovoRegistro)
            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Delegates to a new NotaFiscalSaida to map the note model to the byte value stored for it.
    ''' </summary>
    Public Function TipoNotaFiscalGravar(ByVal enuTipoNF As TiposModelosNotasFiscais) As Byte
        Dim objNotaFiscal As New NotaFiscalSaida
        Try
            Return objNotaFiscal.TipoNotaFiscalGravar(enuTipoNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
