' Reads the electronic-invoice data of one fiscal note, either outgoing, incoming or both, and
' returns it as a single ADO recordset. The outgoing-note repository, the incoming-note repository
' or both are set up with the same result layout. Each one is joined to its electronic-invoice
' table, to the NF-e lot table and to an issuer address subquery. When only one kind is asked for,
' that repository loads and returns its own view. When both are asked for, the two queries are
' turned into SQL text, stacked with UNION ALL and run as one statement, so their column lists
' must line up position by position.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Fiscal.ContratoSocial
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Api.Client.Core
Imports System.Text
Imports Talledex.UAU.Helpers
Imports Newtonsoft.Json
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Interfaces.Infra
Imports UndMedidaEtiqueta = Talledex.UAU.Fiscal.GerNotaFiscalEntrada.UndMedidaEtiqueta

Partial Public Class GerNotaFiscal
    Implements IDisposable
    ''' <summary>
    ''' Empresa_nf and Num_nf identify the note in whichever table is read, and TipoNota picks the
    ''' branch. For example, TipoNota = Entrada skips the first block entirely and returns from
    ''' inside the second one.
    ''' </summary>
    Public Function ConsultarNotaFiscalDadosNFe(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, TipoNota As TipoNotaFiscais) As UAUADODB.Recordset
        Dim rs As UAUADODB.Recordset
        ' Both repositories are created up front because the combined case needs the SQL of each,
        ' even though a single-kind call uses only one.
        Dim NotasFiscais As New Repositorio.NotasFiscais
        Dim NotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
        Try
            If TipoNota = TipoNotaFiscais.Saida OrElse TipoNota = TipoNotaFiscais.EntradaESaida Then
                With NotasFiscais
                    ' The literal 1 tags rows coming from the outgoing side; the incoming side
                    ' emits 0 under the same name, so callers can tell the two apart in a combined
                    ' result.
                    .Query.AddResultExpression("1", "EntradaSaida")
                    .Query.AddResultColumn("Empresa_nf")
                    .Query.AddResultColumn("EmpresaEscr_nf")
                    .Query.AddResultColumn("Num_nf")
                    .Query.AddResultColumn("NfEletronica_nf")
                    .Query.AddResultColumn("IndPag_nf")
                    .Query.AddResultColumn("Serie_nf")
                    .Query.AddResultColumn("Tipo_nf")
                    .Query.AddResultColumn("Status_nf")
                    .Query.AddResultColumn("NumNfAux_nf")
                    .Query.AddResultColumn("NumNfle_nf")
                    .Query.AddResultColumn("1", "NFePropria_nfe")
                    .Query.AddResultColumn("ChaveNFe_nfe")
                    .Query.AddResultColumn("NaturezaOperacaoNFe_nfe")
                    .Query.AddResultColumn("ObsCancelamentoNFe_nfe")
                    .Query.AddResultColumn("ObsNFe_nfe")
                    .Query.AddResultColumn("Protocolo_nfe")
                    .Query.AddResultColumn("Situacao_nfe")
                    .Query.AddResultColumn("CRT_nfe")
                    .Query.AddResultColumn("ArquivoXML_nfe")
                    .Query.AddResultColumn("ProtocoloCancelamento_nfe")
                    .Query.AddResultColumn("NumSeqCancelamentoNFe_nfe")
                    .Query.AddResultColumn("TipoNFCredito_nfe")
                    .Query.AddResultColumn("TipoDebito_nfe")
                    .Query.AddResultColumn("FinalidadeNFe_nfe")
                    ' These two ISS values exist only for outgoing notes; the incoming query
                    ' selects NULL under the same names so both halves of the union keep the same
                    ' column count.
                    .Query.AddResultExpression("IncentivoFiscalISS_nfe", "IncentivoFiscalISS_nfe")
                    .Query.AddResultExpression("ExigibilidadeISS_nfe", "ExigibilidadeISS_nfe")
                    .Query.AddResultColumn("Num_nfle")
                    .Query.AddResultColumn("DataEnvio_nfle")
                    .Query.AddResultColumn("NumLote_nfle")
                    .Query.AddResultColumn("NumRecibo_nfle")
                    .Query.AddResultColumn("ObsRetorno_nfle")
                    ' The issuer fields are read from the EnderecoEmitente subquery joined below
                    ' and renamed to Emitente_* names that the incoming query repeats exactly.
                    .Query.AddResultExpression("EnderecoEmitente.InscEstadual", "Emitente_InscrEst_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.InscMunicipal", "Emitente_InscrMunic_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.TipoPes", "Emitente_TipoPes_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CNPJ", "Emitente_CNPJ_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CodPessoa", "Emitente_CodPes_nf")
                    .Query.AddResultExpression("EnderecoEmitente.Endereco", "Emitente_Endereco_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.NumEndereco", "Emitente_NumEnd_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Complemento", "Emitente_Compl_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Bairro", "Emitente_Bairro_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Cidade", "Emitente_Cidade_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CEP", "Emitente_CEP_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.UF", "Emitente_UF_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.NumCidade", "Emitente_NumCidade_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")

                    ' Inner join, so an outgoing note with no electronic-invoice row produces no
                    ' record at all.
                    .Joins.Add("NotaFiscalElet", JoinParameter.enumJoinType.InnerJoin)
                    .Joins.Item("NotaFiscalElet").Empresa_nf.JoinColumn = "Empresa_nfe"
                    .Joins.Item("NotaFiscalElet").Num_nf.JoinColumn = "NumNf_nfe"

                    ' Left join, so a note not yet placed in a lot is still returned, with its lot
                    ' columns empty.
                    .Joins.Add("NotaFiscalLoteNFe", JoinParameter.enumJoinType.LeftJoin)
                    .Joins.Item("NotaFiscalLoteNFe").NumNfle_nf.JoinColumn = "Num_nfle"

                    ' The address subquery is registered under the alias EnderecoEmitente that the
                    ' result expressions above reference, and is matched to the note by company
                    ' and note number.
                    .Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), "EnderecoEmitente", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins.Item("EnderecoEmitente").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                    .Joins.Item("EnderecoEmitente").Num_nf.JoinColumn = "NumNf_NfEnd"
                    ' Single-kind request: filter, load through the repository and return its view
                    ' immediately, without building the union.
                    If TipoNota = TipoNotaFiscais.Saida Then
                        .Where.Empresa_nf.Value = Empresa_nf
                        .Where.Num_nf.Value = Num_nf
                        .Query.Load("AND")
                        rs = NotasFiscais.DefaultView
                        Return rs
                    End If
                    ' Combined request: parameters are turned off for the filter values because
                    ' the generated SQL text is later executed without any parameter list.
                    .Where.Empresa_nf.UseParameter = False
                    .Where.Empresa_nf.Value = Empresa_nf
                    .Where.Num_nf.UseParameter = False
                    .Where.Num_nf.Value = Num_nf
                End With
            End If

            If TipoNota = TipoNotaFiscais.Entrada OrElse TipoNota = TipoNotaFiscais.EntradaESaida Then
                With NotasFiscaisEnt
                    ' Rows from this side are tagged 0 in EntradaSaida.
                    .Query.AddResultExpression("0", "EntradaSaida")
                    ' Every incoming column is aliased to the outgoing name in the same position;
                    ' UNION ALL pairs columns by position and takes its column names from the
                    ' first query, so adding or reordering a column here requires the same change
                    ' in the outgoing list.
                    .Query.AddResultColumn("Empresa_nfe", "Empresa_nf")
                    .Query.AddResultColumn("EmpresaEscr_nfe", "EmpresaEscr_nf")
                    .Query.AddResultColumn("Num_nfe", "Num_nf")
                    .Query.AddResultColumn("NfEletronica_nfe", "NfEletronica_nf")
                    .Query.AddResultColumn("0", "IndPag_nf")
                    .Query.AddResultColumn("Serie_nfe", "Serie_nf")
                    .Query.AddResultColumn("Tipo_nfe", "Tipo_nf")
                    .Query.AddResultColumn("Status_nfe", "Status_nf")
                    .Query.AddResultColumn("NumNfAux_nfe", "NumNfAux_nf")
                    .Query.AddResultColumn("NumNfle_nfe", "NumNfle_nf")
                    .Query.AddResultColumn("NFePropria_nfe")
                    .Query.AddResultColumn("ChaveNFe_nfe", "ChaveNFe_nfe")
                    .Query.AddResultColumn("NaturezaOperacaoNFe_nfee", "NaturezaOperacaoNFe_nfe")
                    .Query.AddResultColumn("ObsCancelamentoNFe_nfee", "ObsCancelamentoNFe_nfe")
                    .Query.AddResultColumn("ObsNFe_nfee", "ObsNFe_nfe")
                    .Query.AddResultColumn("Protocolo_nfee", "Protocolo_nfe")
                    .Query.AddResultColumn("Situacao_nfee", "Situacao_nfe")
                    .Query.AddResultColumn("CRT_nfee", "CRT_nfe")
                    .Query.AddResultColumn("ArquivoXML_nfee", "ArquivoXML_nfe")
                    .Query.AddResultColumn("ProtocoloCancelamento_nfee", "ProtocoloCancelamento_nfe")
                    .Query.AddResultColumn("NumSeqCancelamentoNFe_nfee", "NumSeqCancelamentoNFe_nfe")
                    ' The incoming table stores this value as TipoCredito_nfe; it is renamed to
                    ' match the outgoing TipoNFCredito_nfe.
                    .Query.AddResultColumn("TipoCredito_nfe", "TipoNFCredito_nfe")
                    .Query.AddResultColumn("TipoDebito_nfe", "TipoDebito_nfe")
                    .Query.AddResultColumn("FinalidadeNFe_nfe", "FinalidadeNFe_nfe")
                    ' NULL placeholders keep the ISS columns aligned with the outgoing query.
                    .Query.AddResultExpression("NULL", "IncentivoFiscalISS_nfe")
                    .Query.AddResultExpression("NULL", "ExigibilidadeISS_nfe")
                    .Query.AddResultColumn("Num_nfle")
                    .Query.AddResultColumn("DataEnvio_nfle")
                    .Query.AddResultColumn("NumLote_nfle")
                    .Query.AddResultColumn("NumRecibo_nfle")
                    .Query.AddResultColumn("ObsRetorno_nfle")
                    .Query.AddResultExpression("EnderecoEmitente.InscEstadual", "Emitente_InscrEst_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.InscMunicipal", "Emitente_InscrMunic_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.TipoPes", "Emitente_TipoPes_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CNPJ", "Emitente_CNPJ_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CodPessoa", "Emitente_CodPes_nf")
                    .Query.AddResultExpression("EnderecoEmitente.Endereco", "Emitente_Endereco_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.NumEndereco", "Emitente_NumEnd_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Complemento", "Emitente_Compl_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Bairro", "Emitente_Bairro_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.Cidade", "Emitente_Cidade_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CEP", "Emitente_CEP_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.UF", "Emitente_UF_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.NumCidade", "Emitente_NumCidade_NfEnd")
                    .Query.AddResultExpression("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")

                    ' Inner join to the incoming electronic-invoice table on its own key columns,
                    ' so incoming notes without that row are left out.
                    .Joins.Add("NotaFiscalEntElet", JoinParameter.enumJoinType.InnerJoin)
                    .Joins.Item("NotaFiscalEntElet").Empresa_nfe.JoinColumn = "Empresa_nfee"
                    .Joins.Item("NotaFiscalEntElet").Num_nfe.JoinColumn = "NumNfe_nfee"

                    ' As on the outgoing side, the lot join is optional so notes without a lot
                    ' still appear.
                    .Joins.Add("NotaFiscalLoteNFe", JoinParameter.enumJoinType.LeftJoin)
                    .Joins.Item("NotaFiscalLoteNFe").NumNfle_nfe.JoinColumn = "Num_nfle"

                    ' The incoming address subquery is built with the incoming address type but
                    ' joined under the same alias, so the Emitente_* expressions above resolve
                    ' against it.
                    .Joins.Add(MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, -1, -1), "EnderecoEmitente", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins.Item("EnderecoEmitente").Empresa_nfe.JoinColumn = "Empresa_nfee"
                    .Joins.Item("EnderecoEmitente").Num_nfe.JoinColumn = "NumNfe_nfee"

                    ' Single-kind incoming request returns its own loaded view here.
                    If TipoNota = TipoNotaFiscais.Entrada Then
                        .Where.Empresa_nfe.Value = Empresa_nf
                        .Where.Num_nfe.Value = Num_nf
                        .Query.Load("AND")
                        rs = NotasFiscaisEnt.DefaultView
                        Return rs
                    End If
                    ' Same inlining as the outgoing block, needed because this query is also
                    ' rendered to text for the union.
                    .Where.Empresa_nfe.UseParameter = False
                    .Where.Empresa_nfe.Value = Empresa_nf
                    .Where.Num_nfe.UseParameter = False
                    .Where.Num_nfe.Value = Num_nf
                End With
            End If

            ' Reached in the combined case, after both repositories have their filters set with
            ' parameters disabled.
            Dim strSQL As New StringBuilder

            ' The union is wrapped as a derived table so the whole result can be selected as one
            ' source.
            strSQL.AppendLine("SELECT * FROM (")
            strSQL.AppendLine(NotasFiscais.Query.GenerateSQL("AND"))
            strSQL.AppendLine(" UNION ALL ")
            strSQL.AppendLine(NotasFiscaisEnt.Query.GenerateSQL("AND"))
            ' SQL requires a derived table to carry an alias; the outgoing repository's query
            ' source name is reused for it.
            strSQL.AppendFormat(") AS {0}", NotasFiscais.QuerySource)

            ' The statement is run through the outgoing repository as plain command text with no
            ' parameters, which is why both filters were written into the SQL.
            rs = NotasFiscais.ExecuteSql(strSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            Return rs
        Catch ex As Exception
            ' The exception is rethrown unchanged, keeping its original stack trace for the
            ' caller.
            Throw
        End Try
    End Function

End Class
