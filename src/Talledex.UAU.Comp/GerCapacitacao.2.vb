' Reads employee registration (CapacitacaoRH) data: the open role of a person, role attributes and
' training types, the highest registration number, wide detail recordsets, and the monthly salary
' and working hours adjusted for working-hour reduction agreements. Queries are built either with
' the DAL objects' query builders or as SQL text assembled in a StringBuilder and run through
' CapacitacaoRH. The salary and hours queries share one SQL fragment from
' RetornaSelectBuscaHoraTrabESalarioFunc that counts, per agreement, the days of the reference
' month it covers. Each query builder wraps that fragment and closes its join. The salary and
' hours results are cached in instance fields keyed by month and id string, so one comma-separated
' call can fill the cache before single-id calls read from it.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Month and id string of the last salary load; ConsultarSalarioFuncionario reads from the
    ''' cached salary list only while the requested month equals this one.
    ''' </summary>
    Private mesListaSalarioFuncionario As Date
    Private funcionariosListaSalario As String
    ''' <summary>
    ''' Rows of the hours query, mapped into the same DTO type that the salary lookup uses.
    ''' </summary>
    Private ListHorasFuncionario As List(Of SalarioFuncionarioDTO)
    ''' <summary>
    ''' Month and id string of the last hours load; they play the same role for
    ''' ConsultarHorasFuncionarioFuncionario as the salary fields above.
    ''' </summary>
    Private mesListaHorasFuncionario As Date
    Private funcionariosListaHoras As String

    ''' <summary>
    ''' Loads the role rows of one person: role code and description, admission and dismissal dates,
    ''' and the start date of the role history entry. COALESCE turns a null dismissal reason,
    ''' curriculum or description into an empty string. When blnTemCapRH is False, intNumCapRH is
    ''' ignored and every matching registration of the person is returned; when True, only that
    ''' registration is returned.
    ''' </summary>
    Public Function ConsultarCargoFuncionario(ByVal intCodPes As Integer, ByVal blnTemCapRH As Boolean, Optional intNumCapRH As Integer = 0) As Cargos
        Try
            Dim CargosDAL As New Cargos
            With CargosDAL
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.CodCargo_CapRh)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
                .Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.DtAdimissao_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.DtDemissao_CapRH)
                .Query.AddResultExpression("COALESCE(MotivoDemi_CapRH, '')", CapacitacaoRH.ColumnNames.MotivoDemi_CapRH)
                .Query.AddResultExpression("COALESCE(Curr_CapRH, '')", CapacitacaoRH.ColumnNames.Curr_CapRH)
                .Query.AddResultExpression("COALESCE(Descr_Cad, '')", Cargos.ColumnNames.Descr_cad)
                .Query.AddResultColumn(Cargos.ColumnNames.Atributos_cad)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Funcionario_CapRH)
                .Query.AddResultColumn(HistCargos.ColumnNames.DataInicio_HCar)

                ' Role to registration: only roles referenced by a registration's CodCargo_CapRh
                ' take part.
                .Joins.Add(CapacitacaoRH.Schema.TABLE_NAME, JoinParameter.enumJoinType.INNER)
                .Joins(CapacitacaoRH.Schema.TABLE_NAME).Cod_cad.JoinColumn = CapacitacaoRH.ColumnNames.CodCargo_CapRh

                .Joins.Add(Pessoas.Schema.TABLE_NAME, JoinParameter.enumJoinType.RIGHT)
                .Joins(Pessoas.Schema.TABLE_NAME).AddJoinCondition(.Joins(CapacitacaoRH.Schema.TABLE_NAME), CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = Pessoas.Parameters.Cod_pes.ColumnName

                .Joins.Add(HistCargos.Schema.TABLE_NAME, JoinParameter.enumJoinType.INNER)
                .Joins(HistCargos.Schema.TABLE_NAME).AddJoinCondition(.Joins(CapacitacaoRH.Schema.TABLE_NAME), CapacitacaoRH.Parameters.Num_CapRH, WhereParameter.Operand.Equal).JoinColumn = HistCargos.Parameters.NumCapRH_HCar.ColumnName
                ' The second condition on HistCargos keeps only history entries with no end date,
                ' so DataInicio_HCar is the start of the entry still open. A registration whose
                ' history entries are all closed drops out.
                .Joins(HistCargos.Schema.TABLE_NAME).AddJoinCondition(.Joins(HistCargos.Schema.TABLE_NAME), HistCargos.Parameters.DataFim_HCar, WhereParameter.Operand.IsNull).Operator = WhereParameter.Operand.IsNull

                Dim objPessoas As New Pessoas
                objPessoas.Where.Cod_pes.Value = intCodPes
                .Query.AddWhereParemeter(objPessoas.Where.Cod_pes)

                If blnTemCapRH Then
                    Dim obj As New CapacitacaoRH
                    obj.Where.Num_CapRH.Value = intNumCapRH
                    .Query.AddWhereParemeter(obj.Where.Num_CapRH)
                End If

                .Query.Load()
            End With

            Return CargosDAL

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads just the Atributos_cad column of the role whose code is given.
    ''' </summary>
    Public Function ConsultarAtribuicaoCargo(strCodCargo As String) As Cargos
        Try
            Dim objCargos As New Cargos
            With objCargos
                .Query.AddResultColumn(Cargos.ColumnNames.Atributos_cad)
                .Where.Cod_cad.Value = strCodCargo
                .Query.Load()
            End With

            Return objCargos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the training types tied to one role, ordered by type number. Evidence, changing user
    ''' and change date are returned as empty-string literals, so the result carries those columns
    ''' without reading them from the table.
    ''' </summary>
    Public Function ConsultarTiposCapacitacao(strCodCargo As String) As CapacitacaoEnvolvida
        Try
            Dim objEnvolvidos As New CapacitacaoEnvolvida
            With objEnvolvidos
                .Query.AddResultColumn(TipoCapacitacao.ColumnNames.Num_TipCapaci)
                .Query.AddResultColumn(TipoCapacitacao.ColumnNames.Descri_TipCapaci)
                .Query.AddResultColumn("''", CapacitacaoEnvolvida.ColumnNames.Evidencia_Ev)
                .Query.AddResultColumn("''", CapacitacaoEnvolvida.ColumnNames.UsrAlt_Ev)
                .Query.AddResultColumn("''", CapacitacaoEnvolvida.ColumnNames.DataAlt_Ev)

                ' The left outer join keeps a role link even when its type number has no
                ' TipoCapacitacao row; number and description are then null.
                .Joins.Add(TipoCapacitacao.Schema.TABLE_NAME, JoinParameter.enumJoinType.LEFT_OUTER)
                .Joins(TipoCapacitacao.Schema.TABLE_NAME).NumTipCapaci_CapaciEnv.JoinColumn = TipoCapacitacao.Parameters.Num_TipCapaci.ColumnName

                .Where.CodCargo_CapaciEnv.Value = strCodCargo

                .Query.AddOrderBy(CapacitacaoEnvolvida.ColumnNames.NumTipCapaci_CapaciEnv)
                .Query.Load()
            End With

            Return objEnvolvidos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' caso 15348
    ' metodo para descobrir qual é o maior numero de capacitação (quando não existir registro, retorna zero)
    Public Function MaxNumCap() As Integer
        Try
            Dim objInteracao As New CapacitacaoRH
            ' MAX over an empty table gives one row holding NULL, which is turned into 0 below.
            ' The alias lets the value be read back by the Num_CapRH column name.
            objInteracao.Query.AddResultColumn("MAX(Num_CapRH)", CapacitacaoRH.ColumnNames.Num_CapRH)
            objInteracao.Query.Load()
            ' An exception is passed on to the caller, so it is not confused with the 0
            ' returned for an empty table.
            Dim IntMaxNumCap As Integer = IIf(IsDBNull(objInteracao.DefaultView.Fields(CapacitacaoRH.ColumnNames.Num_CapRH).Value), 0, objInteracao.DefaultView.Fields(CapacitacaoRH.ColumnNames.Num_CapRH).Value)
            objInteracao = Nothing
            Return IntMaxNumCap
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a recordset with one registration and its descriptive data from many lookup tables.
    ''' Every lookup is a left join, so a missing code gives null columns instead of dropping the
    ''' row. The number is concatenated into the text twice: in the TabOcorr subquery and in the
    ''' final WHERE.
    ''' </summary>
    Public Function MostraDadosFuncionario(ByVal intNumCapRh As Integer) As Recordset
        Try

            Dim strBuilder As New System.Text.StringBuilder
            Dim objCapacitacaoDAL As New CapacitacaoRH
            With strBuilder
                .Append("SELECT CapacitacaoRH.* " & _
                    ",CatTrabalho.* " & _
                    ",SituacaoRAIS.* " & _
                    ",SituacaoFunc.* " & _
                    ",Pessoas.Nome_Pes " & _
                    ",Sindicato.CodigoSind_Sind " & _
                    ",VinculoTrab.* " & _
                    ",MovimentacaoFunc.* " & _
                    "       ,SituacaoRAIS.* " & _
                    ",SituacaoFunc.*, Num_dpes.CodESocial_dpes, TabCodigoESocial.Descricao_tces" & _
                    "       ,Pessoas.Nome_Pes " & _
                    ",Sindicato.CodigoSind_Sind " & _
                    "       ,VinculoTrab.* " & _
                    ",MovimentacaoFunc.* " & _
                    "      ,TipoRescisao.* " & _
                    ",Cargos.Cod_Cad " & _
                    "      ,Cargos.Descr_Cad" & _
                    "       ,Funcao.*  " & _
                    "   ,Departamentos.Cod_cad AS CodDepartamento, Departamentos.Descr_cad AS DescDepartamento" & _
                    vbCrLf & _
                    "       ,PesFis.* " & _
                    ",Empresas.Desc_Emp " & _
                    "      ,Obras.Descr_Obr  " & _
                    "      ,SalarioFunc.Renda_SalF, SalarioFunc.Moeda_SalF, SalarioFunc.Num_SalF " & _
                    "      ,TabOcorr.*, MovResc.Descricao_Mov as Descricao_MovRes " & _
                    "       ,EmpPgto.Desc_Emp as Desc_EmpPgto, ObrPgto.Descr_Obr as Descr_ObrPgto " & _
                    "       ,EmpAdmissao.Desc_Emp as Desc_EmpAdmissao, ObraAdmissao.Descr_Obr as Descr_ObraAdmissao  ")
                ' The DeParaESocial join with Tipo_dpes = 4 maps the work category code to an
                ' eSocial code, and TabCodigoESocial supplies its description. Pessoas is joined
                ' on the union's person code, so Nome_Pes here is the union's name.
                .Append("  " & _
                    " FROM CapacitacaoRH " & _
                    "  " & _
                    "  LEFT OUTER JOIN CatTrabalho       ON CapacitacaoRH.CodCTrab_CapRH = CatTrabalho.Codigo_CTrab " +
                    "LEFT JOIN DeParaESocial Num_dpes ON  CodUAU_dpes = Codigo_Ctrab " & _
                    " AND Tipo_dpes = 4 " +
                    " LEFT JOIN TabCodigoESocial ON CodESocial_tces = Num_dpes.CodESocial_dpes " + _
                    "    LEFT OUTER JOIN SituacaoRAIS      ON CapacitacaoRH.CodSitR_CapRH = SituacaoRAIS.Codigo_SitR " & _
                    " LEFT OUTER JOIN SituacaoFunc      ON CapacitacaoRH.CodSitF_CapRH = SituacaoFunc.Codigo_SitF " & _
                    " LEFT OUTER JOIN VinculoTrab       ON CapacitacaoRH.CodVinc_CapRH = VinculoTrab.Codigo_VincT  " & _
                    " LEFT OUTER JOIN MovimentacaoFunc  ON CapacitacaoRH.CodMov_CapRH = MovimentacaoFunc.Codigo_Mov  " & _
                    " LEFT OUTER JOIN MovimentacaoFunc As MovResc ON CapacitacaoRH.CodMovRes_CapRH = MovResc.Codigo_Mov  " & _
                    " LEFT OUTER JOIN TipoRescisao      ON CapacitacaoRH.CodRes_CapRH = Tiporescisao.Codigo_Tres  " & _
                    " LEFT OUTER JOIN Cargos            ON CapacitacaoRH.CodCargo_CapRH = Cargos.Cod_Cad  " & _
                    "   LEFT OUTER JOIN Funcao            ON CapacitacaoRH.NumFunc_CapRH = Funcao.Num_Func  " & _
                    " LEFT OUTER JOIN Departamentos     ON CapacitacaoRH.CodDep_CapRH = Departamentos.Cod_cad " & _
                    " LEFT OUTER JOIN Sindicato         ON CapacitacaoRH.CodPesSind_CapRH = Sindicato.CodPes_Sind " & _
                    " LEFT OUTER JOIN Pessoas           ON CapacitacaoRH.CodPesSind_CapRH = Pessoas.Cod_Pes")
                ' Salary is matched on both the person and the registration number, so a person
                ' with several registrations gets only this one's salary rows. TabOcorr holds the
                ' highest Num_FFunc among this registration's type-20 occurrences; with none, its
                ' columns are null.
                .Append("  " & _
                    " LEFT OUTER JOIN PesFis            ON CapacitacaoRH.CodPes_Caprh = PesFis.cod_pf  " & _
                    " LEFT OUTER JOIN SalarioFunc       ON PesFis.cod_pf = SalarioFunc.CodPes_SalF " & _
                    "      AND CapacitacaoRH.Num_CapRH = SalarioFunc.NumCapRH_SalF  " & _
                    " LEFT OUTER JOIN Empresas          ON CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_Emp  " & _
                    " LEFT OUTER JOIN Obras             ON CapacitacaoRH.Obra_CapRH = Obras.Cod_Obr " & _
                    "      AND CapacitacaoRH.Empresa_CapRH = Obras.Empresa_Obr  " & _
                      " LEFT JOIN (SELECT MAX(Num_FFunc) AS NumOcorr , Max(NumCapRH_FFunc) As NumCapRh_TabOcorr " & _
                    "             FROM fichafunc " &
                    "             WHERE NumCapRH_FFunc =" & intNumCapRh & " AND NumTOc_FFunc = 20) AS TabOcorr " & _
                      "                               ON CapacitacaoRH.Num_CapRH =   TabOcorr.NumCapRh_TabOcorr ")
                ' Empresas and Obras are joined again under aliases for the payment-processing and
                ' admission company and site; each site join matches on company as well as site
                ' code.
                .Append(" LEFT OUTER JOIN Empresas EmpPgto ON CapacitacaoRH.EmpresaProc_CapRH = EmpPgto.Codigo_Emp  " & _
                    " LEFT OUTER JOIN Obras ObrPgto ON CapacitacaoRH.ObraProc_CapRH = ObrPgto.Cod_Obr " & _
                    "      AND CapacitacaoRH.EmpresaProc_CapRH = ObrPgto.Empresa_Obr ")
                '-------------------------------------------------------------------------------------------------------
                .Append(" LEFT OUTER JOIN Empresas EmpAdmissao ON CapacitacaoRH.EmpAdmissao_CapRH = EmpAdmissao.Codigo_Emp  " & _
                        " LEFT OUTER JOIN Obras ObraAdmissao ON CapacitacaoRH.ObraAdmissao_CapRH = ObraAdmissao.Cod_Obr " & _
                        "      AND CapacitacaoRH.EmpAdmissao_CapRH = ObraAdmissao.Empresa_Obr ")
                '-------------------------------------------------------------------------------------------------------
                .Append("WHERE CapacitacaoRH.Num_CapRH = " & intNumCapRh)

                Dim strSQL As String = strBuilder.ToString
                Return objCapacitacaoDAL.LoadSqlRecordset(strSQL)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Despite the parameter name, this filters on the registration number. The inner join to
    ''' HorarioTrab means a registration whose NumHor_CapRH matches no schedule returns an empty
    ''' recordset.
    ''' </summary>
    Public Function ConsultaFuncionariosOrdenados(ByVal intCodFuncionario As Integer) As Recordset
        Try
            Dim strBuilder As New System.Text.StringBuilder
            Dim objCapacitacaoDAL As New CapacitacaoRH
            With strBuilder
                .Append("SELECT * FROM CapacitacaoRH " & _
                        "INNER JOIN HorarioTrab ON HorarioTrab.Num_Hor = Capacitacaorh.NumHor_CapRH " & _
                        "WHERE CapacitacaoRH.Num_CapRH = " & intCodFuncionario & _
                        " ORDER BY Descricao_Hor")

                Dim strSQL As String = strBuilder.ToString
                Return objCapacitacaoDAL.LoadSqlRecordset(strSQL)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Pessoas columns of the person linked to one registration through an inner join
    ''' on CodPes_CapRH.
    ''' </summary>
    Public Function BuscarFuncionario(ByVal NumCapRH As Integer) As Recordset
        Dim objCapRh As New CapacitacaoRH
        Try
            With objCapRh
                .Query.AddResultExpression("Pessoas.*")

                .Joins.Add(Pessoas.Schema.TABLE_NAME, JoinParameter.enumJoinType.INNER)
                .Joins(Pessoas.Schema.TABLE_NAME).CodPes_CapRH.JoinColumn = Pessoas.Parameters.Cod_pes.ColumnName

                .Where.Num_CapRH.Value = NumCapRH
                ' With UseParameter off, GenerateSQL writes the number into the text itself, and
                ' ExecuteSql receives only that text.
                .Where.Num_CapRH.UseParameter = False
                Dim StrSql As String = .Query.GenerateSQL
                Return .ExecuteSql(StrSql)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Coleção de casos para avaliar
    ''' 17524 - Página de Admissão
    ''' 16499 - O assistente esta demorando para carregar
    ''' 16157 - AutoAdmissão App Web
    '''</summary>
    '''<param name="funcionarios">String de inteiros separados por virgula IDs do funcionários.</param>
    '''<param name="mesReferencia">Mês de referência para ser calculado no salário.</param>
    '''<returns>Retorna o valor do Salário, caso não encontre as variavéis informadas, retorna o salário buscado da tabela SalarioFunc</returns>
    Public Function ConsultarSalarioFuncionario(funcionarios As String, mesReferencia As Date) As Double

        Try
            'Caso já tenha consultado aproveita a variavel de lista já carregada para buscar o salário
            If ListSalarioFuncionario IsNot Nothing AndAlso mesListaSalarioFuncionario = mesReferencia Then
                ' A single id is looked up in the cached list. A comma-separated list returns 0
                ' without loading, so such a call only serves to fill the cache. A single id that
                ' is neither in the list nor equal to the stored id string falls through and
                ' reloads the list for just that id, replacing what was cached.
                If Not funcionarios.Contains(",") Then
                    Dim objSalario As SalarioFuncionarioDTO = ListSalarioFuncionario.Find(Function(objFunc) objFunc.NumCapRH = CInt(funcionarios))
                    If objSalario IsNot Nothing OrElse funcionarios = funcionariosListaSalario Then
                        Return objSalario.Salario_Final
                    End If
                Else
                    Return 0
                End If
            End If

            'Busca salário com base nos dados informados caso não carregou a lista
            Using objCapRh As New CapacitacaoRH
                ' Loads salary rows for the given ids, or for every registration when the string
                ' is empty, and records the month and id string the new list belongs to.
                objCapRh.loadDefaultView(QueryConsultarSalarioFuncionario(funcionarios, mesReferencia))
                ListSalarioFuncionario = New List(Of SalarioFuncionarioDTO)(objCapRh.GetToList(Of SalarioFuncionarioDTO))
                mesListaSalarioFuncionario = mesReferencia
                funcionariosListaSalario = funcionarios
            End Using

            ' Calls itself with the cache now filled for this month, so the lookup branch above
            ' produces the result.
            Return ConsultarSalarioFuncionario(funcionarios, mesReferencia)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the salary query: the inner select gives one row per agreement of a salary row, and
    ''' the outer one groups by registration and salary. Example: a 30-day month, salary 3000 and
    ''' one agreement covering 10 days at 25% reduction give PercNormal = 1/30*(30-10) = 0.6667 and
    ''' PercReduzido = 0.75/30*10 = 0.25, so Salario_Final = ROUND(3000*0.9167, 2) = 2750. Without
    ''' an agreement, TotalDias is null, every derived value is null, and ISNULL falls back to
    ''' Renda_SalF.
    ''' </summary>
    Public Function QueryConsultarSalarioFuncionario(funcionarios As String, mesReferencia As Date) As String
        Dim strQueryConsultarSalarioFuncionario As New StringBuilder
        Dim QtdDiasMes = QuantosDiasTemOMes(mesReferencia)
        Try

            With strQueryConsultarSalarioFuncionario
                .AppendLine("   SELECT  NumCapRH_SalF NumCapRH")
                .AppendLine("          ,ISNULL(ROUND(SUM(Salario_Reduzido), 2), Renda_SalF) AS Salario_Reduzido")
                ' PercNormal repeats on each agreement row of a registration, so MAX takes it
                ' once, while the reduced shares are added up across agreements.
                .AppendLine("          ,ISNULL(ROUND(Renda_SalF * (MAX(PercNormal) + SUM(PercReduzido)), 2), Renda_SalF) AS Salario_Final")
                .AppendLine("          ,MAX(Renda_SalF) As SalarioNormal")
                .AppendLine("          ,SUM(DiasReduzido) AS DiasReduzido")
                .AppendLine("          ,SUM(PercReduzido) AS PercentualReduzido")
                .AppendLine("    FROM( SELECT NumCapRH_SalF")
                .AppendLine(String.Format("               ,100/CAST({0} AS FLOAT)/100 * (CAST({1} - SUM(TotalDias) OVER (PARTITION BY NumCapRH_SalF) AS FLOAT)) AS PercNormal", QtdDiasMes, QtdDiasMes))
                .AppendLine(String.Format("               ,(100-PorcReducaoCargaHoraria_CapRhACT)/CAST({0} AS FLOAT)/100 * (CAST(TotalDias AS FLOAT)) AS PercReduzido", QtdDiasMes))
                ' Reduced salary weighted by this agreement's share of all reduced days. In the
                ' example, ROUND(3000-750, 2)*10/10 = 2250; with several agreements the weights
                ' sum to 1, giving a weighted average.
                .AppendLine("                ,ROUND(Renda_SalF-(Renda_SalF * PorcReducaoCargaHoraria_CapRhACT/100), 2) * CAST(TotalDias AS FLOAT)/SUM(TotalDias) OVER (PARTITION BY NumCapRH_SalF) AS Salario_Reduzido")
                .AppendLine("                ,Renda_SalF")
                .AppendLine("                ,PorcReducaoCargaHoraria_CapRhACT")
                .AppendLine("                ,TotalDias AS DiasReduzido")
                .AppendLine("               FROM SalarioFunc")
                ' The fragment opens a LEFT JOIN to derived table Tab, and the next line supplies
                ' its ON clause and closes the inner select. Search type 1 leaves hourly-paid
                ' registrations without agreement rows, so their salary stays at Renda_SalF.
                .AppendLine(RetornaSelectBuscaHoraTrabESalarioFunc(mesReferencia, 1))
                .AppendLine("       On SalarioFunc.NumCapRH_SalF = tab.NumCapRh_CapRhACT) As TABELA ")
                If funcionarios <> "" Then
                    ' Each id is trimmed and passed through CInt before going into the IN list, so
                    ' a non-numeric entry throws here and spaces around commas disappear.
                    Dim idsFuncionarios As String = String.Join(",", funcionarios.Split(","c).Select(Function(id) CInt(id.Trim)))
                    .AppendLine(String.Format("   WHERE NumCapRH_SalF IN({0})", idsFuncionarios))
                End If
                .AppendLine("   GROUP BY NumCapRH_SalF, Renda_SalF")
            End With
        Catch ex As Exception
            Throw
        End Try
        Return strQueryConsultarSalarioFuncionario.ToString()
    End Function

    '''<returns>Retorna as horas trabalhadas, caso não encontre as variavéis informadas retorna as horas buscadas da tabela CapacitacaoRH</returns>
    Public Function ConsultarHorasFuncionarioFuncionario(funcionarios As String, mesReferencia As Date) As Double

        Try
            'Caso já tenha consultado aproveita a variavel de lista já carregada para buscar as horas
            If ListHorasFuncionario IsNot Nothing AndAlso mesListaHorasFuncionario = mesReferencia Then
                ' Same cache logic as the salary lookup: a comma list returns 0, a single id is
                ' read from the cached hours list, and a miss with a different id string reloads
                ' for that id.
                If Not funcionarios.Contains(",") Then
                    Dim objHoras As SalarioFuncionarioDTO = ListHorasFuncionario.Find(Function(objFunc) objFunc.NumCapRH = CInt(funcionarios))
                    If objHoras IsNot Nothing OrElse funcionarios = funcionariosListaHoras Then
                        Return objHoras.HorasTrab_Final
                    End If
                Else
                    Return 0
                End If
            End If

            'Busca as horas com base nos dados informados caso não carregou a lista
            Using objCapRh As New CapacitacaoRH
                ' Loads hours for the given ids, or for every registration when the string is
                ' empty, and stores the month and id string with the list.
                objCapRh.loadDefaultView(QueryConsultaHorasTrabalhadaFuncionario(funcionarios, mesReferencia))
                ListHorasFuncionario = New List(Of SalarioFuncionarioDTO)(objCapRh.GetToList(Of SalarioFuncionarioDTO))
                mesListaHorasFuncionario = mesReferencia
                funcionariosListaHoras = funcionarios
            End Using

            Return ConsultarHorasFuncionarioFuncionario(funcionarios, mesReferencia)
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Retorna a query usada para consultar as horas trabalhadas do funcionário
    '''</summary>
    Public Function QueryConsultaHorasTrabalhadaFuncionario(funcionarios As String, mesReferencia As Date) As String
        ' Works like the salary query but starts from CapacitacaoRH and uses search type 2, so
        ' hourly workers are included. Example: 220 monthly hours, a 30-day month and one 10-day
        ' agreement at 25% give DiasNormal = 220/30*20 = 146.67 and DiasReduzido = 220/30*10*0.75
        ' = 55, so HorasTrab_Final = 201.67. Without an agreement, the value falls back to
        ' HoraTrab_CapRh.
        Dim strQueryConsultaHorasTrabalhadasFuncionario As New StringBuilder
        Dim QtdDiasMes = QuantosDiasTemOMes(mesReferencia)


        With strQueryConsultaHorasTrabalhadasFuncionario
            ' MAX(DiasNormal) takes the per-registration value once, since it repeats on every
            ' agreement row, while SUM adds the reduced hours of each agreement.
            .AppendLine("   SELECT Num_CapRH NumCapRH, ISNULL(ROUND(MAX(DiasNormal)+SUM(DiasReduzido), 2), HoraTrab_CapRh) As HorasTrab_Final")
            .AppendLine("    FROM(SELECT Num_CapRH, HoraTrab_CapRh")
            .AppendLine(String.Format("              ,HoraTrab_CapRh/CAST({0} AS FLOAT)*CAST({1} - SUM(TotalDias) OVER (PARTITION BY Num_CapRH) AS FLOAT) AS DiasNormal", QtdDiasMes, QtdDiasMes))
            .AppendLine(String.Format("              ,(HoraTrab_CapRh/CAST({0} AS FLOAT)*CAST(TotalDias AS FLOAT))-", QtdDiasMes))
            .AppendLine(String.Format("               (HoraTrab_CapRh/CAST({0} AS FLOAT)*CAST(TotalDias AS FLOAT)*PorcReducaoCargaHoraria_CapRhACT/100) AS DiasReduzido", QtdDiasMes))
            .AppendLine("           FROM CapacitacaoRH")
            .AppendLine(RetornaSelectBuscaHoraTrabESalarioFunc(mesReferencia, 2))
            .AppendLine("       ON CapacitacaoRH.Num_CapRH = tab.NumCapRh_CapRhACT) As TABELA ")
            If funcionarios <> "" Then
                Dim idsFuncionarios As String = String.Join(",", funcionarios.Split(","c).Select(Function(id) CInt(id.Trim)))
                .AppendLine(String.Format("   WHERE Num_CapRH IN({0})", idsFuncionarios))
            End If
            .AppendLine(" GROUP BY Num_CapRH, HoraTrab_CapRh")
        End With
        Return strQueryConsultaHorasTrabalhadasFuncionario.ToString()
    End Function

    '''<summary>
    ''' OTIMIZAÇÃO: Coleção de casos para avaliar
    ''' 17524 - Página de Admissão
    ''' 16499 - O assistente esta demorando para carregar
    ''' 16157 - AutoAdmissão App Web
    '''</summary>
    '''<param name="mesReferencia">Mês de referência para ser calculado período.</param>
    '''<param name="tipoDeBusca">Tipo de busca:
    ''' 1 - Buscar desconsiderando horistas
    ''' 2-Buscar horista e as horas trabalhadas</param>
    Public Function RetornaSelectBuscaHoraTrabESalarioFunc(mesReferencia As Date, tipoDeBusca As Short) As String
        ' Returns SQL text for a LEFT JOIN to derived table Tab, with one row per agreement of
        ' adhesion type 1 that falls in the reference month, giving the days of that month it
        ' covers. The caller must append the ON clause and the closing parenthesis.
        Dim sbTabela As StringBuilder
        Dim strTabela As String
        Dim strDataInicio = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), False)
        Dim strDataFim = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia), False)
        sbTabela = New StringBuilder
        Try
            With sbTabela
                ' TotalDias clamps the agreement to the month: from the later of its start and the
                ' first day, to the earlier of DataFinal and the last day, plus one to count both
                ' ends. An agreement running from day 10 to past the end of a 30-day month gives
                ' DATEDIFF = 20, so 21 days.
                .AppendLine(String.Format("LEFT JOIN(SELECT SUM(DATEDIFF(d, CASE WHEN DataInicioAcordo_CapRhACT > {0}", strDataInicio))
                .AppendLine("                                       THEN DataInicioAcordo_CapRhACT")
                .AppendLine(String.Format("                                       ELSE {0} END,", strDataInicio))
                .AppendLine(String.Format("                                       CASE WHEN DataFinal > {0}", strDataFim))
                .AppendLine(String.Format("                                           THEN {0}", strDataFim))
                .AppendLine("                                            ELSE DataFinal End) + 1) As TotalDias")
                .AppendLine("                 ,NumCapRh_CapRhACT")
                .AppendLine("                 ,PorcReducaoCargaHoraria_CapRhACT")
                .AppendLine("                 ,DataInicioAcordo_CapRhACT")
                .AppendLine("                 ,DataFinal")
                .AppendLine("           FROM (Select DataInicioAcordo_CapRhACT")
                ' DataFinal is the column produced by the end-date rule that
                ' GerCapRhAcordoContratoTrabalho supplies.
                .AppendLine(GerCapRhAcordoContratoTrabalho.RetornaRegraDataFinalAcordo())
                .AppendLine("                       ,NumCapRh_CapRhACT, PorcReducaoCargaHoraria_CapRhACT")
                .AppendLine("                   FROM CapRhAcordoContratoTrabalho")
                .AppendLine("             INNER JOIN CapacitacaoRH")
                .AppendLine("                     ON CapacitacaoRH.Num_CapRH = CapRhAcordoContratoTrabalho.NumCapRh_CapRhACT")
                .AppendLine("                  WHERE TipoAdesao_CapRhACT = 1")
                If tipoDeBusca = 1 Then 'Tipo de busca desconsidera o horista
                    ' GetHashCode on the enum value writes the hourly pay type's integer code into
                    ' the NOT IN list.
                    .AppendLine(String.Format("                    AND TipoSal_CapRh NOT IN({0})", enumTipoSal.Horista.GetHashCode()))
                End If
                .AppendLine("               ) TabPeriodo")
                .AppendLine("WHERE " & GerCapRhAcordoContratoTrabalho.RetornaRegraBuscaAcordoDentroDoMesDeReferencia(mesReferencia))
                ' Grouping on every agreement field keeps one row per agreement; rows with equal
                ' registration, percentage, start and end merge into one, with their days summed.
                .AppendLine("GROUP BY NumCapRh_CapRhACT, PorcReducaoCargaHoraria_CapRhACT, DataInicioAcordo_CapRhACT, DataFinal")
                .AppendLine("         )Tab")
                strTabela = sbTabela.ToString
            End With
        Catch ex As Exception
            Throw
        End Try
        Return strTabela
    End Function

    ''' <summary>
    ''' 1-Esse método faz a consulta dos dados da Capacitação de RH
    ''' </summary>
    Public Function ConsultarCapacitacaoRH(NumeroCapRH As Integer) As CapacitacaoRH
        ' Loads every column of the registration with the given number, using an explicit Equal
        ' operator on Num_CapRH.
        Dim objCapRH As CapacitacaoRH
        objCapRH = New CapacitacaoRH
        Try
            With objCapRH
                .Where.Num_CapRH.Operator = WhereParameter.Operand.Equal
                .Where.Num_CapRH.Value = NumeroCapRH
                .Query.Load()
            End With

            Return objCapRH
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
