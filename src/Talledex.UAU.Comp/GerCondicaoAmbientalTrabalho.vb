' Reads, validates, saves, copies and deletes the work environmental-condition records
' (CondicaoAmbientalTrabalho), and builds the SQL text and user messages that go with them. Query
' methods either load a CondicaoAmbientalTrabalho repository object directly or return SQL strings
' for the caller to run. Writes all enter through GravarCondicaoAmbientalTrabalho, which runs
' ValidarDadosCondicaoAmbiental first and then chooses insert or update by looking up the key.
' Updates record an internal audit comment under an attachment key built by
' RetornarChaveAnexoCondicaoAmbiental; deletion removes attachments under that same key.
' Validation cross-checks the employee's CapacitacaoRH dates, their company/obra placement at the
' start date and any S-2240 event already sent or pending.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUAdoDb
Imports Talledex.UAU.Helpers.Sistema
Imports System.ComponentModel

<ComClass()>
Public Class GerCondicaoAmbientalTrabalho
    Implements IDisposable

    ''' <summary>
    ''' Numeric values stored in TipoEstabAmb_cAmbTrab; validation accepts only 1 (Proprio) or 2
    ''' (Terceiros), and the Description attributes hold the display text for each value.
    ''' </summary>
    Enum ETipoEstabelecimentoCondicaoAmbiental
        <Description("Estabelecimento do próprio empregador")>
        Proprio = 1
        <Description("Estabelecimento de terceiros")>
        Terceiros = 2
    End Enum

    ''' <summary>
    ''' Maps a column name to the name of the enum that describes its values; only
    ''' TipoEstabAmb_cAmbTrab has one, and any other column gets an empty string.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(nomeColuna As String)
        Select Case nomeColuna
            Case CondicaoAmbientalTrabalho.ColumnNames.TipoEstabAmb_cAmbTrab
                Return "ETipoEstabelecimentoCondicaoAmbiental"
            Case Else
                Return String.Empty
        End Select
    End Function

#Region " MÉTODOS DE CONSULTA "
    ''' <summary>
    ''' The row is found with LoadByPrimaryKey; callers such as GravarCondicaoAmbientalTrabalho
    ''' treat RowCount = 0 as "no record with this key".
    ''' </summary>
    Public Function ConsultarCondicaoAmbientalTrabalhoPelaChave(numAmbTrab As Integer) As CondicaoAmbientalTrabalho
        Try
            Using objCondicaoAmbientalTrabalho As New CondicaoAmbientalTrabalho
                objCondicaoAmbientalTrabalho.LoadByPrimaryKey(numAmbTrab)
                Return objCondicaoAmbientalTrabalho
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a listing query that joins each condition to its exposure group, the employee's
    ''' CapacitacaoRH row, the lotação company and obra, the environment company (plus an optional
    ''' obra) and the person, then loads the result into a repository object. The optional filters
    ''' narrow it by a company/obra list, a comma-separated list of CapRH numbers and a start-date
    ''' period. Rows are ordered by person name, then by condition number.
    ''' </summary>
    Public Function ConsultarCondicaoAmbientalPorEmpObraNumCapRH(empObra As String, codFuncionario As String, DataPeriodoInical As DateTime, DataPeriodoFinal As DateTime) As CondicaoAmbientalTrabalho
        Dim strSQL As New System.Text.StringBuilder
        Try
            With strSQL
                .AppendLine("SELECT CondicaoAmbientalTrabalho.Anexo_cAmbTrab, CondicaoAmbientalTrabalho.CodEmp_cAmbTrab, CondicaoAmbientalTrabalho.CodObra_cAmbTrab")
                .AppendLine("      ,CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH")
                .AppendLine("      ,CapacitacaoRH.CodPes_CapRH, pessoas.nome_pes, CapacitacaoRH.MatFunc_CapRh, CondicaoAmbientalTrabalho.Num_cAmbTrab")
                .AppendLine("      ,CondicaoAmbientalTrabalho.DataInicio_cAmbTrab, CondicaoAmbientalTrabalho.DescrAtivDes_cAmbTrab, CondicaoAmbientalTrabalho.TipoEstabAmb_cAmbTrab")
                ' The environment description comes from the company when the condition has no
                ' obra and from the obra otherwise; ObraAmbiente is a LEFT JOIN so that conditions
                ' without an obra still appear.
                .AppendLine("      ,CASE WHEN CondicaoAmbientalTrabalho.CodObra_cAmbTrab IS NULL")
                .AppendLine("            THEN EmpresaAmbiente.Desc_emp")
                .AppendLine("            ELSE ObraAmbiente.descr_obr")
                .AppendLine("      END AS DescAmbTrabalho")
                .AppendLine("      ,CondicaoAmbientalTrabalho.NumGExp_cAmbTrab, GrupoExposicao.Descricao_gExp, GrupoExposicao.ObsCompl_gExp, CondicaoAmbientalTrabalho.UsrAlt_cAmbTrab")
                .AppendLine("      ,CondicaoAmbientalTrabalho.DataAlt_cAmbTrab, EmpresaLotacao.Desc_emp, ObraLotacao.descr_obr")
                .AppendLine("      ,CondicaoAmbientalTrabalho.NumCapRH_cAmbTrab")
                .AppendLine("      FROM CondicaoAmbientalTrabalho")
                .AppendLine("INNER JOIN GrupoExposicao")
                .AppendLine("        ON GrupoExposicao.Num_gExp = CondicaoAmbientalTrabalho.NumGExp_cAmbTrab")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = CondicaoAmbientalTrabalho.NumCapRH_cAmbTrab")
                ' Only CapacitacaoRH rows of the Funcionario worker type take part, because the
                ' enum value is written straight into the SQL text.
                .AppendLine($"       AND CapacitacaoRH.Funcionario_CapRH = {CapacitacaoRH.TipoTrabalhador.Funcionario}")
                .AppendLine("INNER JOIN Empresas As EmpresaLotacao")
                .AppendLine("        ON EmpresaLotacao.Codigo_emp = CapacitacaoRH.Empresa_CapRH")
                .AppendLine("INNER JOIN Obras As ObraLotacao")
                .AppendLine("        ON ObraLotacao.Empresa_obr = CapacitacaoRH.Empresa_CapRH")
                .AppendLine("       AND ObraLotacao.cod_obr = CapacitacaoRH.Obra_CapRH")
                .AppendLine("INNER JOIN Empresas AS EmpresaAmbiente")
                .AppendLine("        ON EmpresaAmbiente.Codigo_emp = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
                .AppendLine(" LEFT JOIN Obras AS ObraAmbiente")
                .AppendLine("        ON ObraAmbiente.Empresa_obr = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
                .AppendLine("       AND ObraAmbiente.cod_obr = CondicaoAmbientalTrabalho.CodObra_cAmbTrab")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")

                If Not String.IsNullOrEmpty(empObra) Then
                    ' Single quotes are doubled so that the caller's text stays inside the quoted
                    ' string literal handed to fn_ListEmpObr.
                    Dim empObraSeguro As String = empObra.Replace("'", "''")
                    ' The inner join against the rows returned by fn_ListEmpObr limits results to
                    ' lotações whose company and obra pair appear in the comma-separated list.
                    .AppendLine($"INNER JOIN(SELECT * FROM fn_ListEmpObr('{empObraSeguro}',',')) AS EmpObras")
                    .AppendLine($"         ON CapacitacaoRH.Empresa_CapRH = EmpObras.Empresa")
                    .AppendLine($"        AND CapacitacaoRH.Obra_CapRH = EmpObras.Obra")
                End If

                If Not String.IsNullOrEmpty(codFuncionario) Then
                    ' The CapRH list goes through FormatarListaNumerica, so each item is reparsed
                    ' as an integer before it reaches the SQL; a non-numeric item raises
                    ' ArgumentException before any query runs.
                    .AppendLine($"WHERE CondicaoAmbientalTrabalho.NumCapRH_cAmbTrab IN ({FormatarListaNumerica(codFuncionario)})")
                End If
                ' A bound is added only when the date's short-date text differs from "30/12/1899",
                ' so a date that formats to that text leaves that side of the period open; both
                ' bounds start with AND and continue the WHERE clause written for the employee
                ' filter.
                If DataPeriodoInical.ToShortDateString <> "30/12/1899" Then
                    .AppendLine($"        AND DataInicio_cAmbTrab >= {FormatarDataBD(DataPeriodoInical)}")
                End If
                If DataPeriodoFinal.ToShortDateString <> "30/12/1899" Then
                    .AppendLine($"        AND DataInicio_cAmbTrab <= {FormatarDataBD(DataPeriodoFinal)}")
                End If
                .AppendLine($"ORDER BY Pessoas.Nome_pes, CondicaoAmbientalTrabalho.Num_cAmbTrab")

            End With
            Using objCondAmbiental As New CondicaoAmbientalTrabalho
                objCondAmbiental.LoadFromSqlRepository(strSQL.ToString)
                Return objCondAmbiental
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text and does not run it. Type 1 (Proprio) uses the company-and-obra query of
    ''' GerEstabelecimentosEmpresa, type 2 (Terceiros) uses the obra-with-tomador query of GerObras,
    ''' and each gets the same ORDER BY appended. Any other value returns an empty string.
    ''' </summary>
    Function ConsultarAmbienteTrabalhoPorTipoEstabelecimento(tpLocal As Integer) As String
        Dim strSQL As New System.Text.StringBuilder
        Try

            ' GetHashCode on an Integer-based enum gives its underlying value, so this compares
            ' tpLocal with 1.
            If tpLocal = ETipoEstabelecimentoCondicaoAmbiental.Proprio.GetHashCode Then
                Using obj As New GerEstabelecimentosEmpresa
                    strSQL.AppendLine(obj.ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaQueTenhamEstabelecimento(False))
                    strSQL.AppendLine("ORDER BY Codigo_emp, cod_obr")
                End Using
            ElseIf tpLocal = ETipoEstabelecimentoCondicaoAmbiental.Terceiros.GetHashCode Then
                Using obj As New GerObras
                    strSQL.AppendLine(obj.ConsultarObrasEEmpresasQueTenhamTomador(False))
                    strSQL.AppendLine("ORDER BY Codigo_emp, cod_obr")
                End Using
            End If

            Return strSQL.ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' True when at least one condition in the exposure group has a confirmed, non-inactivated
    ''' S-2240 event, so callers can block changes to groups that were already reported.
    ''' </summary>
    Public Function VerificarSeExisteCondicaoAmbientaisComEventoConfirmadoPeloGrupoExposicao(numGrupoExposicao As Integer) As Boolean
        Try
            Dim objCondicaoAmbienteTrabalho As CondicaoAmbientalTrabalho = Me.ConsultarCondicaoAmbientaisComEventoConfirmadoPeloGrupoExposicao(numGrupoExposicao)
            Return objCondicaoAmbienteTrabalho.RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Links each condition to EventoConfirmado through IdRegistro_evtc = Num_cAmbTrab, keeping
    ''' only S-2240 events whose AtInat_evtc equals Democrata.Falso; the group number is an Integer,
    ''' so it is written into the SQL text as a plain number.
    ''' </summary>
    Function ConsultarCondicaoAmbientaisComEventoConfirmadoPeloGrupoExposicao(numGrupoExposicao As Integer) As CondicaoAmbientalTrabalho
        Try
            Dim strSQL As New StringBuilder
            With strSQL
                .AppendLine("SELECT CondicaoAmbientalTrabalho.*")
                .AppendLine("       FROM CondicaoAmbientalTrabalho")
                .AppendLine(" INNER JOIN EventoConfirmado")
                .AppendLine("         ON EventoConfirmado.IdRegistro_evtc = CondicaoAmbientalTrabalho.Num_cAmbTrab")
                .AppendLine($"WHERE CondicaoAmbientalTrabalho.NumGExp_cAmbTrab = {numGrupoExposicao}")
                .AppendLine($"        AND EventoConfirmado.CodTipo_evtc = '{TipoEvento.EnumeradorEventosEsocial.S2240.Codigo}'")
                .AppendLine($"        AND EventoConfirmado.AtInat_evtc = {Democrata.Falso}")
            End With

            Dim objCondicaoAmbiental As New CondicaoAmbientalTrabalho
            objCondicaoAmbiental.LoadFromSqlRepository(strSQL.ToString)
            Return objCondicaoAmbiental

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Loads the setor description and the inscription type and number used to build an S-2240 for
    ''' one condition; the source depends on TipoEstabAmb_cAmbTrab.
    ''' </summary>
    Public Function ConsultaLocalDoAmbienteTrabalhoGeracaoS2240(numAmbTrab As Integer) As CondicaoAmbientalTrabalho
        Try

            Dim objAmbTraba As New CondicaoAmbientalTrabalho
            Dim strSQL As New System.Text.StringBuilder
            With strSQL
                .AppendLine("SELECT CondicaoAmbientalTrabalho.TipoEstabAmb_cAmbTrab,")
                .AppendLine("  CASE WHEN CodObra_cAmbTrab IS NULL THEN Empresas.Desc_emp ELSE Obras.descr_obr END AS dscSetor,")
                ' With type 1 both tpInsc and nrInsc come from vwInfoEstabelecimentoObra; with any
                ' other type they come from ObraRH, where a Tomador_Orh of 2 is reported as tpInsc
                ' 4 and any other Tomador_Orh value passes through unchanged (for example 1 stays
                ' 1).
                .AppendLine("  CASE WHEN TipoEstabAmb_cAmbTrab = 1 THEN vwInfoEstabelecimentoObra.tpInsc")
                .AppendLine("       ELSE CASE WHEN ObraRH.Tomador_Orh = 2 THEN 4 ELSE ObraRH.Tomador_Orh	END	END AS tpInsc,")
                .AppendLine("  CASE WHEN TipoEstabAmb_cAmbTrab = 1 THEN vwInfoEstabelecimentoObra.nrInsc ELSE ObraRH.CnpjCei_Orh	END AS nrInsc")
                .AppendLine("       FROM CondicaoAmbientalTrabalho")
                .AppendLine(" INNER JOIN Empresas")
                .AppendLine("  	      ON Empresas.Codigo_emp = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
                .AppendLine("  LEFT JOIN vwInfoEstabelecimentoObra")
                .AppendLine("  	      ON vwInfoEstabelecimentoObra.Empresa = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
                ' COALESCE on both sides lets a condition with no obra (NULL) match the view row
                ' whose Obra is NULL or empty, since NULL = NULL would not match.
                .AppendLine("        AND COALESCE(vwInfoEstabelecimentoObra.Obra, '') = COALESCE(CondicaoAmbientalTrabalho.CodObra_cAmbTrab, '')")
                .AppendLine("  LEFT JOIN OBRAS")
                .AppendLine("         ON OBRAS.Empresa_obr = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
                .AppendLine("        AND OBRAS.cod_obr = CondicaoAmbientalTrabalho.CodObra_cAmbTrab")
                .AppendLine("  LEFT JOIN ObraRH")
                .AppendLine("         ON ObraRH.Empresa_Orh = OBRAS.Empresa_obr")
                .AppendLine("        AND ObraRH.Obra_Orh = OBRAS.cod_obr")
                .AppendLine($"WHERE CondicaoAmbientalTrabalho.Num_cAmbTrab = {numAmbTrab}")
            End With

            objAmbTraba.LoadFromSqlRepository(strSQL.ToString)
            Return objAmbTraba

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads only the fields an S-2240 needs from the condition, plus the exposure group's
    ''' complementary observation; the inner join means a condition whose group is missing returns
    ''' no row.
    ''' </summary>
    Public Function ConsultarCondicaoAmbienteTrabalhoS2240(numAmbTrab As Integer) As CondicaoAmbientalTrabalho
        Try

            Dim objAmbTraba As New CondicaoAmbientalTrabalho
            Dim strSQL As New System.Text.StringBuilder
            With strSQL
                .AppendLine("SELECT NumGExp_cAmbTrab")
                .AppendLine("       ,DataInicio_cAmbTrab")
                .AppendLine("       ,tipoEstabAmb_cAmbTrab")
                .AppendLine("       ,NumCapRH_cAmbTrab")
                .AppendLine("       ,DescrAtivDes_cAmbTrab")
                .AppendLine("       ,GrupoExposicao.ObsCompl_gExp")
                .AppendLine("       FROM CondicaoAmbientalTrabalho")
                .AppendLine(" INNER JOIN GrupoExposicao")
                .AppendLine("         ON GrupoExposicao.Num_gExp = CondicaoAmbientalTrabalho.NumGExp_cAmbTrab")
                .AppendLine($"WHERE Num_cAmbTrab = {numAmbTrab}")
            End With

            objAmbTraba.LoadFromSqlRepository(strSQL.ToString)
            Return objAmbTraba

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL text, not data, listing the conditions of the given CapRH numbers whose start
    ''' date lies within the month bounds that RetornaInicioFimMes gives for DataReferencia. The
    ''' environment description uses the obra when the LEFT JOIN finds one and the company
    ''' otherwise.
    ''' </summary>
    Public Function MontaSQLConsultaCondicaoAmbientalMesReferencia(NumCapRH As String, DataReferencia As Date) As String
        Dim strSQL As New System.Text.StringBuilder
        With strSQL
            .AppendLine("SELECT Num_cAmbTrab")
            .AppendLine("       ,DataInicio_cAmbTrab")
            .AppendLine("       ,NumGExp_cAmbTrab")
            .AppendLine("       ,Descricao_gExp")
            .AppendLine("       ,CASE WHEN DESCR_OBR IS NOT NULL")
            .AppendLine("             THEN DESCR_OBR")
            .AppendLine("             ELSE DESC_EMP")
            .AppendLine("         END AS DescricaoAmbiente")
            .AppendLine("       ,NumCapRH_cAmbTrab")
            .AppendLine("       FROM CondicaoAmbientalTrabalho")
            .AppendLine(" INNER JOIN GrupoExposicao")
            .AppendLine("         ON GrupoExposicao.Num_gExp = CondicaoAmbientalTrabalho.NumGExp_cAmbTrab")
            .AppendLine(" INNER JOIN EMPRESAS")
            .AppendLine("         ON EMPRESAS.codigo_emp = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
            .AppendLine("  LEFT JOIN Obras")
            .AppendLine("         ON Obras.Empresa_obr = CondicaoAmbientalTrabalho.CodEmp_cAmbTrab")
            .AppendLine("        AND Obras.cod_obr = CondicaoAmbientalTrabalho.CodObra_cAmbTrab")
            ' The numbers go through FormatarListaNumerica; an empty NumCapRH is passed through
            ' unchanged, leaving an empty IN list.
            .AppendLine($"      WHERE NumCapRH_cAmbTrab IN ( {FormatarListaNumerica(NumCapRH)} )")
            .AppendLine($"        AND DataInicio_cAmbTrab BETWEEN  {FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataReferencia), False)}")
            .AppendLine($"                                    AND  {FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataReferencia), False)}")
        End With
        Return strSQL.ToString
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into a normalised list of integers: each item is trimmed,
    ''' parsed with invariant culture and written back. For example " 12, 7 ,003" becomes "12,7,3",
    ''' and "-5" stays "-5" since NumberStyles.Integer accepts a sign. Null or empty input comes
    ''' back as it is. Any blank or non-integer item, including the empty item in "1,,2", throws
    ''' ArgumentException.
    ''' </summary>
    Private Function FormatarListaNumerica(lista As String) As String
        If String.IsNullOrEmpty(lista) Then Return lista
        Dim numeros As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As Integer
            If Not Integer.TryParse(item.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de códigos inválida.", NameOf(lista))
            End If
            numeros.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function
#End Region

#Region " OPERAÇÕES CRUD "
    ''' <summary>
    ''' novaCondicao receives the value returned by Insert, so callers of
    ''' GravarCondicaoAmbientalTrabalho get the new record's number through their ByRef argument.
    ''' </summary>
    Private Sub InserirCondicaoAmbientalTrabalho(info As CondicaoAmbientalTrabalhoInfo, Optional ByRef novaCondicao As Integer = Nothing)
        Try
            Using objCondicaoAmbientaltrabalho As New CondicaoAmbientalTrabalho
                novaCondicao = objCondicaoAmbientaltrabalho.Insert(info)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads the stored row and takes a snapshot of its values before calling Alter, so
    ''' GravarComentarioAlteracao can compare what was stored with what is being saved; taking the
    ''' snapshot after Alter would compare the new values with themselves.
    ''' </summary>
    Private Sub AlterarCondicaoAmbientalTrabalho(info As CondicaoAmbientalTrabalhoInfo)
        Try
            Dim objInfoAtual As CondicaoAmbientalTrabalhoInfo
            Using objAmbientalTrabalhoTemp As New CondicaoAmbientalTrabalho
                With objAmbientalTrabalhoTemp
                    .LoadByPrimaryKey(info.Num_cAmbTrab)
                    objInfoAtual = .GetInfoData
                    .Alter(info)
                    GravarComentarioAlteracao(objInfoAtual, info)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Attachment and comment key shared by the audit comments and by deletion; condition 15 gives
    ''' "CONDICAOAMBIENTALTRABALHO 15".
    ''' </summary>
    Private Function RetornarChaveAnexoCondicaoAmbiental(numCondicaoAmbiental As Integer) As String
        Return $"CONDICAOAMBIENTALTRABALHO {numCondicaoAmbiental}"
    End Function

    ''' <summary>
    ''' The row is deleted first and the attachments under the condition's key are removed
    ''' afterwards, inside the same Using block.
    ''' </summary>
    Public Sub ExcluirCondicaoAmbientalTrabalho(numCondicaoAmbiental As Integer)
        Try

            Using objCond As New CondicaoAmbientalTrabalho
                objCond.Delete(numCondicaoAmbiental)
                'Verificar se exste anexos gerados anteriormente a listagem de substancia, esses anexos seram removidos por este método
                Using objAnexo As New GerAnexo
                    objAnexo.ExcluirAnexos(RetornarChaveAnexoCondicaoAmbiental(numCondicaoAmbiental), 0, True, Nothing)
                End Using
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Single entry point for saving. Validation runs first and, on failure, its ResultadoExecucao
    ''' (messages plus the first failing field in CampoValidado) goes back with nothing written.
    ''' Otherwise the key decides: no row with Num_cAmbTrab means insert, and only then is
    ''' novaCondicao set; an existing row means update with an audit comment.
    ''' </summary>
    Public Function GravarCondicaoAmbientalTrabalho(info As CondicaoAmbientalTrabalhoInfo, Optional ByRef novaCondicao As Integer = Nothing) As ResultadoExecucao
        Try
            Dim objCondAmbientalTrabResulta As ResultadoExecucao = ValidarDadosCondicaoAmbiental(info)
            If Not objCondAmbientalTrabResulta.Sucesso Then
                Return objCondAmbientalTrabResulta

            End If
            Dim objCondAmbientalTrabalho As CondicaoAmbientalTrabalho = Me.ConsultarCondicaoAmbientalTrabalhoPelaChave(info.Num_cAmbTrab)
            If objCondAmbientalTrabalho.RowCount = 0 Then
                Me.InserirCondicaoAmbientalTrabalho(info, novaCondicao)
            Else
                Me.AlterarCondicaoAmbientalTrabalho(info)
            End If
            objCondAmbientalTrabResulta.Sucesso = True
            Return objCondAmbientalTrabResulta
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " MÉTODOS AUXILIARES "
    ''' <summary>
    ''' Builds a new info object from an existing condition, keeping its exposure group,
    ''' description, establishment type, company and obra but replacing the employee and start date
    ''' and stamping the current time and user. The declared return type is Object, so callers reach
    ''' the members through late binding.
    ''' </summary>
    Public Function PreencherInfoCondicaoAmbientalTrabalho(numCapRH As Integer, numCondicaoAmbiental As Integer, dataInicio As Date)
        Dim objCondicaoAmbientalTrabalhoInfo As New CondicaoAmbientalTrabalhoInfo
        Dim objCondicaoAmbientalTrabalho As CondicaoAmbientalTrabalho = ConsultarCondicaoAmbientalTrabalhoPelaChave(numCondicaoAmbiental)
        Try
            With objCondicaoAmbientalTrabalhoInfo
                .NumCapRH_cAmbTrab = numCapRH
                .NumGExp_cAmbTrab = objCondicaoAmbientalTrabalho.GetColumn(CondicaoAmbientalTrabalho.ColumnNames.NumGExp_cAmbTrab)
                .DataInicio_cAmbTrab = dataInicio
                .DescrAtivDes_cAmbTrab = objCondicaoAmbientalTrabalho.GetColumn(CondicaoAmbientalTrabalho.ColumnNames.DescrAtivDes_cAmbTrab)
                .TipoEstabAmb_cAmbTrab = objCondicaoAmbientalTrabalho.GetColumn(CondicaoAmbientalTrabalho.ColumnNames.TipoEstabAmb_cAmbTrab)
                .CodEmp_cAmbTrab = objCondicaoAmbientalTrabalho.GetColumn(CondicaoAmbientalTrabalho.ColumnNames.CodEmp_cAmbTrab)
                ' CodObra is set to null first and then filled only when the source has an obra,
                ' so a source without an obra produces a copy with a null obra.
                .SetColumnNull(.ColumnNames.CodObra_cAmbTrab)
                If Not objCondicaoAmbientalTrabalho.IsColumnNull(CondicaoAmbientalTrabalho.ColumnNames.CodObra_cAmbTrab) Then
                    .CodObra_cAmbTrab = objCondicaoAmbientalTrabalho.GetColumn(CondicaoAmbientalTrabalho.ColumnNames.CodObra_cAmbTrab)
                End If
                .DataAlt_cAmbTrab = Now
                .UsrAlt_cAmbTrab = UAUInfra.ContextoSeguranca.UsuarioUAU

            End With
            Return objCondicaoAmbientalTrabalhoInfo

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies a condition to another CapRH number and start date by building the info with
    ''' PreencherInfoCondicaoAmbientalTrabalho and saving it through the normal path, so the copy
    ''' goes through the same validation; the new number comes back in novaCondicao.
    ''' </summary>
    Public Function CopiarCondicaoAmbiental(numCondicaoAmbiental As Integer, codFuncionario As Short, dataInicio As Date, ByRef novaCondicao As Integer) As ResultadoExecucao
        Try
            Dim objResultadoInserirAmbienteTrabalho As New ResultadoExecucao _
            With {
                .Sucesso = True
            }

            Dim objCondicaoAmbiental As Object = PreencherInfoCondicaoAmbientalTrabalho(codFuncionario, numCondicaoAmbiental, dataInicio)
            ' The attachment column is set to null so the copy does not point to the source
            ' condition's attachment.
            objCondicaoAmbiental.SetColumnNull(Repositorio.CondicaoAmbientalTrabalho.ColumnNames.Anexo_cAmbTrab)
            Return Me.GravarCondicaoAmbientalTrabalho(objCondicaoAmbiental, novaCondicao)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes an internal comment under the condition's attachment key listing which fields changed
    ''' on an update. The dictionary maps each compared column to the label shown in the comment;
    ''' columns outside it, such as company and obra, are handled by
    ''' MontarComentarioAlteracaoAmbienteDeTrabalho.
    ''' </summary>
    Private Sub GravarComentarioAlteracao(infoAnterior As CondicaoAmbientalTrabalhoInfo, infoAtual As CondicaoAmbientalTrabalhoInfo)
        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim de As New Dictionary(Of String, String) From {
            {Repositorio.CondicaoAmbientalTrabalho.ColumnNames.NumGExp_cAmbTrab, "Grupo de exposição"},
            {Repositorio.CondicaoAmbientalTrabalho.ColumnNames.NumCapRH_cAmbTrab, "Funcionário"},
            {Repositorio.CondicaoAmbientalTrabalho.ColumnNames.DataInicio_cAmbTrab, "Data de início"},
            {Repositorio.CondicaoAmbientalTrabalho.ColumnNames.DescrAtivDes_cAmbTrab, "Descrição"},
            {Repositorio.CondicaoAmbientalTrabalho.ColumnNames.TipoEstabAmb_cAmbTrab, "Tipo de estabelecimento"}}

        Try
            ' The current info is passed first and the previous second, here and in the next call;
            ' tracing through MontarComentarioAlteracaoAmbienteDeTrabalho, that order puts the
            ' stored value left and the new value right of each "|", matching the
            ' "anteriores|atuais" header.
            Dim comentario = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, de, vbNewLine, 30)
            comentario &= MontarComentarioAlteracaoAmbienteDeTrabalho(infoAtual, infoAnterior)

            ' No changed field means no comment at all, so saving an unchanged record leaves no
            ' audit entry.
            If comentario = "" Then Exit Sub

            ' The "|" in the header and in each comparison line separates the two columns that
            ' DevolveMensagensEmColunas lays out according to the "42;42" specification.
            Dim strMensagemAlteracao As String = objCalculoFolha.DevolveMensagensEmColunas($"Descrição: ALTERAÇÃO DE CONDIÇÃO AMBIENTAL{vbNewLine}{vbNewLine}" &
                                                                                           $"Parametrizações anteriores:|Parametrizações atuais:{vbNewLine}{comentario}", "42;42")

            objCalculoFolha.Dispose()
            Dim chaveAnexo = RetornarChaveAnexoCondicaoAmbiental(infoAnterior.Num_cAmbTrab)
            ' The comment is stored with the user recorded on the new info and then linked through
            ' AtualizarVinculos under the same key.
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, strMensagemAlteracao, Now, infoAtual.UsrAlt_cAmbTrab)
            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, "", True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns one line comparing the workplace (company plus obra) when either part differs, or an
    ''' empty string when both match. Example: stored company 1 with no obra and new company 1 with
    ''' obra "A01" give "1" and "1-A01", so the line reads the padded label ":1|" then the padded
    ''' label ":1-A01". Because of how GravarComentarioAlteracao passes its arguments, the parameter
    ''' named infoAnterior holds the new values.
    ''' </summary>
    Private Function MontarComentarioAlteracaoAmbienteDeTrabalho(infoAnterior As CondicaoAmbientalTrabalhoInfo, infoAtual As CondicaoAmbientalTrabalhoInfo) As String
        Dim guiaEstabelecimento As String
        Dim descObra As String
        Dim descObraAtual As String
        Dim codEmp As String
        Dim codEmpAtual As String
        Dim estabelecimento As String
        Dim estabelecimentoAtual As String

        Dim strTxt As New Text.StringBuilder

        Try
            ' A null obra is treated as "", so null and empty compare as equal and add no "-"
            ' suffix.
            descObra = If(infoAnterior.CodObra_cAmbTrab, "")
            descObraAtual = If(infoAtual.CodObra_cAmbTrab, "")

            codEmp = CStr(infoAnterior.CodEmp_cAmbTrab)
            codEmpAtual = CStr(infoAtual.CodEmp_cAmbTrab)
            If codEmp <> codEmpAtual Or descObra <> descObraAtual Then
                estabelecimento = codEmp & If(Not String.IsNullOrEmpty(descObra), "-" & descObra, "")
                estabelecimentoAtual = codEmpAtual & If(Not String.IsNullOrEmpty(descObraAtual), "-" & descObraAtual, "")
                ' The label is padded to 30 characters, the same width passed to the field
                ' comparison, so all the lines line up.
                strTxt.AppendFormat("{0}{1}:{2}|{1}:{3}", vbNewLine, "Ambiente de trabalho".PadRight(30, Strings.Space(1)), estabelecimentoAtual, estabelecimento)
            End If

            guiaEstabelecimento = strTxt.ToString

            Return guiaEstabelecimento

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' True when no other condition of the same CapRH has exactly this start date. Excluding the
    ''' record's own number through NotEqual lets an update keep its existing date without clashing
    ''' with itself.
    ''' </summary>
    Private Function ValidaCondicaoAmbientalPorFuncionarioEData(numCondAmb As Integer, numCapRh As Integer, dataInicio As Date) As Boolean
        Try
            Using objCondicaoAmbiental As New CondicaoAmbientalTrabalho
                With objCondicaoAmbiental
                    .Where.NumCapRH_cAmbTrab.Value = numCapRh
                    .Where.DataInicio_cAmbTrab.Value = dataInicio
                    .Where.Num_cAmbTrab.Operator = WhereParameter.Operand.NotEqual
                    .Where.Num_cAmbTrab.Value = numCondAmb

                    .Query.Load("AND")
                    Return .RowCount = 0
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every check and collects all messages rather than stopping at the first one;
    ''' CampoValidado is set only by the first failing check, so the screen focuses that field.
    ''' Sucesso is true only when no message was added. Checks that need the employee (admission,
    ''' dismissal and duplicate date) run only when NumCapRH_cAmbTrab is not 0.
    ''' </summary>
    Private Function ValidarDadosCondicaoAmbiental(infoCondAmb As CondicaoAmbientalTrabalhoInfo) As ResultadoExecucao
        Dim objResultadoExecucao As New ResultadoExecucao()
        Dim objAuxResultadoExecucao As New ResultadoExecucao()
        objResultadoExecucao.Sucesso = False

        Dim info As CondicaoAmbientalTrabalhoInfo = infoCondAmb
        ' Date.MinValue is treated as an unfilled start date.
        If info.DataInicio_cAmbTrab = Date.MinValue Then
            objResultadoExecucao.AddMensagem("O campo data de início deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DataInicio_cAmbTrab
        End If

        If info.NumGExp_cAmbTrab = 0 Then
            objResultadoExecucao.AddMensagem("O campo grupo de exposição deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.NumGExp_cAmbTrab
        End If

        If info.NumCapRH_cAmbTrab = 0 Then
            objResultadoExecucao.AddMensagem("O campo funcionário deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.NumCapRH_cAmbTrab
        Else
            Dim objCapacitacao As New Repositorio.CapacitacaoRH
            objCapacitacao.LoadByPrimaryKey(info.NumCapRH_cAmbTrab)

            ' The start date must lie inside the employment: on or after admission and, when a
            ' dismissal date is set (not MinValue), on or before it.
            If info.DataInicio_cAmbTrab < objCapacitacao.DtAdimissao_CapRH Then
                objResultadoExecucao.AddMensagem("O campo data de início deve ser maior ou igual a data de admissão do funcionário!")
                If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DataInicio_cAmbTrab
            End If

            If objCapacitacao.DtDemissao_CapRH <> Date.MinValue AndAlso info.DataInicio_cAmbTrab > objCapacitacao.DtDemissao_CapRH Then
                objResultadoExecucao.AddMensagem("O campo data de início deve ser menor ou igual a data de demissão do funcionário!")
                If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DataInicio_cAmbTrab
            End If

            'valida se já existe uma condição ambiental com essa data para esse funcionário
            If Not Me.ValidaCondicaoAmbientalPorFuncionarioEData(info.Num_cAmbTrab, info.NumCapRH_cAmbTrab, info.DataInicio_cAmbTrab) Then
                objResultadoExecucao.AddMensagem("O funcionário já possui condição ambiental para a data " & info.DataInicio_cAmbTrab)
                If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DataInicio_cAmbTrab
            End If

        End If

        If info.DescrAtivDes_cAmbTrab = "" Then
            objResultadoExecucao.AddMensagem("O campo descrição das atividades desempenhadas deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DescrAtivDes_cAmbTrab
        End If

        ' Only 1 (Proprio) and 2 (Terceiros) are accepted; any other number, 0 included, fails
        ' here.
        If info.TipoEstabAmb_cAmbTrab <> ETipoEstabelecimentoCondicaoAmbiental.Proprio.GetHashCode And info.TipoEstabAmb_cAmbTrab <> ETipoEstabelecimentoCondicaoAmbiental.Terceiros.GetHashCode Then
            objResultadoExecucao.AddMensagem("O campo tipo de estabelecimento é inválido!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.TipoEstabAmb_cAmbTrab
        End If

        ' This check applies to both establishment types even though the message speaks of a
        ' third-party establishment.
        If info.CodEmp_cAmbTrab = 0 Then
            objResultadoExecucao.AddMensagem("O campo código da empresa referente ao estabelecimento de terceiro deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.CodEmp_cAmbTrab
        End If

        ' In VB, Nothing = "" is True for strings, so a third-party condition with a null obra
        ' fails here just as an empty one does.
        If info.TipoEstabAmb_cAmbTrab = ETipoEstabelecimentoCondicaoAmbiental.Terceiros.GetHashCode And info.CodObra_cAmbTrab = "" Then
            objResultadoExecucao.AddMensagem("O campo código da obra referente ao estabelecimento de terceiro deve ser informado!")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.CodObra_cAmbTrab
        End If
        'valida se o ambiente de trabalho esta de acordo com o tipo de estabelecimento
        objAuxResultadoExecucao = ValidarAmbienteDeTrabalhoFuncionarioPorDataInicio(info.TipoEstabAmb_cAmbTrab,
                                                                                    info.NumCapRH_cAmbTrab,
                                                                                    info.DataInicio_cAmbTrab,
                                                                                    info.CodEmp_cAmbTrab,
                                                                                    info.CodObra_cAmbTrab)
        ' The workplace check returns its own ResultadoExecucao, whose messages are merged into
        ' this one, and the error is tied to the establishment-type field.
        If Not objAuxResultadoExecucao.Sucesso Then
            objResultadoExecucao.AddResultado(objAuxResultadoExecucao, True)
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.TipoEstabAmb_cAmbTrab
        End If

        'Valida se a empresa do evento já existente é compativel com a data de inicio e se for de alteração se a empresa dá data de iníco atual e anterior são compativeis


        If Not ValidaEmpresaDoEvento(info.Num_cAmbTrab, info.DataInicio_cAmbTrab, info.NumCapRH_cAmbTrab) Then
            ' ValidaEmpresaDoEvento returns false only when an S-2240 event already exists
            ' (confirmed and active, or pending) for this condition and its company/obra differs
            ' from the lotação at the new start date.
            objResultadoExecucao.AddMensagem($"A empresa/obra de lotação do funcionário na data de início anterior não é compatível com a empresa/obra de lotação na nova data{vbNewLine}de início informada. Desta forma, não é permitido alterar se a condição possuir evento gerado e ativo.")
            If String.IsNullOrEmpty(objResultadoExecucao.CampoValidado) Then objResultadoExecucao.CampoValidado = info.ColumnNames.DataInicio_cAmbTrab
        End If


        info = Nothing

        ' Sucesso is derived from the message count, so any check that added a message makes the
        ' save fail.
        objResultadoExecucao.Sucesso = (objResultadoExecucao.QuantidadeMensagens = 0)
        Return objResultadoExecucao
    End Function


    ''' <summary>
    ''' Looks up the employee's company/obra record for the month of the start date and checks,
    ''' using that record's DataFolha_CapEmp, that the chosen company and obra suit the
    ''' establishment type. On failure it adds one message made of the general text plus the detail
    ''' line for the type.
    ''' </summary>
    Private Function ValidarAmbienteDeTrabalhoFuncionarioPorDataInicio(TipoEstabelecimento As Integer, NumCAPRH As Integer, DataInicio As String, CodigoEmpresa As Integer, CodigoObra As String) As ResultadoExecucao
        Dim objResultadoExecucao As New ResultadoExecucao
        Dim mensagem As String = "O ambiente de trabalho não é compatível com a empresa e obra de lotação do funcionário na data de início da condição." & vbNewLine
        Dim objGerCapacitacao As New GerCapacitacao
        Dim objCapEmpresa As New Repositorio.CapRhEmpresa
        Try
            objCapEmpresa = objGerCapacitacao.ConsultarCapRHEmpresaPorNumCapMes(NumCAPRH, DataInicio)

            If TipoEstabelecimento = ETipoEstabelecimentoCondicaoAmbiental.Proprio Then
                Using objGerEstabelecimentoEmp As New GerEstabelecimentosEmpresa
                    ' For an own establishment, GerEstabelecimentosEmpresa checks that the
                    ' company/obra has an establishment whose CNPJ root matches the employee's
                    ' lotação at that time.
                    objResultadoExecucao.Sucesso = objGerEstabelecimentoEmp.ValidarEstabelecimentoFuncionarioNoTempo(NumCAPRH, objCapEmpresa.DataFolha_CapEmp, CShort(CodigoEmpresa), CodigoObra)
                End Using
                If Not objResultadoExecucao.Sucesso Then
                    mensagem &= "  - Estabelecimento do próprio empregador (A empresa ou obra definida para o ambiente de trabalho deve possuir um" & vbNewLine & "  estabelecimento vinculado e sua raiz do CNPJ deve ser compatível com a raiz da empresa de lotação na data de início da condição)"
                End If

            ElseIf TipoEstabelecimento = ETipoEstabelecimentoCondicaoAmbiental.Terceiros Then
                Using objGerObras As New GerObras
                    ' For a third-party establishment, GerObras checks that the company matches
                    ' the lotação and that the obra has a service tomador.
                    objResultadoExecucao.Sucesso = objGerObras.ValidarObraFuncionarioNoTempo(NumCAPRH, objCapEmpresa.DataFolha_CapEmp, CShort(CodigoEmpresa), CodigoObra)
                End Using
                If Not objResultadoExecucao.Sucesso Then
                    mensagem &= "  - Estabelecimento de terceiros (A empresa definida para o ambiente de trabalho deve ser igual a empresa de lotação na data de" & vbNewLine & "  início da condição e sua obra deve possuir tomador de serviço)"
                End If
            End If

            If Not objResultadoExecucao.Sucesso Then
                objResultadoExecucao.AddMensagem(mensagem)
            End If

            Return objResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Compares the company/obra already reported for this condition's S-2240 event with the
    ''' employee's lotação in the month of the new start date. A confirmed active event takes
    ''' precedence over a pending one, and with no event of either kind the check passes.
    ''' </summary>
    Private Function ValidaEmpresaDoEvento(NumAmbTrab As Integer, DataInicio As Date, NumCapRH As Integer) As Boolean
        Dim objEventoConfirmado As EventoConfirmado
        Dim objCapRHEmpresa As CapRhEmpresa
        Dim objGerCapacitacao As New GerCapacitacao
        Dim objGerESocialEventos As New GerESocialEventos
        Try
            objCapRHEmpresa = objGerCapacitacao.ConsultarCapRHEmpresaPorNumCapMes(NumCapRH, DataInicio)
            objEventoConfirmado = objGerESocialEventos.ConsultarEventoConfirmadoAtivoPorTipoEID(TipoEvento.EnumeradorEventosEsocial.S2240.Codigo, NumAmbTrab, 0)
            If objEventoConfirmado.RowCount > 0 Then
                ' Both company and obra must match; a different obra under the same company fails.
                Return objEventoConfirmado.CodEmp_evtc = objCapRHEmpresa.Empresa_CapEmp And objEventoConfirmado.CodObr_evtc = objCapRHEmpresa.Obra_CapEmp
            End If

            Dim objEventoPendente As Object = objGerESocialEventos.ConsultarEventoPendenteoPorTipoEID(TipoEvento.EnumeradorEventosEsocial.S2240.Codigo, NumAmbTrab)
            If objEventoPendente.RowCount > 0 Then
                ' The pending event is late-bound (Object), so its CodEmp_evtp and CodObr_evtp
                ' fields are resolved at run time.
                Return objEventoPendente.CodEmp_evtp = objCapRHEmpresa.Empresa_CapEmp And objEventoPendente.CodObr_evtp = objCapRHEmpresa.Obra_CapEmp
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Used before moving an employee: loads every condition of that CapRH starting on or after the
    ''' month start that RetornaInicioFimMes returns for the transfer date, and checks each one's
    ''' establishment type and start date against the destination company and obra. The first
    ''' condition that fails returns false; no condition, or all passing, returns true.
    ''' </summary>
    Public Function ValidarExistenciaCondicaoAmbientalNoTempoParaTransferencia(numCapRh As Integer, dataMesTranferencia As Date, codEmpresaDestino As Short, codObraDestino As String) As Boolean
        Try

            Using objCondicaoAmbiental As New CondicaoAmbientalTrabalho
                With objCondicaoAmbiental
                    .Where.NumCapRH_cAmbTrab.Value = numCapRh
                    .Where.DataInicio_cAmbTrab.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataInicio_cAmbTrab.Value = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataMesTranferencia)

                    .Query.Load("AND")
                    ' Walks the loaded rows with DefaultView.EOF and MoveNext, so the repository
                    ' properties read inside the loop always belong to the current row.
                    While Not .DefaultView.EOF
                        Dim resultadoValidacao As Object = ValidarAmbienteDeTrabalhoFuncionarioPorDataInicio(objCondicaoAmbiental.TipoEstabAmb_cAmbTrab,
                                                                                                   objCondicaoAmbiental.NumCapRH_cAmbTrab,
                                                                                                   objCondicaoAmbiental.DataInicio_cAmbTrab,
                                                                                                   codEmpresaDestino,
                                                                                                   codObraDestino)
                        If Not resultadoValidacao.sucesso Then
                            Return resultadoValidacao.sucesso
                        End If
                        .MoveNext()
                    End While
                End With
            End Using
            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Formats a ResultadoExecucao's messages for the screen, adding a header with the employee's
    ''' company, obra, code and name from their CapacitacaoRH record. A null result or one with no
    ''' messages returns an empty string before anything is looked up.
    ''' </summary>
    Public Function MontaMensagemResultadoCondAmbientalTela(codigoFuncionario As Integer, preencheDadosFuncionario As Boolean, adicionaQuebraDeLinha As Boolean, resultado As ResultadoExecucao, montarCabecalho As Boolean, Optional mensagemInicial As String = "") As String
        If resultado Is Nothing Then
            Return String.Empty
        End If

        If resultado.QuantidadeMensagens = 0 Then
            Return String.Empty
        End If

        Dim objGerCapacitacao As New GerCapacitacao
        Dim objCapChimpa As CapacitacaoRH = objGerCapacitacao.ConsultarCapacitacaoRH(codigoFuncionario)

        ' Columns are formatted with up to 250 characters per line, and the key field description
        ' and value are left empty because the employee data identifies the record.
        Dim objDtoDadosMensagem As New DTODadosFormularioMensagem With
                                                                        {
                                                                            .CodigoEmpresa = objCapChimpa.Empresa_CapRH,
                                                                            .CodigoFuncionario = objCapChimpa.CodPes_CapRH,
                                                                            .CodigoObra = objCapChimpa.Obra_CapRH,
                                                                            .DescricaoCampoChave = "",
                                                                            .FormatarEmColunas = True,
                                                                            .MensgemInicial = mensagemInicial,
                                                                            .MontarCabecalho = montarCabecalho,
                                                                            .NomeFuncionario = objGerCapacitacao.RetornaNomeFuncionario(objCapChimpa.Num_CapRH),
                                                                            .ValorCampoChave = "",
                                                                            .PreencheDadosFuncionario = preencheDadosFuncionario,
                                                                            .AdicionaQuebraDeLinha = adicionaQuebraDeLinha,
                                                                            .QuantidadeCaracterPorLinha = 250
                                                                         }

        Return New MensagemUtil().MontaMensagemResultado(objDtoDadosMensagem, resultado, False)

    End Function

    ''' <summary>
    ''' The class holds no fields and no unmanaged resources, so Dispose only suppresses
    ''' finalization; this lets callers wrap the manager in Using blocks.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
