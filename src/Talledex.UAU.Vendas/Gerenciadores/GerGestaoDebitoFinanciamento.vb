' Keeps a list of DTOReconhecimentoFinanceiro records and runs a recognition pass over them, and
' also offers repository wrappers and SQL builders for the ConfigReconhecimentoJurosObra settings
' and the analysis screens. Callers add records with AdicionarReconhecimentoFinanceiro and then
' call ReconhecerCtrFinJurObra. That method loads the linked accounts once, sorts the list by Data
' and sends each record through the check, save and log steps. The list is instance state that
' survives between passes until LimparLista empties it. The SQL builders splice user text into
' literals only after doubling its single quotes, and they parse numeric lists to integers before
' splicing them in.
Imports System.Text
Imports Talledex.UAU.Repositorio

Namespace Gerenciadores
    <ComClass()>
    Partial Public Class GerGestaoDebitoFinanciamento
        Implements IDisposable

        ''' <summary>
        ''' Shared by the add, get, count and clear methods and by ReconhecerCtrFinJurObra. That
        ''' method replaces the list with a date-sorted copy, so after a pass, indexes refer to the
        ''' sorted order rather than the order in which records were added.
        ''' </summary>
        Private _listaReconhecimentoFinanceiro As New List(Of Talledex.UAU.Vendas.DTOs.DTOReconhecimentoFinanceiro)

        Public Sub AdicionarReconhecimentoFinanceiro(reconhecimentoFinanceiro As DTOs.DTOReconhecimentoFinanceiro)
            _listaReconhecimentoFinanceiro.Add(reconhecimentoFinanceiro)
        End Sub

        ''' <summary>
        ''' An index equal to or above Count returns Nothing instead of throwing. A negative index
        ''' still reaches the List indexer, which throws ArgumentOutOfRangeException. With 3
        ''' records, index 3 gives Nothing and index 2 gives the last record.
        ''' </summary>
        Public Function GetReconhecimentoFinanceiroDto(indice As Integer) As DTOs.DTOReconhecimentoFinanceiro
            If (_listaReconhecimentoFinanceiro.Count <= indice) Then
                Return Nothing
            End If
            Return _listaReconhecimentoFinanceiro(indice)
        End Function

        Public Function QuantidadeRegistro() As Integer
            Return _listaReconhecimentoFinanceiro.Count
        End Function

        Public Sub LimparLista()
            _listaReconhecimentoFinanceiro.Clear()
        End Sub

        ''' <summary>
        ''' Splits with the VB Split function, drops repeated items using default ordinal string
        ''' equality, and joins them back with the same delimiter. For example, "1;2;1" with ";"
        ''' gives "1;2". Repeated empty items collapse to one, and "A" and "a" both stay because the
        ''' comparison is case-sensitive.
        ''' </summary>
        Public Function DistinctArrayValue(valores As String, delimitador As String) As String
            Return String.Join(delimitador, Split(valores, delimitador).Distinct.ToArray)
        End Function

#Region "IDisposable"
        ''' <summary>
        ''' The class holds no unmanaged resources, so Dispose only suppresses finalization. The
        ''' record list is not cleared here.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub
#End Region


#Region "Consultar Config Reconhecimento Jurso de Obra"
        ''' <summary>
        ''' CShort throws OverflowException for an empty-company code or bank number outside
        ''' -32768..32767. Note that LoadByPrimaryKey takes the arguments in the order account,
        ''' company, bank, which differs from this method's parameter order.
        ''' </summary>
        Public Function ConsultarConfiguracaoReconhecimentoPorChave(codigoEmpresa As Integer, numeroConta As String,
            numeroBanco As Integer) As Repositorio.ConfigReconhecimentoJurosObra
            Try
                Dim objConfigRecJurObra As New Repositorio.ConfigReconhecimentoJurosObra()
                objConfigRecJurObra.LoadByPrimaryKey(numeroConta, CShort(codigoEmpresa), CShort(numeroBanco))
                Return objConfigRecJurObra
            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace. The same
                ' holds for each Try block in this class, so callers see the repository's own
                ' exception.
                Throw
            End Try
        End Function
