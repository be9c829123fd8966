' Provides the payroll termination (rescisão) operations. These are existence checks and value
' totals, pass-through create/alter/delete over the Rescisao and ProvDescRescisao entities, date
' validations, and SQL builders for the S2299 and S2399 event generation. Query methods work in
' one of two ways. Some set Where conditions on an entity and call Query.Load("AND"). Others
' concatenate SQL into a StringBuilder and load it with LoadFromSqlRepository or LoadSqlRecordset.
' The S2299 and S2399 reads are layered: a detail query built by
' RetornarConsultaListaDetalheGeracaoS2299 or QueryListaDetalhesS2399 is wrapped as a derived
' table and then filtered per employee, receipt or month. The only field is the disposed flag, so
' calls share no state and need no fixed order.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
''' <summary>
''' ComClass exposes the public members of this class to COM callers as well as to .NET code.
''' </summary>
<ComClass()>
Public Class GerCalculoRescisao
    Implements IDisposable
    ''' <summary>
    ''' Only Dispose(Boolean) sets this flag. The class holds no resources, so the flag only marks
    ''' that Dispose already ran.
    ''' </summary>
    Private disposedValue As Boolean
    ''' <summary>
    ''' These values are written into generated SQL through GetHashCode, which for an Integer-based
    ''' enum returns the numeric value (NaoExiste gives 0, PercentualEValor gives 3).
    ''' RetornarQueryPensaoAlimenticiaS2299 assigns them per employee, and
    ''' ConsultarDesligamentoGeracaoS2299 falls back to NaoExiste when the employee has no alimony
    ''' row.
    ''' </summary>
    Public Enum EnIndicativoPensaoAlimenticia
        NaoExiste = 0
        Percentual = 1
        Valor = 2
        PercentualEValor = 3
    End Enum

    ''' <summary>
    ''' "R" is passed as origemDesligamento to RetornarChaveEventoDesligamento when the key is built
    ''' for a termination.
    ''' </summary>
    Public Shared ReadOnly Property OrigemDesligamentoRescisao() As String
        Get
            Return "R"
        End Get
    End Property

    ''' <summary>
    ''' "T" is the transfer counterpart of OrigemDesligamentoRescisao for the same event key.
    ''' </summary>
    Public Shared ReadOnly Property OrigemDesligamentoTransferencia() As String
        Get
            Return "T"
        End Get
    End Property

    ''' <summary>
    ''' Returns True when at least one termination not undone by a reinstatement has
    ''' DataRescisao_Res from DataInicial on, and up to DataFinal when an end date is given. Passing
    ''' NumcapRH = 0 searches every employee.
    ''' </summary>
    Public Function VerificarExisteRescisao(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal NumcapRH As Integer) As Boolean
        Dim objRescisao As New Rescisao

        Dim boolRet As Boolean = False
        Try
            With objRescisao
                ' A zero employee number leaves out the employee condition, so the query then
                ' spans all terminations.
                If NumcapRH <> 0 Then
                    .Where.NumCapRH_Res.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_Res.Value = NumcapRH
                End If

                .Where.DataRescisao_Res.Operator = WhereParameter.Operand.Greater_Equal
                .Where.DataRescisao_Res.Value = DataInicial

                ' A Date left at its default value (Nothing, midnight of year 1) is not greater
                ' than CDate("00:00"), which is that same moment. The upper bound is therefore
                ' added only when a real end date was passed; otherwise the range is open-ended.
                If Not IsNothing(DataFinal) AndAlso DataFinal > CDate("00:00") Then
                    ' TearOff gives a second condition on the column already constrained by
                    ' Greater_Equal, so both bounds apply to DataRescisao_Res together.
                    With .Where.TearOff.DataRescisao_Res
                        .Operator = WhereParameter.Operand.Less_Equal
                        .Value = DataFinal
                    End With
                End If

                ' Terminations with a reinstatement number are excluded, so a termination that was
                ' later reversed does not count as existing.
                .Where.NumReintegracao_Res.Operator = WhereParameter.Operand.IsNull

                .Query.Load("AND")

                If .RowCount > 0 Then boolRet = True
            End With

            Return boolRet
        Catch ex As Exception
            Throw
        Finally
            objRescisao.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a termination that was not reinstated falls strictly after DataFinal, with
    ''' NumcapRH = 0 meaning any employee. There is no lower bound here.
    ''' </summary>
    Public Function VerificarExisteRescisaoDataSUperior(ByVal DataFinal As Date, ByVal NumcapRH As Integer) As Boolean
        Dim objRescisao As New Rescisao

        Dim boolRet As Boolean = False
        Try
            With objRescisao
                If NumcapRH <> 0 Then
                    .Where.NumCapRH_Res.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_Res.Value = NumcapRH
                End If
                ' GreaterThan means a termination dated exactly on DataFinal is not counted.
                ' VerificarExisteRescisao, by contrast, uses Greater_Equal for its start date.
                .Where.DataRescisao_Res.Operator = WhereParameter.Operand.GreaterThan
                .Where.DataRescisao_Res.Value = DataFinal

                .Where.NumReintegracao_Res.Operator = WhereParameter.Operand.IsNull

                .Query.Load("AND")

                If .RowCount > 0 Then boolRet = True
            End With

            Return boolRet
        Catch ex As Exception
            Throw
        Finally
            objRescisao.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_PdRes over the employee's rows for one payment date whose code is in the list
    ''' passed as strCodProvDesc. It returns 0 when nothing matches.
    ''' </summary>
    Public Function RetornaValorProventos(ByVal intNumCapRh As Integer, ByVal dtmDataFolha As Date, ByVal strCodProvDesc As String) As Double
        Dim objProvDescRescisao As New ProvDescRescisao

        Try
            With objProvDescRescisao
                .Where.NumCapRH_PdRes.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_PdRes.Value = intNumCapRh
                .Where.DataPgto_PdRes.Operator = WhereParameter.Operand.Equal
                .Where.DataPgto_PdRes.Value = dtmDataFolha
                .Where.CodProvDesc_PdRes.Operator = WhereParameter.Operand.In_
                .Where.CodProvDesc_PdRes.Value = strCodProvDesc
                ' The SUM is aliased back to the column name, so the typed Valor_PdRes property
                ' and GetColumn("Valor_PdRes") both read the aggregate.
                .Aggregate.Valor_PdRes.Function = AggregateParameter.Func.Sum
                .Aggregate.Valor_PdRes.Alias = "Valor_PdRes"
                .Query.Load("AND")

                If objProvDescRescisao.RowCount > 0 Then
                    ' A SUM over no matching rows still yields one row holding NULL. That makes
                    ' RowCount 1, so this DBNull test is what turns "nothing found" into 0.
                    If TypeOf (.GetColumn("Valor_PdRes")) Is System.DBNull Then Return 0
                    Return objProvDescRescisao.Valor_PdRes
                End If

                Return 0

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sums termination amounts for one employee and payment date, limited to the given codes and
    ''' to codes flagged Inss_PD = 'S'. The SQL is sent as text through LoadSqlRecordset against the
    ''' vwProvDescRescisao view.
    ''' </summary>
    Public Function RetornaValorProventosBaseINSSSalario(ByVal intNumCapRh As Integer, ByVal dtmDataFolha As Date, ByVal strCodProvDesc As String) As Double
        Try
            ' Alterado o retorno, agora o retorno da soma é feita via sql
            Dim objStrSql As StringBuilder = New StringBuilder()
            Dim objProvDescRescisao As New ProvDescRescisao
            Dim RsProvDescRescisao As Recordset = New Recordset()

            With objStrSql
                .AppendLine("SELECT SUM([Valor_PdRes]) AS 'Valor_PdRes'")
                .AppendLine("FROM vwProvDescRescisao")
                .AppendLine("WHERE NumCapRH_PdRes = " & intNumCapRh)
                ' The date literal comes from FormatarDataBD, so its format is whatever that
                ' helper produces for the database.
                .AppendLine("AND DataPgto_PdRes = " & FormatarDataBD(dtmDataFolha))
                ' The caller's code list is rebuilt by MontarListaCodigosProvDesc, so only integer
                ' text reaches the IN clause. For example, "'10', 20" becomes IN (10,20).
                .AppendLine("AND CodProvDesc_PdRes IN (" & MontarListaCodigosProvDesc(strCodProvDesc) & ")")
                .AppendLine("AND Inss_PD = 'S'")
            End With
            RsProvDescRescisao = objProvDescRescisao.LoadSqlRecordset(objStrSql.ToString, Nothing, CommandTypeEnum.adCmdText)

            ' An aggregate query normally returns one row, so EOF is reached only if the recordset
            ' comes back empty. A row whose SUM is NULL goes to the Else branch and through Dbl.
            If RsProvDescRescisao.EOF Then
                Return 0
            Else
                Return Dbl(RsProvDescRescisao.Fields("Valor_PdRes").Value)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated list of codes, optionally quoted, into canonical integers joined by
    ''' commas. For example, " '007', 12 ,'3'" becomes "7,12,3". Null or empty input returns
    ''' String.Empty.
    ''' </summary>
    Private Function MontarListaCodigosProvDesc(ByVal strCodProvDesc As String) As String
        If String.IsNullOrEmpty(strCodProvDesc) Then Return String.Empty
        Dim codigos As New System.Collections.Generic.List(Of String)
        For Each item As String In strCodProvDesc.Split(","c)
            ' Trimming spaces, then single quotes, then spaces again handles items such as " ' 12
            ' ' " as well as "'12'". Items that end up empty, as in "1,,2", are skipped.
            Dim codigo As String = item.Trim().Trim("'"c).Trim()
            If codigo.Length > 0 Then
                ' Parsing with the invariant culture drops leading zeros and accepts a leading
                ' sign. Any non-numeric item makes Integer.Parse throw, so a bad list fails before
                ' any SQL is built. Duplicates are kept as given.
                codigos.Add(Integer.Parse(codigo, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Loads one termination by employee and termination number and returns its info object from
    ''' GetInfoData. Callers get Nothing when no row matches and must check for it.
    ''' </summary>
    Public Function RetornaRescisao(ByVal numCapRH As Integer, ByVal numRescisao As Integer) As RescisaoInfo
        Dim objRescisao As New Rescisao

        Try
            With objRescisao
                .Where.NumCapRH_Res.Value = numCapRH
                .Where.Num_Res.Value = numRescisao

                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return objRescisao.GetInfoData()
                Else
                    Return Nothing
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Thin wrappers: this method and the two below hand the info object unchanged to the Rescisao
    ''' entity's Insert, Alter or Delete, and any error is rethrown to the caller.
    ''' </summary>
    Public Sub InserirRescisao(ByVal infoAdiant As RescisaoInfo)

        Dim objRescisao As New Rescisao
        Try
            objRescisao.Insert(infoAdiant)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlteraRescisao(ByVal infoAdiant As RescisaoInfo)

        Dim objRescisao As New Rescisao
        Try
            objRescisao.Alter(infoAdiant)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub DeletaRescisao(ByVal infoAdiant As RescisaoInfo)

        Dim objRescisao As New Rescisao
        Try
            objRescisao.Delete(infoAdiant)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Upsert keyed on code, employee and termination number. An existing row is altered and, when
    ''' dadosEventos is supplied, an audit event is written; a new row is inserted without an event.
    ''' </summary>
    Public Sub InserindoProvDescRescisao(ByVal infoProvDesc As ProvDescRescisaoInfo, ByVal dadosEventos As EventosInfo)

        Dim objCodigo As New ProvDescRescisao
        Try

            ' The key order passed to LoadByPrimaryKey is code, employee, termination number,
            ' matching the entity's primary key lookup.
            objCodigo.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PdRes, infoProvDesc.NumCapRH_PdRes, infoProvDesc.NumRes_PdRes)
            If objCodigo.RowCount > 0 Then
                objCodigo.Alter(infoProvDesc)
                If Not IsNothing(dadosEventos) Then
                    ' Only the alteration path records an event, using the fields of dadosEventos;
                    ' passing Nothing skips the audit entirely.
                    GravaEventos(dadosEventos.Chave_ev, dadosEventos.Objeto_ev, dadosEventos.Evento_ev, dadosEventos.Origem_ev, dadosEventos.Descricao_ev, dadosEventos.Usuario_ev)
                End If
            Else
                objCodigo.Insert(infoProvDesc)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' These three methods call Insert, Alter and Delete directly, with no existence check such as
    ''' the one done by InserindoProvDescRescisao.
    ''' </summary>
    Public Sub InserirProvDescRescisao(ByVal infoProvDesc As ProvDescRescisaoInfo)

        Dim objCodigo As New ProvDescRescisao
        Try
            objCodigo.Insert(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarProvDescRescisao(ByVal infoProvDesc As ProvDescRescisaoInfo)

        Dim objCodigo As New ProvDescRescisao
        Try
            objCodigo.Alter(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub ExcluirProvDescRescisao(ByVal infoProvDesc As ProvDescRescisaoInfo)

        Dim objCodigo As New ProvDescRescisao
        Try
            objCodigo.Delete(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the loaded entity even when it is empty, so callers test RowCount, as
    ''' ObterMesRescisaoGeracaoS2299 does. The object is not disposed here; the caller holds it.
    ''' </summary>
    Public Function ConsultaRescisao(ByVal numCapRH As Integer, ByVal numeroRes As Integer) As Rescisao
        Dim objRescisao As New Rescisao

        With objRescisao
            Try
                .Where.NumCapRH_Res.Value = numCapRH
                .Where.Num_Res.Value = numeroRes
                objRescisao.Query.Load("AND")
                Return objRescisao
            Catch ex As Exception
                Throw
            End Try
        End With
    End Function



    ''' <summary>
    ''' Only builds and returns the text of a COUNT query, named Qtde, for the employee's
    ''' terminations whose SEFIP date falls in the month of dataSefip. Nothing is executed here.
    ''' </summary>
    Public Function QueryRescisaoPorPeriodo(ByVal numCapRH As Integer, ByVal dataSefip As Date) As StringBuilder

        Dim objRescisao As New Rescisao
        Dim strBuilderSQL As New StringBuilder
        Dim rsTabelaTemp As New Recordset
        Dim dataParametroMesInicial As DateTime
        Dim dataParametroMesFinal As DateTime


        Try

            ' For a dataSefip on day 17 of a month, the start is day 1 of that month. The end is
            ' then taken from that start, so it is the last day of the same month.
            dataParametroMesInicial = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataSefip)
            dataParametroMesFinal = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataParametroMesInicial)

            With strBuilderSQL
                .AppendLine("SELECT COUNT(1) [Qtde] FROM Rescisao")
                .AppendLine("WHERE NumCapRH_Res = " & CStr(numCapRH))
                ' BETWEEN is inclusive, so SEFIP dates on the first and last day of the month both
                ' count.
                .AppendLine("AND DataSefip_Res BETWEEN " & MetodosGerais.FormatarDataBD(dataParametroMesInicial) & _
                            " AND " & MetodosGerais.FormatarDataBD(dataParametroMesFinal))
            End With

            Return strBuilderSQL

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' SQL fragment for complementary terminations whose SEFIP month comes after the termination
    ''' month. Both sides are reduced to the first day of their month, so a termination late in one
    ''' month and a SEFIP date early in the next still match.
    ''' </summary>
    Public Function RetornaFiltroRescisaoComplementarAposDesligamento() As String
        Return "( Complementar_Res = 1 AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res") & " > " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res") & ")"
    End Function

    Public Function RetornaFiltroViewRescisaoComplementarAposDesligamento(ByVal NomeTabela As String) As String
        ' View-level counterpart of the filter above. The receipt number is the text '7' or '4'
        ' followed by NumRes: '7' when CodESocial_dpes is '901', otherwise '4'. For example,
        ' NumRes 2 of a non-901 category must have NumRecibo '42', and dataSefip must be later
        ' than dataFolha.
        Return "( " & NomeTabela & ".NumRecibo = CONVERT(VARCHAR, CASE WHEN CodESocial_dpes = '901' THEN 7 ELSE 4 END) + CONVERT(VARCHAR, " & NomeTabela & ".NumRes) AND " & NomeTabela & ".dataSefip > " & NomeTabela & ".dataFolha)"
    End Function


    ''' <summary>
    ''' Same as the "after" filter but with equal months, which selects complementary terminations
    ''' paid in the month of the termination itself. ConsultarDesligamentoGeracaoS2299 splices it
    ''' into its WHERE.
    ''' </summary>
    Public Function RetornaFiltroRescisaoComplementarNoMesDoDesligamento() As String
        Return "( Complementar_Res = 1 AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res") & " = " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res") & ")"
    End Function

    Public Function RetornaFiltroViewRescisaoComplementarNoMesDoDesligamento(ByVal NomeTabela As String) As String
        ' Unlike the "after" version, only the '4' prefix is accepted here. The SEFIP and payroll
        ' dates must also be equal rather than later.
        Return "( " & NomeTabela & ".NumRecibo = CONVERT(VARCHAR, 4) + CONVERT(VARCHAR, " & NomeTabela & ".NumRes) AND " & NomeTabela & ".dataSefip = " & NomeTabela & ".dataFolha)"
    End Function

    Public Function RetornaFiltroViewFerias(ByVal NomeTabela As String) As String
        ' Vacation receipts are matched as '2', then the year of DataAnoAq, then NumFer, joined as
        ' text. For year Y and NumFer 1 the expected NumRecibo is '2' followed by Y followed by
        ' '1'.
        Return "( " & NomeTabela & ".NumRecibo = CONVERT(VARCHAR, 2) + CONVERT(VARCHAR, YEAR(" & NomeTabela & ".DataAnoAq)) + CONVERT(VARCHAR, " & NomeTabela & ".NumFer))"
    End Function


    ''' <summary>
    ''' Returns, as a Recordset, the employee's termination rows numbered above 1 whose SEFIP date
    ''' is on or after dataRescisao. The filter Num_Res &gt; 1 leaves out termination number 1.
    ''' </summary>
    Public Function ConsultaDataSuperiorRescisaoComplementar(ByVal numCapRH As Integer, ByVal dataRescisao As Date) As Recordset
        Dim objRescisao As New Rescisao
        Dim objSql As New StringBuilder
        Dim rs As New Recordset

        Try
            ' 05/12/2009 - Adicionado uma nova validação no filtro
            ' Antes ele considerava apenas se a rescisão for maior que a posterior
            ' Agora foi adicionado que tenha que ser um processo posterior
            With objSql
                .AppendLine("SELECT * FROM Rescisao")
                .AppendLine("WHERE NumCapRH_Res = " & numCapRH)
                .AppendLine("AND Num_Res > 1 ") ' acredito que somente o primeiro número é o da rescisão e os demais são cada um dos complementares que foram caluclados...
                ' The comparison is against the SEFIP date, not the termination date, and is
                ' inclusive of dataRescisao itself.
                .AppendLine("AND DataSefip_Res >= " & MetodosGerais.FormatarDataBD(dataRescisao))
            End With
            Return objRescisao.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the employee's entries for one termination. An omitted codProvDesc becomes 0, since
    ''' Nothing for an Integer is 0, and then every code is returned. The loaded entity is returned
    ''' even when empty.
    ''' </summary>
    Public Function ConsultaProvDescRescisao(ByVal numCapRH As Integer, ByVal numeroRes As Integer, Optional ByVal codProvDesc As Integer = Nothing) As ProvDescRescisao

        Dim objProvDescRescisao As New ProvDescRescisao

        With objProvDescRescisao
            Try
                .Where.NumCapRH_PdRes.Value = numCapRH
                .Where.NumRes_PdRes.Value = numeroRes

                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PdRes.Value = codProvDesc
                End If

                objProvDescRescisao.Query.Load("AND")
                Return objProvDescRescisao
            Catch ex As Exception
                Throw
            End Try
        End With

    End Function

    ''' <summary>
    ''' A code of 0 or less adds no condition, so the load then returns every ProvDescRescisao row
    ''' across all employees.
    ''' </summary>
    Public Function ConsultaProvDescRescisaoPorCodigo(ByVal codProvDesc As Integer) As ProvDescRescisao
        Dim objProvDescRescisao As New ProvDescRescisao

        With objProvDescRescisao
            Try

                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PdRes.Value = codProvDesc
                End If

                objProvDescRescisao.Query.Load("AND")
                Return objProvDescRescisao
            Catch ex As Exception
                Throw
            End Try
        End With

    End Function

    ''' <summary>
    ''' Builds an event record stamped with the current time in both Data_ev and Hora_ev, trims the
    ''' user name, and sanitizes the description through ValidaDescricao before handing it to
    ''' GerEventos.
    ''' </summary>
    Private Sub GravaEventos(ByVal ChaveEv As String, ByVal ObjetoEv As String, ByVal EventoEv As String, ByVal OrigemEv As String, ByVal DescrEv As String, ByVal Usuario As String)

        Dim objEventos As New GerEventos
        Dim infoEventos As New EventosInfo

        Try
            infoEventos.Chave_ev = ChaveEv
            infoEventos.Objeto_ev = ObjetoEv
            infoEventos.Data_ev = Now
            infoEventos.Hora_ev = Now
            infoEventos.Evento_ev = EventoEv
            infoEventos.Usuario_ev = Trim(Usuario)
            infoEventos.Origem_ev = OrigemEv
            infoEventos.Descricao_ev = ValidaDescricao(Trim(DescrEv))
            objEventos.InserirEventos(infoEventos)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces single and double quotes with a backtick, and the pipe and the character with code
    ''' 144 with a space. For example, it's "x"|y becomes it`s `x` y.
    ''' </summary>
    Public Function ValidaDescricao(ByVal strDescr As String) As String

        Try
            strDescr = Replace(strDescr, "'", "`")
            strDescr = Replace(strDescr, ControlChars.Quote, "`")
            strDescr = Replace(strDescr, "|", " ")
            strDescr = Replace(strDescr, Chr(144), " ")
            Return strDescr

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns success unless the termination date is earlier than the admission date. The same day
    ''' passes, and a failure carries one message with both dates in short-date form.
    ''' </summary>
    Public Function ValidarDataRescisaoComAdmissao(ByVal dataRescisao As Date, ByVal dataAdmissao As Date) As ResultadoExecucao
        Dim objRetorno As New ResultadoExecucao

        Try
            objRetorno.Sucesso = True
            If dataRescisao < dataAdmissao Then
                objRetorno.AddMensagem(String.Format("Data da Rescisão {0} deve ser maior ou igual à data de admissão {1}", dataRescisao.ToShortDateString, dataAdmissao.ToShortDateString))
                objRetorno.Sucesso = False
            End If

            Return objRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Compares the termination date with the start date of the employee's last transfer from
    ''' GerCapacitacao. With no transfer rows the result stays successful.
    ''' </summary>
    Public Function ValidarDataRescisaoComTransferencia(ByVal numCapRH As Integer, ByVal dataRescisao As Date) As ResultadoExecucao
        Dim objRetorno As New ResultadoExecucao
        Try
            objRetorno.Sucesso = True
            Dim objCapacitacao As New GerCapacitacao

            Dim objTransferencia As CapRHTransferencia = objCapacitacao.ConsultaUltimaTransferencia(numCapRH)
            ' The RowCount test comes first so DataInicio_CapRhTra is read only when a transfer
            ' row exists.
            If objTransferencia.RowCount > 0 AndAlso dataRescisao < objTransferencia.DataInicio_CapRhTra Then
                objRetorno.AddMensagem(String.Format("Data da Rescisão {0} deve ser maior ou igual à data da transferencia {1}", dataRescisao.ToShortDateString, objTransferencia.DataInicio_CapRhTra.ToShortDateString))
                objRetorno.Sucesso = False
            End If

            Return objRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks the termination date against the employee's reinstatement return date. An employee
    ''' with no reinstatement rows passes.
    ''' </summary>
    Public Function ValidarDataRescisaoComReintegracao(ByVal numCapRH As Integer, ByVal dataRescisao As Date) As ResultadoExecucao
        Dim objRetorno As New ResultadoExecucao
        Try
            objRetorno.Sucesso = True
            Dim objGerCalculoReintegracao As New GerReintegracao()
            Dim objUltimaReintegracao As Reintegracao = objGerCalculoReintegracao.ConsultarReintegracaoPorNumeroCapRH(CStr(numCapRH))
            ' Sorting descending by DataRetorno_Reint puts the latest return first. The check then
            ' compares against the current row after this sort.
            objUltimaReintegracao.Sort = String.Format("{0} DESC", objUltimaReintegracao.ColumnNamesCOM.DataRetorno_Reint)

            If objUltimaReintegracao.RowCount > 0 AndAlso dataRescisao < objUltimaReintegracao.DataRetorno_Reint Then
                objRetorno.AddMensagem(String.Format("Data da Rescisão {0} deve ser maior ou igual à data de reintegração {1}", dataRescisao.ToShortDateString, objUltimaReintegracao.DataRetorno_Reint.ToShortDateString))
                objRetorno.Sucesso = False
            End If

            Return objRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Yields (NumRecibo = n), where n is the numeric value of EnNumRecibo.Rescisao, for use in
    ''' view-level WHERE clauses such as those in the S2299 detail and judicial-process queries.
    ''' </summary>
    Public Function RetornaFiltroDesligamento() As String
        Return String.Format("(NumRecibo = {0})", GerCalculoFolha.EnNumRecibo.Rescisao.GetHashCode)
    End Function

    ''' <summary>
    ''' Loads the termination header data for S2299 for one employee. It covers identity,
    ''' registration number, termination reason and date, notice fields, and alimony indicators
    ''' taken from the dependents subquery.
    ''' </summary>
    Public Function ConsultarDesligamentoGeracaoS2299(numCapRh As Integer) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSQL As New StringBuilder
            With objSQL
                ' The employee number is placed once in a T-SQL variable and then referenced in
                ' the WHERE clause.
                .AppendLine(" DECLARE @NumeroFuncionario As INT ")
                .AppendLine(String.Format("SET @NumeroFuncionario = {0}", numCapRh))
                .AppendLine(" SELECT DISTINCT cod_pes  ")
                .AppendLine("        , nome_pes, Num_CapRH  ")
                .AppendLine("        , cpf_pes As cpfTrab  ")
                .AppendLine("        , MatFunc_CapRh ")
                ' Category codes 700 to 799 and 900 to 999 get a NULL Matricula. All other
                ' categories get MatFunc_CapRh, which is also returned unconditionally in its own
                ' column.
                .AppendLine("        , CASE WHEN (CodESocial_dpes >= 700 AND CodESocial_dpes < 800) OR (CodESocial_dpes >= 900 AND CodESocial_dpes <= 999) THEN NULL ELSE MatFunc_CapRh END [Matricula]")
                .AppendLine("        , pr.MotDesligamento_pRes As mtvDeslig  ")
                ' dtDeslig is chosen as follows. With Aviso_Res 0, or ParamDataAvisoSind_pRes 0,
                ' it is DataRescisao_Res. With parameter 1 it is DataFimAviso_Res. With any other
                ' value it is DataDispensaAviso_pRes, or DataFimAviso_Res when that dispensation
                ' date is NULL.
                .AppendLine("        , CASE r.Aviso_Res                                 ")
                .AppendLine(String.Format("            WHEN {0} THEN r.DataRescisao_Res ", 0))
                .AppendLine("             ELSE CASE pr.ParamDataAvisoSind_pRes          ")
                .AppendLine("                 WHEN 0 THEN r.DataRescisao_Res            ")
                .AppendLine("                 ELSE CASE pr.ParamDataAvisoSind_pRes      ")
                .AppendLine("                       WHEN 1 THEN r.DataFimAviso_Res      ")
                .AppendLine("                       ELSE CASE WHEN DataDispensaAviso_pRes IS NULL ")
                .AppendLine("                               THEN r.DataFimAviso_Res     ")
                .AppendLine("                               ELSE DataDispensaAviso_pRes ")
                .AppendLine("                            END                            ")
                .AppendLine("                       END                                 ")
                .AppendLine("                 END                                       ")
                .AppendLine("             END AS dtDeslig                               ")
                ' indPagtoAPI is 'S' when either AvisoIndenizado_Res or IndenizacaoAviso_Res
                ' equals 1, and 'N' otherwise.
                .AppendLine(String.Format("       , CASE WHEN AvisoIndenizado_Res = {0} OR IndenizacaoAviso_Res = {1}", 1, 1))
                .AppendLine("            THEN 'S'   ")
                .AppendLine("            ELSE 'N'       ")
                .AppendLine("          END AS indPagtoAPI   ")
                ' The prior-notice date is filled only when Aviso_Res is 1; every other notice
                ' value gives NULL.
                .AppendLine(String.Format("       , CASE r.Aviso_Res WHEN {0} THEN r.DataAviso_Res ELSE NULL END AS dtAvPrv ", 1))
                ' With an indemnified notice, by either flag, the projected end is
                ' DataProjetada_Res; otherwise it is the termination date itself.
                .AppendLine(String.Format("       , CASE WHEN AvisoIndenizado_Res = {0} OR IndenizacaoAviso_Res = {1}", 1, 1))
                .AppendLine("            THEN r.DataProjetada_Res ")
                .AppendLine("            ELSE DataRescisao_Res    ")
                .AppendLine("         END AS dtProjFimAPI         ")
                ' When the LEFT JOIN finds no alimony row, ISNULL substitutes the NaoExiste value
                ' 0.
                .AppendLine(String.Format("       , CONVERT(NUMERIC(18,2), ISNULL(DepPensAlim.IndPensAlim, {0})) AS pensAlim  ", GerCalculoRescisao.EnIndicativoPensaoAlimenticia.NaoExiste.GetHashCode))
                ' Zero totals, and missing totals from an unmatched join, both come out as NULL,
                ' so only real percentages and amounts are emitted.
                .AppendLine("        , (CASE WHEN DepPensAlim.Percentual_Dep = 0 THEN NULL ELSE CONVERT(NUMERIC(18,2), DepPensAlim.Percentual_Dep) END) AS percAliment  ")
                .AppendLine("        , (CASE WHEN DepPensAlim.Valor_Dep = 0 THEN NULL ELSE CONVERT(NUMERIC(18,2), DepPensAlim.Valor_Dep) END) AS vrAlim  ")
                .AppendLine("        , NULL AS nrProcTrab  ")
                .AppendLine("        , NULL AS observacao   ")

                .AppendLine("  FROM Rescisao r        ")
                ' The parameters row must match both the termination number and the employee, so a
                ' termination without parameters is not returned at all.
                .AppendLine("  INNER JOIN ParametroRescisao pr   ")
                .AppendLine("          ON pr.Num_pRes = r.Num_Res   ")
                .AppendLine("         AND r.NumCapRH_Res = pr.NumCapRH_pRes")
                .AppendLine("  INNER JOIN CapacitacaoRH ch")
                .AppendLine("          ON ch.Num_CapRH = r.NumCapRH_Res")
                .AppendLine("  INNER JOIN Pessoas")
                .AppendLine("          ON ch.CodPes_CapRH = Pessoas.Cod_Pes")
                .AppendLine("  INNER JOIN Empresas em")
                .AppendLine("          ON em.Codigo_emp = ch.Empresa_CapRH")
                ' LEFT JOIN keeps employees who have no dependents with alimony. The derived table
                ' arrives already aliased DepPensAlim, and the ON clause follows it.
                .AppendLine("  LEFT JOIN   ")
                .AppendLine(String.Format("           {0}", RetornarQueryPensaoAlimenticiaS2299()))
                .AppendLine("         ON DepPensAlim.CodFunc_Dep = ch.CodPes_CapRH   ")
                ' This inner join keeps only employees that have a contract row with
                ' TipoRegTrab_CapRhCT = 1.
                .AppendLine(" INNER JOIN CapRHContratoTrabalho")
                .AppendLine("         ON CapRHContratoTrabalho.NumCapRH_CapRhCT = ch.Num_CapRH")
                .AppendLine(String.Format("       AND TipoRegTrab_CapRhCT = {0}", 1))
                .AppendLine("  LEFT JOIN DeParaESocial  ")
                .AppendLine("         ON DeParaESocial.CodUAU_dpes = ch.CodCTrab_CapRH ")
                ' The DeParaESocial match is restricted to the category-of-worker mapping type, so
                ' CodESocial_dpes above is the employee's category code. It is NULL when no
                ' mapping exists, which leaves Matricula filled.
                .AppendLine(String.Format("       AND DeParaESocial.Tipo_dpes = {0}  ", (New EnumCodigoReferencia()).CategoriaTrabalhador.Codigo))
                ' Only terminations with a reason in their parameters, for this employee and not
                ' reinstated, are taken.
                .AppendLine(" WHERE MotDesligamento_pRes IS Not NULL  ")
                .AppendLine("   AND NumCapRH_Res = @NumeroFuncionario ")
                .AppendLine("   AND NumReintegracao_Res IS NULL")
                ' Keeps the main, non-complementary termination plus complementary ones whose
                ' SEFIP month equals the termination month. Complementary terminations in later
                ' months are left out.
                .AppendLine(String.Format("  AND (r.Complementar_res = {0} Or {1})", 0, RetornaFiltroRescisaoComplementarNoMesDoDesligamento))
            End With
            objRescisao.LoadFromSqlRepository(objSQL.ToString())
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a parenthesized derived table aliased DepPensAlim with one row per employee
    ''' (CodFunc_Dep), built from dependents flagged for alimony. The inner level replaces NULL
    ''' percentage or value with 0, the middle level sums them, and the outer level classifies the
    ''' totals.
    ''' </summary>
    Private Function RetornarQueryPensaoAlimenticiaS2299() As String
        Dim objQuery As New StringBuilder
        objQuery.AppendLine("        (SELECT CodFunc_Dep, PensaoAlim_Dep, Percentual_Dep, Valor_Dep")

        With objQuery
            ' Classification of the summed totals. Both zero gives NaoExiste (0), only percentage
            ' gives Percentual (1), only value gives Valor (2), and anything else gives
            ' PercentualEValor (3). For example, one dependent at 10% and another at a fixed 500
            ' sum to 10 and 500, which yields 3.
            .AppendLine(String.Format("  			, CASE WHEN Percentual_Dep = 0 AND Valor_Dep = 0 THEN {0}", EnIndicativoPensaoAlimenticia.NaoExiste.GetHashCode))
            .AppendLine(String.Format("                     WHEN Percentual_Dep > 0 AND Valor_Dep = 0 THEN {0}", EnIndicativoPensaoAlimenticia.Percentual.GetHashCode))
            .AppendLine(String.Format("  			       WHEN Percentual_Dep = 0 And Valor_Dep > 0 THEN {0}", EnIndicativoPensaoAlimenticia.Valor.GetHashCode))
            .AppendLine(String.Format("                ELSE {0} END AS IndPensAlim     ", EnIndicativoPensaoAlimenticia.PercentualEValor.GetHashCode))
            .AppendLine("  			FROM (   ")
            .AppendLine("  				SELECT CodFunc_Dep ")
            .AppendLine("  				, CONVERT(NUMERIC(18,2), PensaoAlim_Dep) As PensaoAlim_Dep ")
            .AppendLine("  				, CONVERT(NUMERIC(18,2), SUM(Percentual_Dep)) As Percentual_Dep ")
            .AppendLine("  				, CONVERT(NUMERIC(18,2), SUM(Valor_Dep)) As Valor_Dep FROM (    ")
            .AppendLine("                      SELECT CodFunc_Dep ")
            .AppendLine("                      , CONVERT(NUMERIC(18,2), PensaoAlim_Dep) As PensaoAlim_Dep ")
            .AppendLine("                      , CONVERT(NUMERIC(18,2), ISNULL(Percentual_Dep, 0)) As Percentual_Dep  ")
            .AppendLine("                      , CONVERT(NUMERIC(18,2), ISNULL(Valor_Dep, 0)) As Valor_Dep     ")
            .AppendLine("                      FROM Dependente    ")
            ' Only dependents with PensaoAlim_Dep = 1 enter the sums, so an employee whose
            ' dependents all lack the flag gets no row and falls to the caller's ISNULL default.
            .AppendLine(String.Format("                    WHERE PensaoAlim_Dep = {0}", 1))
            ' PensaoAlim_Dep is constant after the filter, so grouping by it with CodFunc_Dep
            ' still gives one row per employee. This keeps the caller's LEFT JOIN from multiplying
            ' termination rows.
            .AppendLine("  				) AS TabDep GROUP BY TabDep.CodFunc_Dep, TabDep.PensaoAlim_Dep   ")
            .AppendLine("  			) AS TabPens   ")
            .AppendLine("  	) AS DepPensAlim   ")
        End With
        Return objQuery.ToString
    End Function


    ''' <summary>
    ''' Builds, without executing, the S2299 item query. Rubric columns come from GerCalculoFolha's
    ''' view SQL, joined to lotação data for the month. The rows are limited to the receipts
    ''' relevant to the termination, positive values not paid "por fora", and entries whose
    ''' reference date is the given month.
    ''' </summary>
    Public Function RetornarConsultaListaDetalheGeracaoS2299(ByVal dataMesFolha As Date) As String
        Try
            Dim objBuilderSql As New StringBuilder
            Dim objEventos As New GerESocialEventos
            Dim pd As New GerProventoDesconto
            With objBuilderSql
                .AppendLine(String.Format("SELECT {0}", pd.RetornaCaseValidacaoQuebraQtdeRubricaGeracaoEvento))
                .AppendLine(String.Format(" {0}", (New GerCalculoFolha).S2299_RetornaSQLRubricasEDiasNaoTrabalhados))
                ' The lotação subquery receives the month as a database literal along with the
                ' flags False, True, False; QueryListaDetalhesS2399 passes a different flag
                ' combination.
                .AppendLine(String.Format(" INNER JOIN ({0}) AS InfoLotacao ", objEventos.RetornarQueryDadosInfoLotacao(MetodosGerais.FormatarDataBD(dataMesFolha), False, True, False, Nothing, Nothing)))
                .AppendLine("         ON  InfoLotacao.Num_CapRH = VwRubricasTotal.NumCapRH")
                ' Receipts accepted are: the termination itself, a complementary termination in
                ' the termination month, vacations, regular calculation and quinzenal advance, and
                ' the thirteenth salary paid outside December. The outer parenthesis opened here
                ' closes only after the date condition at the end.
                .AppendLine(String.Format(" WHERE (({0}", RetornaFiltroDesligamento))
                .AppendLine(String.Format("           OR {0}", RetornaFiltroViewRescisaoComplementarNoMesDoDesligamento("VwRubricasTotal")))
                .AppendLine(String.Format("           OR {0}", RetornaFiltroViewFerias("VwRubricasTotal")))
                .AppendLine(String.Format("           OR (VwRubricasTotal.NumRecibo IN ({0},{1}))", GerCalculoFolha.EnNumRecibo.Calculo.GetHashCode, GerCalculoFolha.EnNumRecibo.AdiantamentoQuinzenal.GetHashCode))
                ' The thirteenth-salary receipt is kept only when MONTH(DataFolha) is not 12.
                .AppendLine(String.Format("           OR (VwRubricasTotal.NumRecibo = {0} AND MONTH(VwRubricasTotal.DataFolha) <> {1}))", GerCalculoFolha.EnNumRecibo.DecimoTerceiro.GetHashCode, 12))
                .AppendLine(String.Format("  AND {0} ", pd.RetornaFiltroExcetoPorFora("")))
                ' Zero and negative values are dropped from every receipt type.
                .AppendLine("   AND VwRubricasTotal.Valor > 0")
                ' Vacation calculations are matched on their net-payment month; every other
                ' calculation type is matched on DataFolha against the month passed in.
                .AppendLine(String.Format("  AND CASE WHEN VwRubricasTotal.TipoDeCalculo = {0} THEN VwRubricasTotal.dataPgtoLiquidoMesAno ", GerCalculoFolha.EnTipoCalculoFolha.Ferias.GetHashCode))
                .AppendLine(String.Format("           ELSE VwRubricasTotal.DataFolha END = {0})", MetodosGerais.FormatarDataBD(dataMesFolha)))
            End With
            Return objBuilderSql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the S2299 detail query and returns the distinct establishment and lotação combinations
    ''' for one employee. With apenasRes, only rows that carry a termination number are kept.
    ''' </summary>
    Public Function ConsultarListaEstabLotacaoGeracaoS2299(ByVal numCapRh As Integer, ByVal dataMesFolha As Date, ByVal apenasRes As Boolean) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder
            With objSql
                .AppendLine("SELECT DISTINCT NumCapRH, NumRes, ideDmDev, tpInsc, nrInsc, tpInscEst, nrInscEst, codLotacao, indSimples, grauExp, NumRecibo FROM ( ")
                .AppendLine(RetornarConsultaListaDetalheGeracaoS2299(dataMesFolha))
                .AppendLine(" ) AS ListaVerbas")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}", numCapRh))
                If apenasRes Then
                    .AppendLine("    AND NumRes IS NOT NULL")
                End If
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns the first day of the SEFIP month of the given termination, or Nothing (the default
    ''' Date) when the termination is not found.
    ''' </summary>
    Public Function ObterMesRescisaoGeracaoS2299(numCapRh As Integer, NumRescisao As Integer) As Date
        Try

            Dim objRescisao As Rescisao = ConsultaRescisao(numCapRh, NumRescisao)
            If objRescisao.RowCount = 0 Then
                Return Nothing
            End If

            Dim dataMesRescisao As Date = objRescisao.DataSefip_Res
            ' AddDays(1 - Day) moves back to day 1. For example, day 17 becomes AddDays(-16),
            ' which is day 1 of the same month.
            Return dataMesRescisao.AddDays(1 - objRescisao.DataSefip_Res.Day)

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Wraps the S2299 detail query to list the item lines for one employee. It optionally narrows
    ''' to one receipt (ideDmDev) and drops codes returned by the dissidio filter for
    ''' termination-type receipts.
    ''' </summary>
    Public Function ConsultarListaDetVerbasGeracaoS2299(ByVal numeroRecibo As Integer, ByVal numCapRH As Integer, ByVal dataMesFolha As Date) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder
            With objSql

                .AppendLine("SELECT NumCapRh, NumRes, codRubr, ideTabRubr, fatorRubr, qtdRubr, vrRubr, ideDmDev, ParametroAlocacao, DiasNaoTrabalhados, QuebraQtdeRubrica, indApurIR, mesFolha FROM ( ")
                .AppendLine(RetornarConsultaListaDetalheGeracaoS2299(dataMesFolha))
                .AppendLine(" ) AS ListaVerbas  ")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}   ", numCapRH))

                Dim strFiltroDissidio As String
                ' The first digit of the receipt decides whether the dissidio exclusion applies.
                ' 42 starts with 4 and 1 is listed explicitly, so both exclude the codes; 71 does
                ' not.
                If CDbl(Left(numeroRecibo.ToString, 1)) = 4 OrElse numeroRecibo = 1 Then
                    strFiltroDissidio = (New GerESocialEventos).RetornaFiltroDissidio(numCapRH, MetodosGerais.FormatarDataBD(dataMesFolha))
                    ' An empty filter string adds no NOT IN clause, which keeps the SQL free of an
                    ' empty list.
                    If Not String.IsNullOrEmpty(strFiltroDissidio) Then
                        .AppendLine(String.Format("   AND ListaVerbas.CodProvDesc NOT IN ({0})", strFiltroDissidio))
                    End If
                End If


                ' A receipt number of 0 or less returns the lines of every receipt for the
                ' employee.
                If numeroRecibo > 0 Then
                    .AppendLine(String.Format("   AND ListaVerbas.ideDmDev = {0} ", numeroRecibo))
                End If
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses GerProcessoESocial's judicial-process query restricted with the termination receipt
    ''' filter. It then narrows to one employee and one termination number, with duplicates removed
    ''' by DISTINCT.
    ''' </summary>
    Public Function ConsultarListaProcJudTrabGeracaoS2299(ByVal numCapRH As Integer, ByVal numeroRescisao As Integer) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder

            ' The fragment starts with AND because it is appended inside the WHERE of the query
            ' built by MontaQueryProcJudicGeracaoEventoESocial.
            Dim filtroDesligamento As String = String.Format("         AND  {0}", RetornaFiltroDesligamento)

            With objSql
                .AppendLine("SELECT DISTINCT * FROM (")
                .AppendLine((New GerProcessoESocial).MontaQueryProcJudicGeracaoEventoESocial(filtroDesligamento, numCapRH))
                .AppendLine(") tabProcJud")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}", numCapRH))
                .AppendLine(String.Format("   AND NumRes = {0}", numeroRescisao))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)

            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums ValorMovBase_MovFVinc per other-employment record (person type, CPF, contract code,
    ''' category) for one employee and termination. The rows come from GerCalculoFolha's
    ''' multiple-employment query built with the True flag.
    ''' </summary>
    Public Function ConsultarMultiplosVinculosGeracaoS2299(ByVal numCapRH As Integer, ByVal numeroRescisao As Integer) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            With objSql
                .AppendLine("SELECT Num_CapRH  ")
                .AppendLine("       ,tipo_pes AS tpInsc ")
                .AppendLine("       ,cpf_pes AS nrInsc ")
                .AppendLine("       ,CodCTrab_MovFVinc  ")
                .AppendLine("       ,CodESocial_dpes AS codCateg ")
                .AppendLine("       ,CONVERT(NUMERIC(18,2), SUM(ValorMovBase_MovFVinc)) AS vlrRemunOE ")
                .AppendLine("	FROM   ( ")

                ' 18/02/2021 - Tarefa: IMP-4171
                .AppendLine(New GerCalculoFolha().MontaQueryMultiplosVinculosGeracaoEventoESocial(True, numCapRH))

                .AppendLine("		) as TabVinculo ")
                .AppendLine(String.Format("	WHERE TabVinculo.NumCapRH = {0} ", numCapRH))
                .AppendLine(String.Format("	  AND TabVinculo.NumRes   = {0} ", numeroRescisao))
                .AppendLine("GROUP BY Num_CapRH ,tipo_pes ,cpf_pes ,CodCTrab_MovFVinc ,CodESocial_dpes ")
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the salary agreements (AcordoReajuste) whose employee movements share codes with the
    ''' termination's entries and fall in the termination month. Each row also carries a composite
    ''' text key for later lookups.
    ''' </summary>
    Public Function ConsultarDadosDoDissidioGeracaoS2299(numCapRH As Integer, numeroRescisao As Integer) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            With objSql
                .AppendLine("    SELECT DISTINCT DataAcordo_Reaj,")
                .AppendLine("           TipoAcordo_Reaj,")
                .AppendLine("           DataEfetiva_Reaj, ")
                .AppendLine("           MesMov_MovF,  ")
                .AppendLine("           Descricao_Reaj,")
                ' The key is day/month/year, each part zero-padded by RIGHT('0' + x, 2) so day 5
                ' becomes 05, then agreement type, then termination number, separated by '|'.
                ' ConsultarRemuneracaoCalculoDissidioGeracaoS2299 splits it back in that same
                ' order.
                .AppendLine("           RIGHT('0' + CAST(DAY(DataAcordo_Reaj) AS VARCHAR),2) + '/' + RIGHT('0' + CAST(MONTH(DataAcordo_Reaj) AS VARCHAR),2) + '/' + CAST(YEAR(DataAcordo_Reaj) AS VARCHAR) + '|' + TipoAcordo_Reaj + '|' + CAST(Num_Res AS VARCHAR) as ChaveEsocialDissidio")
                .AppendLine("      FROM AcordoReajuste")
                .AppendLine("INNER JOIN MovFunc")
                .AppendLine("        ON NumReaj_MovF = AcordoReajuste.Num_Reaj")
                .AppendLine("INNER JOIN ProvDescRescisao")
                .AppendLine("        ON ProvDescRescisao.NumCapRH_PdRes      = NumCapRH_MovF")
                .AppendLine("       AND ProvDescRescisao.CodProvDesc_PdRes   = MovFunc.CodProvDesc_MovF")
                .AppendLine("INNER JOIN Rescisao")
                .AppendLine("        ON Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes")
                .AppendLine("       AND Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes")
                ' Movements are tied to the termination only when month and year of MesMov_MovF
                ' equal those of the termination date.
                .AppendLine("       AND MONTH(DataRescisao_Res) = MONTH(MesMov_MovF) AND YEAR(DataRescisao_Res) = YEAR(MesMov_MovF) ")
                .AppendLine(String.Format("    WHERE NumCapRh_Res = {0} ", numCapRH))
                .AppendLine(String.Format("      AND Num_Res = {0}", numeroRescisao))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads, from GerESocialEventos' prior-period query, the calculation identifiers for one
    ''' dissidio, selected by the composite key from ConsultarDadosDoDissidioGeracaoS2299. Each row
    ''' returns a new composite string combining calculation date, receipt, agreement date,
    ''' agreement type and termination number.
    ''' </summary>
    Public Function ConsultarRemuneracaoCalculoDissidioGeracaoS2299(numCapRH As Integer, mesRescisao As Date, chaveESocialDissidio As String) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            ' Essa query está baseada e foi copiada da consulta original do eSocial 
            ' (MOdFolha\Folha\eSocial\GerEsocialEventoS1200.vb(1741))
            ' Pois é a consulta base para os valores das rubricas que serão somados para calculo da
            ' rescisão complementar. Deve-se se atentar em alterações futuras e avaliar necessidade de
            ' alterar consulta do dissidio
            With objSql
                .AppendLine("SELECT DISTINCT DataFolha_CalReaj, ")
                ' ideDmDev is a constant, the numeric value of EnNumRecibo.DecimoTerceiro, for
                ' every returned row.
                .AppendLine(String.Format("               {0} AS ideDmDev, ", GerCalculoFolha.EnNumRecibo.DecimoTerceiro.GetHashCode))
                .AppendLine("     RIGHT('0' + CAST(DAY(DataFolha_CalReaj) AS VARCHAR),2) + '/' + RIGHT('0' + CAST(MONTH(DataFolha_CalReaj) AS VARCHAR),2) + '/' + CAST(YEAR(DataFolha_CalReaj) AS VARCHAR) + '|'")
                .AppendLine("     + CAST(NumRecibo AS VARCHAR) + '|'")
                ' ISNULL(..., 0) turns a missing agreement date into SQL Server's base date, so
                ' the string is still built rather than becoming NULL through concatenation.
                .AppendLine("     + RIGHT('0' + CAST(DAY(ISNULL(dataAcordoDissidio,0)) AS VARCHAR),2) + '/' + RIGHT('0' + CAST(MONTH(ISNULL(dataAcordoDissidio,0)) AS VARCHAR),2) + '/' + CAST(YEAR(ISNULL(dataAcordoDissidio,0)) AS VARCHAR) + '|'")
                .AppendLine("     + CAST(ISNULL(TipoAcordoDissidio,'') AS VARCHAR) + '|'")
                .AppendLine("     + CAST(NumRes AS VARCHAR) AS vetDataCalReajXnumRecibo")
                .AppendLine("  FROM (")
                .AppendLine(New GerESocialEventos().MontaQueryPeriodosAnteriores(mesRescisao))
                .AppendLine("         ) AS IdePeriodo ")
                .AppendLine(String.Format(" WHERE NumCapRh = {0} ", numCapRH))
                ' Key part 2 is the termination number, part 0 the agreement date and part 1 the
                ' agreement type. A key with fewer than three parts makes the indexing throw.
                .AppendLine(String.Format("   AND NumRes   = {0}", chaveESocialDissidio.Split("|")(2)))
                .AppendLine(String.Format("   AND IdePeriodo.MesMov_MovF = {0}", MetodosGerais.FormatarDataBD(mesRescisao)))
                ' CDate parses the day/month/year text with the current culture, so the key's date
                ' order has to match that culture.
                .AppendLine(String.Format("   AND DataAcordoDissidio = {0}", MetodosGerais.FormatarDataBD(CDate(chaveESocialDissidio.Split("|")(0)))))
                ' Single quotes in the agreement type are doubled so the value stays inside the
                ' SQL string literal.
                .AppendLine(String.Format("   AND TipoAcordoDissidio = '{0}'", Replace(chaveESocialDissidio.Split("|")(1), "'", "''")))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the distinct establishment and lotação identifiers of one employee and termination,
    ''' taken from the prior-period query for the termination month.
    ''' </summary>
    Public Function ConsultarDadosEstabelecimentoLotacaoDissidioGeracaoS2299(ByVal numCapRH As Integer, ByVal numeroRescisao As Integer, ByVal mesRescisao As Date) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            With objSql
                .AppendLine("SELECT DISTINCT tpInsc, nrInsc, tpInscEst, nrInscEst, CodLotacao ")
                .AppendLine("  FROM (")
                .AppendLine(New GerESocialEventos().MontaQueryPeriodosAnteriores(mesRescisao))
                .AppendLine("       ) AS IdeEstabLot ")
                .AppendLine(String.Format("WHERE NumCapRh = {0} ", numCapRH))
                .AppendLine(String.Format("  AND NumRes   = {0}", numeroRescisao))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists prior-period rubric items for an employee. The termination, the dissidio reference
    ''' month and the agreement date and type narrow it only when supplied.
    ''' </summary>
    Public Function ConsultarItensRemuneracaoDissidioS2299(ByVal numCapRH As Integer, ByVal numeroRescisao As Integer, ByVal mesRescisao As Date,
                                                           ByVal mesReferenciaDissidio As Nullable(Of Date), ByVal dataAcordoDissidio As Nullable(Of Date),
                                                           ByVal tipoAcordoDissidio As String) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            With objSql
                .AppendLine("SELECT NumCapRh, NumRes, nrInsc, MesFolha,")
                .AppendLine("       codRubr, ideTabRubr, qtdRubr, fatorRubr, vrRubr, ParametroAlocacao, DiasNaoTrabalhados, QuebraQtdeRubrica, indApurIR, mesFolha")
                .AppendLine("  FROM ( ")
                .AppendLine(New GerESocialEventos().MontaQueryPeriodosAnteriores(mesRescisao))
                .AppendLine("        ) AS TabAnt ")
                .AppendLine(String.Format("WHERE TabAnt.NumCapRH = {0}", numCapRH))
                If numeroRescisao > 0 Then
                    ' esse não seria obrigatório. caso seja passado 0 é retornado todos...
                    .AppendLine(String.Format("  AND TabAnt.NumRes   = {0}", numeroRescisao))
                End If
                ' Agreement filters apply only when a reference month is given. The agreement date
                ' and type are added together, and only when an agreement date is also given; a
                ' value equal to CDate("00:00") counts as not given.
                If Not IsNothing(mesReferenciaDissidio) AndAlso mesReferenciaDissidio <> CDate("00:00") Then
                    .AppendLine(String.Format("       AND TabAnt.MesReferencia = {0}", FormatarDataBD(mesReferenciaDissidio)))
                    If Not IsNothing(dataAcordoDissidio) AndAlso dataAcordoDissidio <> CDate("00:00") Then
                        .AppendLine(String.Format("       AND TabAnt.DataAcordoDissidio = {0}", FormatarDataBD(dataAcordoDissidio)))
                        .AppendLine(String.Format("       AND TabAnt.TipoAcordoDissidio = '{0}'", Replace(tipoAcordoDissidio, "'", "''")))
                    End If
                End If
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)


            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds, without executing, the S2399 item query. It has the same shape as the S2299 one but
    ''' uses the S2399 rubric SQL, the VwRubTotal alias, lotação flags True, False, False, and only
    ''' the "por fora" exclusion in its WHERE.
    ''' </summary>
    Public Function QueryListaDetalhesS2399(ByVal dataMesFolha As Date) As String
        Try
            Dim objBuilderSql As New StringBuilder
            Dim pd As New GerProventoDesconto
            With objBuilderSql
                .AppendLine(String.Format("SELECT {0}", pd.RetornaCaseValidacaoQuebraQtdeRubricaGeracaoEvento))
                .AppendLine(String.Format(" {0}", (New GerCalculoFolha).S2399_RetornaSQLRubricasEDiasNaoTrabalhados))
                .AppendLine(" INNER JOIN (" & New GerESocialEventos().RetornarQueryDadosInfoLotacao(MetodosGerais.FormatarDataBD(dataMesFolha), True, False, False, Nothing, Nothing).ToString & " ) AS InfoLotacao ")
                .AppendLine("         ON  InfoLotacao.Num_CapRH = VwRubTotal.NumCapRH ")
                .AppendLine(String.Format(" WHERE {0}", pd.RetornaFiltroExcetoPorFora("VwRubTotal")))
            End With
            Return objBuilderSql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the S2399 query and returns distinct establishment and lotação rows for one employee.
    ''' The month match uses the net-payment month for vacations and DataSefip for everything else.
    ''' </summary>
    Public Function ConsultarListaEstabLotS2399(ByVal numCapRH As Integer, ByVal dataMesFolha As Date) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder
            With objSql
                .AppendLine(" SELECT DISTINCT NumCapRH, MesFolha, DataFolha, DataSefip, ideDmDev ")
                .AppendLine("                 , tpInsc, nrInsc, tpInscEst, nrInscEst, codLotacao, indSimples, grauExp, NumRecibo ")
                .AppendLine(" FROM ( ")
                .AppendLine(QueryListaDetalhesS2399(dataMesFolha).ToString)
                .AppendLine(" ) AS ListaVerbas  ")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}   ", numCapRH))
                .AppendLine(String.Format("  AND CASE WHEN ListaVerbas.TipoDeCalculo = {0} THEN ListaVerbas.DataPgtoLiquidoMesAno ", GerCalculoFolha.EnTipoCalculoFolha.Ferias.GetHashCode))
                .AppendLine(String.Format("           ELSE ListaVerbas.DataSefip END = {0}", MetodosGerais.FormatarDataBD(dataMesFolha)))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the S2399 query for one employee's item lines in the month. A positive receipt number
    ''' narrows to that receipt.
    ''' </summary>
    Public Function ConsultarListaDetVerbasS2399(ByVal numCapRH As Integer, ByVal dataMesFolha As Date, ByVal numeroRecibo As Integer) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder
            With objSql
                .AppendLine("SELECT NumCapRh, MesFolha, DataFolha, DataSefip ")
                .AppendLine("       , codRubr, ideTabRubr, fatorRubr, qtdRubr ")
                .AppendLine("       , vrRubr, CodProvDesc, QuebraQtdeRubrica, ParametroAlocacao, DiasNaoTrabalhados, indApurIR FROM ( ")
                .AppendLine(QueryListaDetalhesS2399(dataMesFolha).ToString)
                .AppendLine(" ) AS ListaVerbas  ")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}   ", numCapRH))
                .AppendLine(String.Format("  AND CASE WHEN ListaVerbas.TipoDeCalculo = {0} THEN ListaVerbas.DataPgtoLiquidoMesAno ", GerCalculoFolha.EnTipoCalculoFolha.Ferias.GetHashCode))
                .AppendLine(String.Format("           ELSE ListaVerbas.DataSefip END = {0}", MetodosGerais.FormatarDataBD(dataMesFolha)))
                If numeroRecibo > 0 Then
                    .AppendLine(String.Format("   AND ListaVerbas.ideDmDev = {0} ", numeroRecibo))
                    ' For receipt 7, codes returned by the dissidio filter are excluded. The
                    ' filter text is inserted without the empty check made in the S2299 version.
                    If numeroRecibo = 7 Then
                        .AppendLine(String.Format("   AND ListaVerbas.CodProvDesc NOT IN ({0})", (New GerESocialEventos).RetornaFiltroDissidio(numCapRH, MetodosGerais.FormatarDataBD(dataMesFolha))))
                    End If
                End If
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Judicial processes for S2399: a filter that drops termination number 1 of termination-type
    ''' calculations is passed into the process query. Results are then limited to one employee, a
    ''' non-intern record and the given SEFIP month.
    ''' </summary>
    Public Function ConsultarListaProcJudTrabGeracaoS2399(ByVal numCapRH As Integer, ByVal dataMesFolha As Date) As Rescisao
        Try
            Dim objRescisao As New Rescisao
            Dim objSql As New StringBuilder

            ' Only the combination of termination calculation type with NumRes = 1 is excluded.
            ' Other termination numbers and other calculation types stay in.
            Dim filtro As String = String.Format("         AND NOT (fnRubricas.TipoDeCalculo = {0} AND fnRubricas.NumRes = 1) ", GerCalculoFolha.EnTipoCalculoFolha.Rescisao.GetHashCode)

            With objSql
                .AppendLine(" SELECT DISTINCT * FROM (")
                .AppendLine((New GerProcessoESocial).MontaQueryProcJudicGeracaoEventoESocial(filtro, numCapRH).ToString())
                .AppendLine(" ) tabProcJud")
                ' The join on CapacitacaoRH with Estagiario_CapRH = 0 removes rows of employees
                ' flagged as interns.
                .AppendLine("  INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRH AND Estagiario_CapRH = 0 ")
                .AppendLine(String.Format(" WHERE NumCapRh = {0}", numCapRH))
                .AppendLine(String.Format("   AND DataSefip = {0}", MetodosGerais.FormatarDataBD(dataMesFolha)))
            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums other-employment base values per employer record for one employee, like the S2299
    ''' version. It uses the False flag of the shared query and filters on DataSefip instead of the
    ''' termination number.
    ''' </summary>
    Public Function ConsultarMultiplosVinculosS2399(ByVal numCapRH As Integer, ByVal dataMesFolha As Date) As Rescisao
        Dim objSql = New StringBuilder
        Dim objRescisao As New Rescisao

        Try
            With objSql
                .AppendLine("SELECT Num_CapRH  ")
                .AppendLine("       ,tipo_pes AS tpInsc ")
                .AppendLine("       ,cpf_pes AS nrInsc ")
                .AppendLine("       ,CodCTrab_MovFVinc  ")
                .AppendLine("       ,CodESocial_dpes AS codCateg ")
                .AppendLine("       ,CONVERT(NUMERIC(18,2), SUM(ValorMovBase_MovFVinc)) AS vlrRemunOE ")
                .AppendLine("	FROM  ( ")

                ' 18/02/2021 - Tarefa: IMP-4171
                .AppendLine(New GerCalculoFolha().MontaQueryMultiplosVinculosGeracaoEventoESocial(False, numCapRH))

                .AppendLine(" ) AS TabVinculo ")
                .AppendLine(String.Format("	WHERE TabVinculo.NumCapRH = {0} ", numCapRH))
                .AppendLine(String.Format("    AND TabVinculo.DataSefip = {0} ", MetodosGerais.FormatarDataBD(dataMesFolha)))

                .AppendLine("GROUP BY Num_CapRH ,tipo_pes ,cpf_pes ,CodCTrab_MovFVinc ,CodESocial_dpes ")

            End With

            objRescisao.LoadFromSqlRepository(objSql.ToString)
            Return objRescisao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Decides whether an employee's category lets the event be generated. S2299 always returns
    ''' True, as does an employee without a category record; otherwise the category code must be in
    ''' the listed set.
    ''' </summary>
    Public Function ValidarSeCategoriaFuncionarioSemVinculoGeraEvento(ByVal codigoFuncionario As Integer, ByVal codigoTipoEvento As String) As Boolean
        Dim arrayCategoriaSISTEMAGeraEventoSemOperacao As Integer() = {201, 202, 304, 305, 308, 401, 410, 721, 722, 723, 731, 734, 738, 761, 771, 901, 902}
        If (codigoTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2299.Codigo) Then
            Return True
        End If

        Dim categoriaTrabalhador As TabCodigoESocial = (New GerCapacitacao).RetornaCategoriaTrabalhadorESocial(codigoFuncionario)
        If categoriaTrabalhador.RowCount = 0 Then
            Return True
        End If

        ' The category code is converted through Dbl and then to Integer before the lookup, so the
        ' stored text or number is compared as a whole number against the array.
        Dim codigoCategoria As Integer = Dbl(categoriaTrabalhador.CodESocial_tces)
        Return arrayCategoriaSISTEMAGeraEventoSemOperacao.Contains(codigoCategoria)
    End Function

    ''' <summary>
    ''' Builds the key matricula|origin|number. For example, registration 123, origin "R" and
    ''' termination 2 give "123|R|2", using OrigemDesligamentoRescisao or
    ''' OrigemDesligamentoTransferencia as the middle part.
    ''' </summary>
    Public Function RetornarChaveEventoDesligamento(matricula As String, numeroRescisaoOuTransferencia As Integer, origemDesligamento As String)
        Return String.Format("{0}|{1}|{2}", matricula, origemDesligamento, numeroRescisaoOuTransferencia)
    End Function


#Region "IDisposable Support"
    ''' <summary>
    ''' No managed or unmanaged resources are held, so the body only records that disposal happened.
    ''' Later calls change nothing else.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' No finalizer is declared in this class, so this call only matters for a derived class
        ' that adds one.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
