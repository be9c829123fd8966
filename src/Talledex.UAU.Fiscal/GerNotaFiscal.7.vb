' Read-side helpers for fiscal notes: they look up NFS-e RPS batches and their return data, check
' whether an output or input note exists or is cancelled, gather the return observations of sent
' RPS, and detect duplicate notes before saving. Most methods build a query on a repository object
' by adding result columns, left joins and Where values, then run Query.Load("AND") and return the
' DefaultView recordset or a value read from it. ExisteNFCadastradaEntrada instead builds raw SQL
' text and runs it with loadDefaultView. The duplicate checks return a ResultadoExecucao whose
' Sucesso is set to True only when a conflicting note was found, with a descriptive message. Each
' method creates its own repository object and shares no state, and every Catch rethrows
' unchanged.
#Region "Imports"

Imports UAUADODB
Imports Talledex.UAU.Api.Client
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra
Imports System.Text
Imports Talledex.UAU.WUI
Imports Talledex.UAU.NotasFiscais
Imports System.Web.Services.Protocols
Imports System.Linq
Imports Talledex.UAU.DAL.DynamicQuery
Imports Newtonsoft.Json
Imports Talledex.UAU.Helpers
Imports System.Windows.Forms
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.ContratoSocial

Imports br.com.sensedia