#End Region

#Region "Alterar Reconhecimento de Jurso de Obra"
        Public Sub AlterarConfiguracaoReconhecimentoJurosObra(infoConfigJurosObra As Repositorio.ConfigReconhecimentoJurosObraInfo)
            Try
                Dim objConfigRecJurObra As New Repositorio.ConfigReconhecimentoJurosObra()
                objConfigRecJurObra.Alter(infoConfigJurosObra)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Inserir Reconhecimento de Jurso de Obra"
        Public Sub InserirConfiguracaoReconhecimentoJurosObra(infoConfigJurosObra As Repositorio.ConfigReconhecimentoJurosObraInfo)
            Try
                Dim objConfigRecJurObra As New Repositorio.ConfigReconhecimentoJurosObra()
                objConfigRecJurObra.Insert(infoConfigJurosObra)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Consultar Configuração de Reconhecimento por Empresa"
        ''' <summary>
        ''' The INNER JOINs drop any configuration whose account, sales model, product or seller has
        ''' no matching row. The ObrUsr subquery keeps only origin companies linked to the given
        ''' user. For the collection standard, COALESCE prefers the destination company's
        ''' ParametroCobranca row over the origin company's row.
        ''' </summary>
        Public Function ConsultarConfiguracaoReconhecimentoJurosObraPorEmpresa(listaBancoConta As String, usuario As String) As Repositorio.ConfigReconhecimentoJurosObra
            Try
                Dim sql As New StringBuilder
                Dim objConfig As New Repositorio.ConfigReconhecimentoJurosObra

                ' The user name is placed inside a SQL literal with each single quote doubled, so
                ' a value such as O'Neil becomes O''Neil and stays within the string.
                sql.Append($"SELECT EmpresaOrigem_crjo, Ep1.Desc_emp AS DescEmpOrig, NumBanco_crjo, 
	                               Conta_crjo, Descri_banco, EmpresaVendaDestino_crjo, Ep2.Desc_emp AS DescEmpDest, ObraVendaDestino_crjo, ob2.descr_obr AS DescObDest,
	                               CAST(NumMvenMvObr_crjo AS VARCHAR) + ' - ' + Descricao_Mven AS ModeloVenda, CAST(NumPcb_crjo AS VARCHAR) + ' - ' + COALESCE(PCob1.Descr_pcb, Pcob2.Descr_pcb) AS PadraoCobranca, 
	                               CAST(NumProd_crjo AS VARCHAR) + ' - ' + Descricao_psc AS Produto, CAST(CodPesVendedor_crjo AS VARCHAR) + ' - ' + nome_pes AS Vendedor, UsrCad_crjo, 
                                   DataCad_crjo, UtilizarEmpresaObraVendaPrincipal_crjo
                            FROM ConfigReconhecimentoJurosObra 
		                            INNER JOIN Empresas AS Ep1 ON Ep1.Codigo_emp = EmpresaOrigem_crjo
		                            LEFT JOIN Empresas AS Ep2 ON Ep2.Codigo_emp = EmpresaVendaDestino_crjo
		                            LEFT JOIN Obras AS ob2 ON ob2.cod_obr = ObraVendaDestino_crjo AND ob2.Empresa_obr = EmpresaVendaDestino_crjo
		                            INNER JOIN CCorrente ON Empresa_banco = EmpresaOrigem_crjo 	AND Conta_banco = Conta_crjo AND Numero_banco = NumBanco_crjo
		                            INNER JOIN ModeloVenda ON Num_Mven = NumMvenMvObr_crjo
		                            LEFT JOIN ParametroCobranca AS PCob1 ON PCob1.Empresa_pcb = EmpresaVendaDestino_crjo AND PCob1.Num_pcb = NumPcb_crjo
		                            LEFT JOIN ParametroCobranca AS Pcob2 ON Pcob2.Empresa_pcb = EmpresaOrigem_crjo AND Pcob2.Num_pcb = NumPcb_crjo
		                            INNER JOIN PrdSrv ON NumProd_psc = NumProd_crjo
		                            INNER JOIN Pessoas ON cod_pes = CodPesVendedor_crjo
                                    INNER JOIN (
												SELECT DISTINCT Emp_uo
												FROM   ObrUsr
												WHERE  ObrUsr.Usr_uo = '{Replace(usuario, "'", "''")}'
											)          AS EmpObr
											ON EmpresaOrigem_crjo = EmpObr.Emp_uo")

                ' With a null or empty list, no account filter is added and every account the user
                ' may see is returned. Otherwise, the list is passed to fn_ListEmpBancoConta with
                ' ";" as the second argument and joined on company, bank and account.
                If (Not String.IsNullOrEmpty(listaBancoConta)) Then
                    sql.Append($" INNER JOIN fn_ListEmpBancoConta('{Replace(listaBancoConta, "'", "''")}',';') AS BancoConta
	                                    ON EmpresaOrigem_crjo = BancoConta.Empresa
	                                    AND NumBanco_crjo = BancoConta.Banco
	                                    AND Conta_crjo = BancoConta.Conta")

                End If

                ' Removes any configuration whose company, bank and account appear in
                ' BancoContaUsuarios for this user. This exclusion is applied whether or not an
                ' account list was given.
                sql.Append($" WHERE (
                                    NOT EXISTS (
                                        SELECT BancoContaUsuarios.Banco_BcoCont
                                        FROM   BancoContaUsuarios WITH(NOLOCK)
                                        WHERE  Usuario_BcoCont = '{Replace(usuario, "'", "''")}'
                                                AND EmpresaOrigem_crjo = BancoContaUsuarios.Empresa_BcoCont
                                                AND NumBanco_crjo = BancoContaUsuarios.Banco_BcoCont
                                                AND Conta_crjo = BancoContaUsuarios.Conta_BcoCont
                                    )
                                )")

                objConfig.loadDefaultView(sql.ToString())

                Return objConfig
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

#Region "Excluir Reconhecimento de Jurso de Obra"
        Public Sub ExcluirConfiguracaoReconhecimentoJurosObra(infoConfigJurosObra As Repositorio.ConfigReconhecimentoJurosObraInfo)
            Try
                Dim objConfigRecJurObra As New Repositorio.ConfigReconhecimentoJurosObra()
                objConfigRecJurObra.Delete(infoConfigJurosObra)

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Consulta Analise Reconhecimento SFI"
        Public Function ConsultaAnaliseRJO(dataInicio As Date, dataFim As Date, tipoMotivo As Integer, bancosContas As String) As String
            Return MontaConsultaAnaliseReconhecimentoJurosObra(dataInicio, dataFim, tipoMotivo, bancosContas)
        End Function

        ''' <summary>
        ''' The "WHERE 1 = 1" at the end of the base text lets each optional filter below begin with
        ''' " AND". Any date in year 1899 leaves that bound off, and tipoMotivo -1 leaves the reason
        ''' filter off. With all three unset, the query returns every log row joined to its reason.
        ''' </summary>
        Public Function MontaConsultaAnaliseReconhecimentoJurosObra(dataInicio As Date, dataFim As Date, tipoMotivo As Integer, bancoContas As String) As String
            Dim strConsulta As New StringBuilder

            strConsulta.Append("SELECT Num_RJO, NU_CNPJ_AGRUPADOR_RJO, NU_CNPJ_CONSTRUTORA_RJO, NU_APF_RJO, NO_EMPREENDIMENTO_RJO, 
            NU_CPF_CNPJ_MUTUARIO_RJO, NO_MUTUARIO_RJO, NU_CONTRATO_RJO, DT_VENCIMENTO_RJO, DT_PAGAMENTO_RJO, 
            DT_REMESSA_RJO, VR_PAGO_RJO, NU_CONTA_CORRENTE_RJO, NO_OPERACAO, UsrCad_RJO, DataCad_RJO, Ativo_RJO, 
            UsrAtInat_RJO, DataAtInat_RJO, Num_lrjo, CodMotivo_lrjo, NumRjo_lrjo, UsrCad_lrjo, DataCad_lrjo, 
            CodMotivo_lmr, DescMotivo_lmr 
                FROM ReconhecimentoJurosObra
		            INNER JOIN LogReconhecimentoJurosObra
	                    ON NumRjo_lrjo = Num_RJO 
		            INNER JOIN LogMotivoReconhecimentoJurosObra
	                    ON CodMotivo_lrjo = CodMotivo_lmr WHERE 1 = 1")

            If (dataInicio.Year <> 1899) Then
                strConsulta.Append($" AND DT_VENCIMENTO_RJO >= {Comp.MetodosGerais.FormatarDataBD(dataInicio.Date, False)}")
            End If

            If (dataFim.Year <> 1899) Then
                strConsulta.Append($" AND DT_VENCIMENTO_RJO <= {Comp.MetodosGerais.FormatarDataBD(dataFim.Date, False)}")
            End If

            If (tipoMotivo <> -1) Then
                ' tipoMotivo is an Integer, so its string form contains only digits and an
                ' optional sign.
                strConsulta.Append(" AND CodMotivo_lrjo = " & tipoMotivo)
            End If

            Return strConsulta.ToString()
        End Function
#End Region

#Region "Consulta Analise Reconhecimento RCF"
        Public Function ConsultaAnaliseRCF(dataInicio As Date, dataFim As Date, tipoMotivo As String, listaBancoConta As String, usuario As String) As String
            Return MontaConsultaAnaliseReconhecimentoControleFinanceiro(dataInicio, dataFim, tipoMotivo, listaBancoConta, usuario)
        End Function

        ''' <summary>
        ''' The tipoMotivo argument of ConsultaAnaliseRCF arrives here as codigosMotivos, a
        ''' comma-separated list of reason codes. The log, reason and
        ''' ReconhecimentoControleFinanceiro tables are inner-joined, so only logs with a matching
        ''' recognition row appear. The other joins are LEFT, except the user-company filter.
        ''' </summary>
        Public Function MontaConsultaAnaliseReconhecimentoControleFinanceiro(dataInicio As Date, dataFim As Date, codigosMotivos As String, listaBancoConta As String, usuario As String) As String
            Dim strConsulta As New StringBuilder

            With strConsulta
                .AppendLine("SELECT EmpresaEs_rcf, BancoEs_rcf, ContaEs_rcf, NumEs_rcf, EntSaiEs_rcf, ")
                .AppendLine("   ControleFinanceiroReconhecido_rcf, NumRJO_rcf, VendaParcelaGerada_rcf, EmpVendaOrigem_rcf,")
                .AppendLine("   ObraVendaOrigem_rcf, NU_CONTRATO_RJO, NumVendaOrigem_rcf, EmpVendaGerada_rcf, ObraVendaGerada_rcf, ")
                .AppendLine("   NumVendaGerada_rcf, TipoParcVendaGerada_rcf, NumParcVendaGerada_rcf, NumParcGerVendaGerada, ")
                .AppendLine("   UsrCad_rcf, DataCad_rcf, Num_lrcf, EmpresaEs_lrcf, BancoEs_lrcf, ContaEs_lrcf, NumEs_lrcf, ")
                .AppendLine("   EntSaiEs_lrcf, CodMotivo_lrcf, UsrCad_lrcf, DataCad_lrcf, CodMotivo_lmr, DescMotivo_lmr, ")
                .AppendLine("   ClienteVenda_es, Pessoas.nome_pes, Valor_es, Data_es, TipoControle_es, ")
                .AppendLine("   EmpOrigem.Desc_emp AS descEmpOrig, ObraOrigem.descr_obr AS descObOrig,")
                .AppendLine("   EmpGerada.Desc_emp AS descEmpGerada, ObraGerada.descr_obr AS descObGerada, ")
                ' Reports 1 when the joined ReconhecimentoControleFinanceiro row has a company,
                ' otherwise 0.
                .AppendLine("   CASE WHEN EmpresaEs_rcf IS NULL THEN 0 ELSE 1 END AS ControleJaFoiProcessado_es, obs_lrcf ")
                .AppendLine("       FROM LogReconhecimentoControleFinanceiro ")
                .AppendLine("       INNER JOIN LogMotivoReconhecimentoJurosObra ")
                .AppendLine("           ON CodMotivo_lrcf = CodMotivo_lmr ")
                .AppendLine("       INNER JOIN ReconhecimentoControleFinanceiro ")
                .AppendLine("            ON  EmpresaEs_rcf = EmpresaEs_lrcf")
                .AppendLine("            AND BancoEs_rcf = BancoEs_lrcf")
                .AppendLine("            AND ContaEs_rcf = ContaEs_lrcf")
                .AppendLine("            AND NumEs_rcf = NumEs_lrcf")
                .AppendLine("            AND EntSaiEs_rcf = EntSaiEs_lrcf")
                If (Not String.IsNullOrEmpty(listaBancoConta)) Then
                    .AppendLine($"       INNER JOIN fn_ListEmpBancoConta('{Replace(listaBancoConta, "'", "''")}',';') AS BancoConta")
                    .AppendLine("            ON  EmpresaEs_rcf = BancoConta.Empresa")
                    .AppendLine("            AND BancoEs_rcf = BancoConta.Banco")
                    .AppendLine("            AND ContaEs_rcf = BancoConta.Conta")
                End If
                .AppendLine("       LEFT JOIN ReconhecimentoJurosObra")
                .AppendLine("            ON  Num_RJO = NumRJO_rcf")
                .AppendLine("       LEFT JOIN EntSaiEmpAplic ")
                .AppendLine("            ON  Empresa_es = EmpresaEs_rcf")
                .AppendLine("            AND Banco_es = BancoEs_rcf")
                .AppendLine("            AND Conta_es = ContaEs_rcf")
                .AppendLine("            AND Num_es = NumEs_rcf")
                .AppendLine("            AND EntSai_es = EntSaiEs_rcf")
                .AppendLine("       LEFT JOIN Pessoas")
                .AppendLine("            ON Pessoas.cod_pes = ClienteVenda_es")
                .AppendLine("       LEFT JOIN Obras AS ObraOrigem")
                .AppendLine("            ON ObraOrigem.Empresa_obr = EmpVendaOrigem_rcf")
                .AppendLine("            AND ObraOrigem.cod_obr = ObraVendaOrigem_rcf")
                .AppendLine("       LEFT JOIN Empresas AS EmpOrigem")
                .AppendLine("            ON EmpOrigem.Codigo_emp = ObraOrigem.Empresa_obr")
                .AppendLine("       LEFT JOIN Obras AS ObraGerada")
                .AppendLine("            ON  ObraGerada.Empresa_obr = EmpVendaGerada_rcf")
                .AppendLine("            AND ObraGerada.cod_obr = ObraVendaGerada_rcf")
                .AppendLine("       LEFT JOIN Empresas AS EmpGerada")
                .AppendLine("            ON  EmpGerada.Codigo_emp = ObraGerada.Empresa_obr")
                ' Empresa_es comes from the LEFT JOIN on EntSaiEmpAplic, but this INNER JOIN
                ' compares it with the user's companies. As a result, rows with no EntSaiEmpAplic
                ' match, or whose company is not linked to the user in ObrUsr, are dropped.
                .AppendLine("       INNER Join(")
                .AppendLine("        SELECT DISTINCT Emp_uo")
                .AppendLine("       								From ObrUsr")
                .AppendLine($"                                       Where ObrUsr.Usr_uo = '{Replace(usuario, "'", "''")}'")
                .AppendLine("       							)          AS EmpObr")
                .AppendLine("       							On Empresa_es = EmpObr.Emp_uo")
                .AppendLine(" WHERE  1 = 1 ")

                If (Not String.IsNullOrEmpty(codigosMotivos)) Then
                    ' ListaInteirosSql turns " 3, 7" into "3,7". Any item that is not an integer,
                    ' including an empty item from "3,,7", throws FormatException before a query
                    ' is returned.
                    .AppendLine($" AND CodMotivo_lrcf IN ({ListaInteirosSql(codigosMotivos)})")
                End If
                If (dataInicio.Year <> 1899) Then
                    ' DataCad_lrcf is converted to DATETIME before being compared with the
                    ' formatted bound. A year of 1899 on either date skips that bound, as in the
                    ' RJO query.
                    strConsulta.AppendLine($" AND CONVERT(DATETIME, DataCad_lrcf) >= {Comp.MetodosGerais.FormatarDataBD(dataInicio.Date, False)}")
                End If

                If (dataFim.Year <> 1899) Then
                    strConsulta.AppendLine($" AND CONVERT(DATETIME, DataCad_lrcf) <= {Comp.MetodosGerais.FormatarDataBD(dataFim.Date, False)}")
                End If

                ' With no account list, the query is limited to BancoEs_rcf 104 and to accounts
                ' the user is not listed against in BancoContaUsuarios. With a list, the
                ' fn_ListEmpBancoConta join added earlier is the only account filter.
                If String.IsNullOrEmpty(listaBancoConta) Then
                    .AppendLine(" AND BancoEs_rcf = 104")
                    .Append($" AND (
                                   NOT EXISTS (
                                       SELECT BancoContaUsuarios.Banco_BcoCont
                                       FROM   BancoContaUsuarios WITH(NOLOCK)
                                       WHERE  Usuario_BcoCont = '{Replace(usuario, "'", "''")}'
                                              AND Empresa_es = BancoContaUsuarios.Empresa_BcoCont
                                              AND Banco_es = BancoContaUsuarios.Banco_BcoCont
                                              AND Conta_es = BancoContaUsuarios.Conta_BcoCont
                                   )
                               )")
                End If

            End With

            Return strConsulta.ToString()
        End Function
#End Region

#Region "Consulta Config Padrão de Cobrança"
        ''' <summary>
        ''' The company code is trimmed and parsed with the invariant culture before being
        ''' concatenated. For example, " 12 " becomes 12, and text that is not a number throws
        ''' FormatException. Only rows with AtInat_pcb = 0 are returned, and the ByRef argument is
        ''' never reassigned.
        ''' </summary>
        Public Function MontaConsultaConfigPadraoCobranca(ByRef empresa As String) As String
            Return "Select Bancos.Numero_banco, Bancos.Nome_banco, CCorrente.Conta_banco, CCorrente.Agencia_banco, " &
                    "ParametroCobranca.CarteiraCbc_pcb , ParametroCobranca.Num_pcb, ParametroCobranca.Descr_pcb, " &
                    "ParametroCobranca.Empresa_pcb , ParametroCobranca.CedenteRemessa_pcb " &
                    "From ParametroCobranca " &
                    "INNER JOIN   Bancos  On  bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb " &
                    "INNER JOIN   CCorrente On  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb " &
                    "And CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb " &
                    "And CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb " &
                    "Where ParametroCobranca.Empresa_pcb = " & Integer.Parse(empresa.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture) & " And AtInat_pcb = 0"
        End Function

        Private Shared Function ListaInteirosSql(valores As String) As String
            ' Each comma-separated item is trimmed and parsed, then written back with the
            ' invariant culture. Only digits and signs can reach the IN list, so "5, 8" yields
            ' "5,8".
            Return String.Join(",", valores.Split(","c).Select(Function(v) Integer.Parse(v.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)))
        End Function
#End Region

#Region "Buscar Conta Vinculada"
        ''' <summary>
        ''' Returns each (Conta_cv, NovaConta_cv) pair once, taken from links with no exclusion
        ''' date. Empresa_cv and Banco_cv are not part of the key, so the same pair under two
        ''' companies appears only once. Any failure is passed on to the caller.
        ''' </summary>
        Private Function BuscarContaVinculada() As List(Of Tuple(Of String, String))
            Dim listaVinculos As New List(Of Tuple(Of String, String))()
            Dim objContaVinculo As New Repositorio.ContaVinculo()

            Try
                Dim sqlVinculo As New System.Text.StringBuilder()
                sqlVinculo.AppendLine(" SELECT ContaVinculo.Empresa_cv, ContaVinculo.Banco_cv, ContaVinculo.Conta_cv, ContaVinculo.NovaConta_cv")
                sqlVinculo.AppendLine(" FROM ContaVinculo")
                sqlVinculo.AppendLine(" WHERE ContaVinculo.DataExc_cv IS NULL ")
                sqlVinculo.AppendLine(" ORDER BY ContaVinculo.Empresa_cv, ContaVinculo.Banco_cv, ContaVinculo.Conta_cv")
                objContaVinculo.CarregarConsulta(sqlVinculo.ToString())

                Dim vinculosProcessados As New HashSet(Of String)()

                ' The repository exposes a row cursor through DefaultView.EOF and MoveNext, and
                ' the loop advances it once per row. Removing the MoveNext call would leave EOF
                ' false and never end the loop.
                While (Not objContaVinculo.DefaultView.EOF)
                    Dim banco As String = objContaVinculo.Conta_cv
                    Dim novaConta As String = objContaVinculo.NovaConta_cv

                    ' The pair is joined with "|" to make a HashSet key. For example, account
                    ' "123" linked to "456" gives "123|456", and later rows with the same pair are
                    ' skipped.
                    Dim chaveSet = banco & "|" & novaConta

                    If Not vinculosProcessados.Contains(chaveSet) Then
                        listaVinculos.Add(Tuple.Create(banco, novaConta))
                        vinculosProcessados.Add(chaveSet)
                    End If

                    objContaVinculo.MoveNext()
                End While

                Return listaVinculos

            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

#Region "Reconhecer Controle Financeiro de Juros de Obra"
        ''' <summary>
        ''' The linked accounts are fetched once and shared by every record in the pass. OrderBy is
        ''' stable, so records with equal Data keep the order in which they were added. An exception
        ''' on any record stops the pass and leaves later records unprocessed.
        ''' </summary>
        Public Sub ReconhecerCtrFinJurObra()
            Dim contasVinculadas As List(Of Tuple(Of String, String)) = BuscarContaVinculada()

            _listaReconhecimentoFinanceiro = _listaReconhecimentoFinanceiro.OrderBy(Function(x) x.Data).ToList()

            For Each reconhecimento As DTOs.DTOReconhecimentoFinanceiro In _listaReconhecimentoFinanceiro
                ReconhecerControlesFinanceirosDeJurosDeObra(reconhecimento, contasVinculadas)
            Next
        End Sub

        ''' <summary>
        ''' A record whose DRC check succeeds at once skips the financing lookup and is processed
        ''' alone. Otherwise, the financing entries must match the record's total. When they do, the
        ''' migration step decides which records go on to the per-record checks. Each failed check
        ''' flips Operacao before logging its own reason code.
        ''' </summary>
        Private Sub ReconhecerControlesFinanceirosDeJurosDeObra(paramsDTO As DTOs.DTOReconhecimentoFinanceiro, ByRef contasVinculadas As List(Of Tuple(Of String, String)))
            Dim lancamentosFinanciamento As New Repositorio.ReconhecimentoJurosObra()
            ' This stays an empty new instance unless the fallback query below runs, and it is
            ' passed to the comparison and migration methods either way.
            Dim lancamentosCreditoSemData As New Repositorio.ReconhecimentoJurosObra()
            Dim listaReconhecimento As New List(Of DTOs.DTOReconhecimentoFinanceiro)

            Try
                If Not EncontrarDRCParaControleFinanceiroDeJurosDeObra(paramsDTO, contasVinculadas) Then
                    lancamentosFinanciamento = ConsultarLancamentosFinanciamento(paramsDTO, contasVinculadas)

                    ' The fallback query for credits without a date runs only when the financing
                    ' query returned no rows and Operacao is 1.
                    If lancamentosFinanciamento.DefaultView.EOF And paramsDTO.Operacao = 1 Then
                        lancamentosCreditoSemData = ConsultarLancamentosFinanceirosCreditoSemData(paramsDTO, contasVinculadas)
                    End If

                    If Not ValorReconhecimentoEhIgualControleFinanceiroTotal(paramsDTO, lancamentosFinanciamento, lancamentosCreditoSemData) Then
                        GravarReconhecimentoFinanceiro(paramsDTO)
                        ' The IIf maps 0 to 1 and every other value to 0, so Operacao 1 becomes 0
                        ' and 2 also becomes 0. This happens after the record is saved and before
                        ' the log is filled, so the log carries the flipped value while the saved
                        ' record keeps the original.
                        paramsDTO.Operacao = CInt(IIf(paramsDTO.Operacao = 0, 1, 0))
                        GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDTO, 21, MontarMsgLancamentosValoresDiferentesDoControle(paramsDTO, lancamentosFinanciamento, lancamentosCreditoSemData)))
                        ' Returns early, so a record with mismatched values never reaches the
                        ' per-record checks or the updates below.
                        Return
                    End If

                    listaReconhecimento = MigrarControleFinanceiroDeAcordoComLancamentosFinanciamento(paramsDTO, lancamentosFinanciamento, lancamentosCreditoSemData)
                Else
                    listaReconhecimento.Add(paramsDTO)
                End If

                For Each reconhecimento As DTOs.DTOReconhecimentoFinanceiro In listaReconhecimento
                    GravarReconhecimentoFinanceiro(reconhecimento)

                    ' The DRC check runs again on each record produced by the migration step,
                    ' because those records can differ from the one checked before the financing
                    ' lookup.
                    If Not EncontrarDRCParaControleFinanceiroDeJurosDeObra(reconhecimento, contasVinculadas) Then
                        reconhecimento.Operacao = CInt(IIf(reconhecimento.Operacao = 0, 1, 0))
                        GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(reconhecimento, 2, ""))
                    ElseIf Not BuscaConfiguracaoDeReconhecimento(reconhecimento) Then
                        reconhecimento.Operacao = CInt(IIf(reconhecimento.Operacao = 0, 1, 0))
                        GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(reconhecimento, 5, ""))
                    Else
                        ' Only a company setting of 1 updates both the recognition record and the
                        ' financial control. A setting of 0 and any other value each flip Operacao
                        ' and log under a different reason code.
                        Select Case BuscaConfiguracaoControleFinanceiroDaEmpresa(reconhecimento)
                            Case 0
                                reconhecimento.Operacao = CInt(IIf(reconhecimento.Operacao = 0, 1, 0))
                                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(reconhecimento, 3, ""))
                            Case 1
                                AtualizarReconhecimentoFinanceiro(reconhecimento)
                                AtualizarControleFinanceiro(reconhecimento)
                            Case Else
                                reconhecimento.Operacao = CInt(IIf(reconhecimento.Operacao = 0, 1, 0))
                                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(reconhecimento, 4, ""))
                        End Select
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

    End Class
End Namespace