#End Region

Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' Returns the batch Num_nflt with its return protocol, situation and batch number; the left
    ''' join keeps the batch row even when no return row exists, leaving those three columns null,
    ''' and several return rows give one row each.
    ''' </summary>
    Public Function ConsultarLoteRPS(ByVal Num_nflt As Integer) As Recordset
        Dim oNotaFiscalLoteRPSNfse As New NotaFiscalLoteRPSNfse
        Try
            With oNotaFiscalLoteRPSNfse
                .Query.AddResultColumn("Num_nflt")
                .Query.AddResultColumn("DataCad_nflt")
                .Query.AddResultExpression("NotaFiscalLoteRPSRet.NumProtocoloRec_nflr", "NumProtocoloRec_nflr")
                .Query.AddResultExpression("NotaFiscalLoteRPSRet.SituacaoLote_nflr", "SituacaoLote_nflr")
                .Query.AddResultExpression("NotaFiscalLoteRPSRet.NumLote_nflr", "NumLote_nflr")


                .Joins.Add("NotaFiscalLoteRPSRet", JoinParameter.enumJoinType.JoinLeft)
                ' Join condition is NotaFiscalLoteRPSNfse.Num_nflt =
                ' NotaFiscalLoteRPSRet.NumNflt_nflr.
                .Joins("NotaFiscalLoteRPSRet").Num_nflt.JoinColumn = "NumNflt_nflr"

                .Where.Num_nflt.Value = Num_nflt

                .Query.Load("AND")

                ConsultarLoteRPS = .DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The table depends on TipoNF: the default Saida checks NotasFiscais, and any other value
    ''' checks NotasFiscaisEnt; the result is True as soon as one matching row exists.
    ''' </summary>
    Public Function NotaFiscalExiste(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, Optional TipoNF As TipoNotaFiscais = TipoNotaFiscais.Saida) As Boolean
        Try
            If TipoNF = TipoNotaFiscais.Saida Then
                Dim oNotasFiscais As New Repositorio.NotasFiscais
                With oNotasFiscais
                    .Query.AddResultColumn("Num_nf")
                    .Where.Empresa_nf.Value = Empresa_nf
                    .Where.Num_nf.Value = Num_nf
                    .Query.Load("AND")

                    Return Not .DefaultView.EOF
                End With
            Else
                Dim oNotasFiscaisEnt As New NotasFiscaisEnt
                With oNotasFiscaisEnt
                    .Query.AddResultColumn("Num_nfe")
                    .Where.Empresa_nfe.Value = Empresa_nf
                    .Where.Num_nfe.Value = Num_nf
                    .Query.Load("AND")

                    Return Not .DefaultView.EOF
                End With
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Because Status_nf = 1 is part of the filter, a row comes back only when the note has that
    ''' status, so a note that does not exist also yields False.
    ''' </summary>
    Public Function NotaFiscalCancelada(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
        Dim oNotasFiscais As New Repositorio.NotasFiscais
        Try
            With oNotasFiscais
                .Query.AddResultColumn("Status_nf")
                .Where.Empresa_nf.Value = Empresa_nf
                .Where.Num_nf.Value = Num_nf
                .Where.Status_nf.Value = 1
                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw
        End Try

        ' EOF is read after the Try on the same object that the query loaded.
        Return Not oNotasFiscais.DefaultView.EOF
    End Function

    ''' <summary>
    ''' Concatenates ObsRetorno_nflt from every send-type-1 batch linked to the note through
    ''' NotaFiscalEnvio, with no separator; returns an empty string when nothing matches.
    ''' </summary>
    Public Function BuscaObservacaoRpsNFSe(ByVal Empresa_nfev As Integer, ByVal NumNf_nfev As Integer) As String
        Dim Mensagem As String = ""

        Dim oRps As New NotaFiscalLoteRPSNfse
        Try
            With oRps
                .Query.AddResultColumn("ObsRetorno_nflt")

                .Joins.Add("NotaFiscalEnvio", JoinParameter.enumJoinType.JoinLeft)
                .Joins("NotaFiscalEnvio").Num_nflt.JoinColumn = "NumNflt_nfev"

                ' These conditions name columns of the joined NotaFiscalEnvio table, so they go
                ' through AddWhereParemeter by column name rather than through the batch's own
                ' Where fields.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Empresa_nfev", SqlDbType.Int, WhereParameter.Operand.Igual, Empresa_nfev)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumNf_nfev", SqlDbType.Int, WhereParameter.Operand.Igual, NumNf_nfev)
                .Where.TipoEnvio_nflt.Value = 1
                .Query.Load("AND")

                While Not .DefaultView.EOF
                    ' Appending "" forces string concatenation, so a null observation adds
                    ' nothing.
                    Mensagem &= .DefaultView.Fields("ObsRetorno_nflt").Value & ""
                    .DefaultView.MoveNext()
                End While
            End With
        Catch ex As Exception
            Throw
        End Try

        Return Mensagem

    End Function

    ''' <summary>
    ''' Searches for another output note with the same key: company of record, displayed number,
    ''' e-note flag, species, series and type. For service e-notes (Tipo_nf 1 with NfEletronica_nf
    ''' 1), the emission environment must also match. Sucesso = True means a duplicate exists, and
    ''' the message describes only the first match.
    ''' </summary>
    Public Function ExisteNFCadastradaSaida(ByVal EmpresaEscr_nf As Integer, ByVal Num_nf As Integer, ByVal NfEletronica_nf As Integer,
                                        ByVal Especie_nf As String, ByVal Serie_nf As String, ByVal NumNfAux_nf As String, ByVal Tipo_nf As Integer, ByVal NovoRegistro As Boolean,
                                            Optional ByVal AmbienteEmissaoNFSe As Byte = 0) As ResultadoExecucao

        Dim oNotasFiscais As New Repositorio.NotasFiscais
        Dim oResultado As New ResultadoExecucao
        Dim Mensagem As New StringBuilder
        Try

            With oNotasFiscais
                .Query.AddResultColumn("Empresa_nf")
                .Query.AddResultColumn("Num_nf")
                .Query.AddResultColumn("CodPes_nf")
                .Query.AddResultColumn("Nome_pes")

                ' The environment column and the NotaFiscalServElet join are added only under this
                ' condition; the same test guards the read at the environment message line, so all
                ' three tests must change together or the field read will fail.
                If Tipo_nf = 1 And NfEletronica_nf = 1 Then
                    .Query.AddResultColumn("AmbienteEmissao_nfse")
                End If

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.JoinLeft)
                .Joins("Pessoas").CodPes_nf.JoinColumn = "Cod_pes"

                If Tipo_nf = 1 And NfEletronica_nf = 1 Then
                    .Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.Left)
                    .Joins("NotaFiscalServElet").Empresa_nf.JoinColumn = "Empresa_nfse"
                    .Joins("NotaFiscalServElet").Num_nf.JoinColumn = "NumNf_nfse"

                    ' ISNULL treats a note with no service e-note row as environment 0, so the
                    ' default AmbienteEmissaoNFSe of 0 matches such notes.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(NotaFiscalServElet.AmbienteEmissao_nfse, 0)",
                                             SqlDbType.TinyInt, WhereParameter.Operand.Igual, AmbienteEmissaoNFSe)
                End If

                .Where.EmpresaEscr_nf.Value = EmpresaEscr_nf
                .Where.NumNfAux_nf.Value = NumNfAux_nf
                .Where.NfEletronica_nf.Value = NfEletronica_nf
                .Where.Especie_nf.Value = Especie_nf
                .Where.Serie_nf.Value = Serie_nf
                .Where.Tipo_nf.Value = Tipo_nf

                ' When editing, the note itself is excluded; for example, saving note 500 again
                ' ignores row 500 and reports only other notes with the same key.
                If NovoRegistro = False Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Num_nf", SqlDbType.Int, WhereParameter.Operand.Diferente, Num_nf)
                End If

                .Query.Load("AND")

                oResultado.Sucesso = False
                If Not .DefaultView.EOF Then
                    Mensagem.AppendLine("Documento fiscal já cadastrado!")
                    Mensagem.AppendFormat(" Empresa escrituração: {0}", EmpresaEscr_nf)
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" Nº da nota: {0} ", NumNfAux_nf)
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" Espécie: {0} ", Especie_nf)
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" Série: {0} ", Serie_nf)
                    Mensagem.AppendLine("")
                    ' The type prints as its TiposModelosNotasFiscais member name, or as the bare
                    ' number when no member has that value.
                    Mensagem.AppendFormat(" Tipo: {0} ", CType(Tipo_nf, TiposModelosNotasFiscais).ToString)
                    Mensagem.AppendLine("")
                    ' Client code and name come from the matched row, while most other lines echo
                    ' the caller's parameters.
                    Mensagem.AppendFormat(" Cliente: {0}  {1} ", .DefaultView.Fields("CodPes_nf").Value, .DefaultView.Fields("Nome_pes").Value)
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" NF. Eletrônica: {0} ", IIf(NfEletronica_nf = 0, "0 - Não", "1 - Sim"))
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" Empresa: {0} ", .DefaultView.Fields("Empresa_nf").Value)
                    Mensagem.AppendLine("")
                    Mensagem.AppendFormat(" Contr. de NF: {0} ", .DefaultView.Fields("Num_nf").Value)
                    Mensagem.AppendLine("")

                    If Tipo_nf = 1 And NfEletronica_nf = 1 Then
                        ' Only 0 or a missing NFSe row prints as "Próprio". Any other stored value prints as "Nacional".
                        Mensagem.AppendFormat(" Ambiente de Emissão: {0} ", If(IsDBNull(.DefaultView.Fields("AmbienteEmissao_nfse").Value) OrElse .DefaultView.Fields("AmbienteEmissao_nfse").Value = 0, "0 - Próprio", "1 - Nacional"))
                        Mensagem.AppendLine("")
                    End If

                    Mensagem.AppendLine("")
                    Mensagem.Append(" Altere os dados chave do documento fiscal para inserir um novo.")

                    oResultado.Sucesso = True
                    oResultado.AddMensagem(Mensagem.ToString)
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

        Return oResultado
    End Function

    ''' <summary>
    ''' Duplicate check for input notes. Species NF, CT and CF are always checked, RE and OU only
    ''' when NovoRegistro is True, and any other species skips the query, returning the result
    ''' untouched.
    ''' </summary>
    Public Function ExisteNFCadastradaEntrada(ByVal EmpresaEscr_nfe As Integer, ByVal Empresa_nfe As Integer, ByVal NumNFAux_nfe As String, ByVal Serie_nfe As String,
                                               ByVal Especie_nfe As String, ByVal CodPes_nfe As Integer, ByVal NFEletronica_nfe As Byte, ByVal Tipo_nfe As Byte, ByVal Num_nfe As Integer,
                                               ByVal NovoRegistro As Boolean, ByVal Chave_nfe As String, ByVal EmissaoPropria As Boolean,
                                               Optional ByVal NaoDuplicarCodNotaFornecedor As Boolean = False) As ResultadoExecucao

        Dim oNotasFiscaisEnt As New NotasFiscaisEnt
        Dim oConfig As New GerConfiguracoesUAU
        Dim sSQL As New StringBuilder
        Dim Mensagem As New StringBuilder
        Dim oResultado As New ResultadoExecucao
        Dim gerarSQLNota As Boolean
        Try


            ' With no Case Else, an unlisted species leaves gerarSQLNota False.
            Select Case Especie_nfe
                Case "NF", "CT", "CF"
                    gerarSQLNota = True
                Case "RE", "OU"
                    gerarSQLNota = NovoRegistro
            End Select

            If gerarSQLNota Then
                sSQL.AppendLine("SELECT EmpresaEscr_nfe, Empresa_nfe, Num_nfe, NumNfAux_nfe, NfEletronica_nfe,")
                sSQL.AppendLine("   Especie_nfe, Serie_nfe, CodPes_nfe, Nome_pes, Tipo_nfe")
                sSQL.AppendLine("FROM NotasFiscaisEnt")
                sSQL.AppendLine("INNER JOIN Pessoas")
                sSQL.AppendLine("   ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes")


                ' Electronic NF of type 0 or 3 that is not self-issued is matched by access key
                ' alone, with only the company and self-exclusion conditions below still applying.
                If (Tipo_nfe = 0 Or Tipo_nfe = 3) AndAlso Especie_nfe = "NF" AndAlso NFEletronica_nfe = 1 AndAlso Not EmissaoPropria Then
                    'A notafiscalent pode sofrer insert via TotvsServices. Então pra encontrar a nota ja inserida, que nao sera duplicada, 
                    'deve ser consultada considerando somente a prop ChaveNfe_nfe e não necessariamente o conjunto de parâmetros abaixo.
                    sSQL.AppendFormat("WHERE ChaveNFe_nfe = '{0}' ", Replace(Chave_nfe, "'", "''"))
                Else
                    ' Type 3 is searched as type 1, so an incoming type 3 note conflicts with
                    ' stored type 1 notes.
                    If Tipo_nfe = 3 Then
                        Tipo_nfe = 1
                    End If

                    ' With this flag, species, series and type are dropped from the key, leaving
                    ' supplier plus number.
                    If NaoDuplicarCodNotaFornecedor Then
                        sSQL.AppendFormat("WHERE CodPes_nfe = {0} ", CodPes_nfe)
                    Else
                        sSQL.AppendFormat("WHERE Especie_nfe = '{0}' ", Replace(Especie_nfe, "'", "''"))
                        sSQL.AppendLine("")
                        sSQL.AppendFormat("   AND Serie_nfe = '{0}' ", Replace(Serie_nfe, "'", "''"))
                        sSQL.AppendLine("")
                        sSQL.AppendFormat("   AND CodPes_nfe = {0} ", CodPes_nfe)
                        sSQL.AppendLine("")
                        sSQL.AppendFormat("   AND Tipo_nfe = {0} ", Tipo_nfe)
                        sSQL.AppendLine("")
                    End If

                    ' Per-company setting: when it is "1", numbers compare without leading zeros.
                    ' A value whose Dbl is zero or less compares literally, a numeric value uses
                    ' the digit-only comparison, and if neither holds no number condition is
                    ' added.
                    If oConfig.ConsultaConfigEmpresa(Empresa_nfe, "WDesconsiderarZeroEsqNFE", "") = "1" Then
                        If MetodosGerais.Dbl(NumNFAux_nfe) <= 0 Then
                            sSQL.AppendFormat(" And NumNFAux_nfe = '{0}' ", Replace(NumNFAux_nfe, "'", "''"))
                        ElseIf IsNumeric(NumNFAux_nfe) Then
                            ' Only stored numbers made entirely of digits take part in the
                            ' zero-insensitive comparison.
                            sSQL.AppendLine("   AND (ISNUMERIC(NumNfAux_nfe) = 1) ")
                            sSQL.AppendLine("   AND NumNfAux_nfe NOT LIKE '%[^0-9]%' ")
                            ' PATINDEX finds the first character from the set a-z, 1-9 or comma,
                            ' so SUBSTRING drops the leading zeros: stored "0123" starts at
                            ' position 2 and yields "123", which matches typed "000123" after
                            ' TrimStart.
                            sSQL.AppendFormat("   AND SUBSTRING(NumNfAux_nfe, PATINDEX('%[a-z,1-9]%', NumNfAux_nfe), LEN(NumNfAux_nfe)) = '{0}' ", NumNFAux_nfe.TrimStart("0"c))
                        End If
                    Else
                        sSQL.AppendFormat("   AND NumNfAux_nfe = '{0}' ", Replace(NumNFAux_nfe, "'", "''"))
                    End If
                End If

                ' General setting, defaulting to "NAO" when absent and compared
                ' case-insensitively; under "NAO" the company of record is part of the key, and
                ' any other value lets notes from different companies conflict.
                If oConfig.ConsultarConfigGerais("ConfGeral", "WEmpresaForaDaChaveNF", "NAO").ToUpper = "NAO" Then
                    sSQL.AppendLine("")
                    sSQL.AppendFormat("   AND EmpresaEscr_nfe = {0} ", EmpresaEscr_nfe)
                End If

                If Not NovoRegistro Then
                    sSQL.AppendLine("")
                    ' Excludes the note being edited by comparing a composite string; for example,
                    ' Empresa_nfe 2 and Num_nfe 45 give '2-45'.
                    sSQL.AppendFormat("   AND (CAST(Empresa_nfe AS VARCHAR) + '-' + CAST(Num_nfe AS VARCHAR) <> '{0}') ", Empresa_nfe & "-" & Num_nfe)
                End If

                With oNotasFiscaisEnt
                    ' Runs the assembled SQL text directly rather than the Query builder.
                    .loadDefaultView(sSQL.ToString)

                    If Not .DefaultView.EOF Then
                        Mensagem.AppendLine("Documento fiscal já cadastrado!")
                        ' Company of record, supplier, e-note flag and type come from the stored
                        ' row, while number, species and series echo the caller's values.
                        Mensagem.AppendFormat(" Empresa escrituração: {0}", .DefaultView.Fields("EmpresaEscr_nfe").Value)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Nº da nota: {0} ", NumNFAux_nfe)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Espécie: {0} ", Especie_nfe)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Série: {0} ", Serie_nfe)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Remetente: {0}  {1} ", .DefaultView.Fields("CodPes_nfe").Value, .DefaultView.Fields("Nome_pes").Value)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" NF. Eletrônica: {0} ", IIf(.DefaultView.Fields("NfEletronica_nfe").Value = 0, "0 - Não", "1 - Sim"))
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Tipo: {0} ", CType(.DefaultView.Fields("Tipo_nfe").Value, TiposModelosNotasFiscais).ToString)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Empresa: {0} ", .DefaultView.Fields("Empresa_nfe").Value)
                        Mensagem.AppendLine("")
                        Mensagem.AppendFormat(" Contr. de NF: {0} ", .DefaultView.Fields("Num_nfe").Value)
                        Mensagem.AppendLine("")
                        Mensagem.AppendLine("")
                        Mensagem.Append(" Altere os dados chave do documento fiscal para inserir um novo.")

                        oResultado.Sucesso = True
                        oResultado.AddMensagem(Mensagem.ToString)
                    End If
                End With
            End If
        Catch ex As Exception
            Throw
        End Try

        Return oResultado
    End Function

    ''' <summary>
    ''' Lists the send-type-1 batches in which the note was sent; although the join is left, the
    ''' TipoEnvio_nflt filter drops send rows with no matching batch, because a null never equals 1.
    ''' </summary>
    Public Function BuscarConsultasRPSNFSe(ByVal Empresa_nfev As Integer, ByVal Num_nf As Integer) As Recordset
        Dim oNotaFiscalEnvio As New NotaFiscalEnvio
        Try
            With oNotaFiscalEnvio
                .Query.AddResultColumn("Num_nflt")
                .Query.AddResultColumn("DataCad_nflt")
                .Query.AddResultColumn("TipoEnvio_nflt")
                .Query.AddResultColumn("UsrCad_nflt")

                .Joins.Add("NotaFiscalLoteRPSNfse", JoinParameter.enumJoinType.JoinLeft)
                .Joins("NotaFiscalLoteRPSNfse").NumNflt_nfev.JoinColumn = "Num_nflt"

                .Where.Empresa_nfev.Value = Empresa_nfev
                .Where.NumNf_nfev.Value = Num_nf
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "TipoEnvio_nflt", SqlDbType.Int, WhereParameter.Operand.Igual, 1)
                .Query.Load("AND")

            End With
        Catch ex As Exception
            Throw
        End Try

        Return oNotaFiscalEnvio.DefaultView

    End Function

    ''' <summary>
    ''' Counts NotaFiscalEnvio rows that belong to the batch, returning 0 when the view is empty.
    ''' </summary>
    Public Function BuscarQuantidadeRPSLote(ByVal NumNflt_nfev As Integer) As Integer
        Dim oNfEnvio As New NotaFiscalEnvio
        Dim QtdRetorno As Integer = 0

        Try
            With oNfEnvio
                .Query.AddResultColumn("NumNflt_nfev")
                .Where.NumNflt_nfev.Value = NumNflt_nfev
                .Query.Load("AND")

                If Not .DefaultView.EOF Then
                    QtdRetorno = .DefaultView.RecordCount
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
        Return QtdRetorno
    End Function

End Class
