' Runs read-only queries over company-level provento/desconto history rows (HistoricoProvDescEmp).
' Each method creates its own HistoricoProvDescEmp object, so no state is shared between calls. On
' that object it sets result columns, joins and Where values, then calls Query.Load("AND"), which
' combines every filter set on the object. Some methods return the loaded object so the caller can
' walk all of its rows. The rest load one row, the highest Num_PDEmp through Top 1 and a
' descending order, and return its GetInfoData, or Nothing when no row matches. Exceptions are
' rethrown to the caller.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Seguranca

Partial Public Class GerProventoDesconto

    ''' <summary>
    ''' Lists the history of one code and company, newest first, with labels for the linked eSocial
    ''' process and incidence codes. An empty codigoEmpresa or codProvDesc widens the search rather
    ''' than failing.
    ''' </summary>
    Public Function ConsultarHistProvDescEmpresasPorTipoHistorico(ByVal codigoEmpresa As String, ByVal codProvDesc As String, ByVal tipoHistorico As Byte) As HistoricoProvDescEmp

        Dim histProvDescEmp As New HistoricoProvDescEmp
        Try
            With histProvDescEmp
                ' Most plain columns are paired with a _PD name, the same suffix that the computed
                ' expressions below use in their AS clauses.
                .Query.AddResultColumn("Num_PDEmp", "Num_PD")
                .Query.AddResultColumn("CodEmp_PDEmp", "CodEmp_PD")
                .Query.AddResultColumn("CodProvDesc_PDEmp", "CodProvDesc_PD")
                .Query.AddResultColumn("Descricao_PDEmp", "Descricao_PD")
                .Query.AddResultColumn("Tipo_PDEmp", "Tipo_PD")
                .Query.AddResultColumn("AtInat_PDEmp", "AtInat_PD")
                .Query.AddResultColumn("UsrCad_PDEmp", "UsrCad_PD")
                .Query.AddResultColumn("DataCad_PDEmp", "DataCad_PD")
                .Query.AddResultColumn("Natureza_PDEmp", "Natureza_PD")
                .Query.AddResultColumn("ExtensaoDecisao_PDEmp", "ExtensaoDecisao_PD")
                .Query.AddResultColumn("InicioValidade_PDEmp", "InicioValidade_PD")
                .Query.AddResultColumn("TerminoValidade_PDEmp", "TerminoValidade_PD")
                .Query.AddResultColumn("Observacao_PDEmp", "Observacao_PD")
                .Query.AddResultColumn("Acao_PDEmp", "Acao_PD")
                .Query.AddResultColumn("Alocacao_PDEmp", "Alocacao_PD")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_PDEmp", "AlocacaoDiasTrabDesc_PD")
                ' These raw process numbers are kept next to the readable NumProc*_PD labels built
                ' just below from the joined process rows.
                .Query.AddResultColumn("NumProcINSS_PDEmp")
                .Query.AddResultColumn("NumProcIRRF_PDEmp")
                .Query.AddResultColumn("NumProcFGTS_PDEmp")
                ' Each label joins number, process type, process number and start-of-validity
                ' date, and style 103 formats the date as dd/mm/yyyy. Under SQL Server's usual
                ' null concatenation, one NULL part makes the whole label NULL, so a history row
                ' with no linked process gets a NULL label.
                .Query.AddResultExpression("convert(NVARCHAR,PINSS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PINSS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PINSS.NumProc_proce) + ' - ' + convert(NVARCHAR,PINSS.DataIniValidade_proce, 103) AS NumProcINSS_PD")
                .Query.AddResultExpression("convert(NVARCHAR,PFGTS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PFGTS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.NumProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.DataIniValidade_proce, 103) AS NumProcFGTS_PD")
                .Query.AddResultExpression("convert(NVARCHAR,PIRRF.Numero_proce) +  ' - ' +  convert(NVARCHAR,PIRRF.TipoProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.NumProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.DataIniValidade_proce, 103) AS NumProcIRRF_PD")
                .Query.AddResultColumn("CodIncINSS_PDEmp")
                .Query.AddResultColumn("CodIncIRRF_PDEmp")
                .Query.AddResultColumn("CodIncFGTS_PDEmp")
                ' The description is converted to NVARCHAR(MAX) because CONVERT to NVARCHAR with
                ' no length stops at 30 characters. The short eSocial code can take that default.
                .Query.AddResultExpression("convert(NVARCHAR,CINSS.CodESocial_tces) +  ' - ' +  convert(NVARCHAR(MAX),CINSS.Descricao_tces)  AS CodIncINSS_PD")
                .Query.AddResultExpression("convert(NVARCHAR,CIRRF.CodESocial_tces) +  ' - ' +  convert(NVARCHAR(MAX),CIRRF.Descricao_tces)  AS CodIncIRRF_PD")
                .Query.AddResultExpression("convert(NVARCHAR,CFGTS.CodESocial_tces) +  ' - ' +  convert(NVARCHAR(MAX),CFGTS.Descricao_tces)  AS CodIncFGTS_PD")
                .Query.AddResultColumn("DataInicio_PDEmp")
                .Query.AddResultColumn("DataTermino_PDEmp")
                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")
                .Query.AddResultColumn("Desc_emp")

                ' Person data comes through CodPesFav_PDEmp, so Cod_pes and Nome_pes in the result
                ' describe that linked person.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.rightJoin)
                .Joins("Pessoas").CodPesFav_PDEmp.JoinColumn = "Cod_pes"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.innerJoin)
                .Joins("Empresas").CodEmp_PDEmp.JoinColumn = "Codigo_emp"

                ' ProcessoESocial is joined three times under the aliases PINSS, PFGTS and PIRRF,
                ' each matched on a different process-number column. The expressions above name
                ' these aliases, so a renamed alias must be changed in both places. The last
                ' argument is False where a table name is passed and True below where SELECT text
                ' is passed.
                Dim joinProcINSS As String = "ProcessoESocial"
                .Joins.Add(joinProcINSS, "PINSS", JoinParameter.enumJoinType.rightJoin, False)
                .Joins("PINSS").NumProcINSS_PDEmp.JoinColumn = "Numero_proce"

                Dim joinProcFGTS As String = "ProcessoESocial"
                .Joins.Add(joinProcFGTS, "PFGTS", JoinParameter.enumJoinType.rightJoin, False)
                .Joins("PFGTS").NumProcFGTS_PDEmp.JoinColumn = "Numero_proce"

                Dim joinProcIRRF As String = "ProcessoESocial"
                .Joins.Add(joinProcIRRF, "PIRRF", JoinParameter.enumJoinType.rightJoin, False)
                .Joins("PIRRF").NumProcIRRF_PDEmp.JoinColumn = "Numero_proce"

                ' Only the Tipo_tces of one incidence kind is kept in each subquery. The join
                ' matches on CodESocial_tces alone, so without this filter a code that appears
                ' under several types could match several rows and repeat history rows.
                Dim joinCodINSS As String = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
                .Joins.Add(joinCodINSS, "CINSS", JoinParameter.enumJoinType.rightJoin, True)
                .Joins("CINSS").CodIncINSS_PDEmp.JoinColumn = "CodESocial_tces"

                Dim joinCodIRRF As String = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
                .Joins.Add(joinCodIRRF, "CIRRF", JoinParameter.enumJoinType.rightJoin, True)
                .Joins("CIRRF").CodIncIRRF_PDEmp.JoinColumn = "CodESocial_tces"

                Dim joinCodFGTS As String = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
                .Joins.Add(joinCodFGTS, "CFGTS", JoinParameter.enumJoinType.rightJoin, True)
                .Joins("CFGTS").CodIncFGTS_PDEmp.JoinColumn = "CodESocial_tces"

                ' VB treats Nothing as equal to "", so a Nothing company code also skips this
                ' filter and returns rows for every company.
                If codigoEmpresa <> "" Then
                    .Where.CodEmp_PDEmp.[Operator] = WhereParameter.Operand.Equal
                    .Where.CodEmp_PDEmp.Value = codigoEmpresa
                End If
                If codProvDesc <> "" Then
                    .Where.CodProvDesc_PDEmp.[Operator] = WhereParameter.Operand.Equal
                    .Where.CodProvDesc_PDEmp.Value = codProvDesc
                End If

                ' The history type is always filtered, unlike company and code, which are
                ' optional.
                .Where.TipoHistorico_PDEmp.[Operator] = WhereParameter.Operand.Equal
                .Where.TipoHistorico_PDEmp.Value = tipoHistorico

                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                ' Rows come back ordered by Num_PDEmp descending, so the newest history entry is
                ' first.
                .Query.Load("AND")

            End With

            ConsultarHistProvDescEmpresasPorTipoHistorico = histProvDescEmp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads one history row by its Num_PDEmp key with all of its columns, plus company, person,
    ''' accounting and due-type descriptions.
    ''' </summary>
    Public Function ConsultarHistProvDescEmpresaPorChave(ByVal numero As Integer) As HistoricoProvDescEmp
        Dim tabelaPDEmp As New HistoricoProvDescEmp
        Try
            With tabelaPDEmp
                .Query.AddResultExpression("HistoricoProvDescEmp.*")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")
                ' CapEstorno is a second alias of the Cap table (joined below through
                ' CapEstorno_PDEmp), and this expression turns it into a "code - description"
                ' label.
                .Query.AddResultExpression("convert(NVARCHAR,CapEstorno.Codigo_cger) +  ' - ' +  convert(NVARCHAR,CapEstorno.Desc_cger) AS CapEstorno_Desc")


                .Joins.Add("Pessoas", JoinParameter.enumJoinType.rightJoin)
                .Joins("Pessoas").CodPesFav_PDEmp.JoinColumn = "Cod_pes"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.innerJoin)
                .Joins("Empresas").CodEmp_PDEmp.JoinColumn = "Codigo_emp"

                ' The first Cap join goes through Cap_PDEmp and adds Desc_cger from the joined
                ' table. The second join uses the alias so the two Cap rows do not clash.
                .Joins.Add("Cap", JoinParameter.enumJoinType.rightJoin)
                .Joins("Cap").Cap_PDEmp.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger")

                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.rightJoin, False)
                .Joins("CapEstorno").CapEstorno_PDEmp.JoinColumn = "Codigo_cger"

                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.rightJoin)
                .Joins("TipoVenc").CodTv_PDEmp.JoinColumn = "Cod_tv"
                .Joins("TipoVenc").AddResultColumn("Descr_tv")

                ' Only the value is set here and the operator keeps its default, the same pattern
                ' the methods below use for their equality filters.
                .Where.Num_PDEmp.Value = numero
                .Query.Load("AND")

            End With
            ConsultarHistProvDescEmpresaPorChave = tabelaPDEmp

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the newest row of type 0 for this company and code whose start of validity equals
    ''' dtDataInicio exactly and whose Acao_PDEmp is not 3. The result is the loaded object itself,
    ''' so the caller must check RowCount, because an empty result does not give Nothing.
    ''' </summary>
    Public Function ConsultarHistProvDescEmpresaESocialPorDataInicioValidade(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal dtDataInicio As Date) As HistoricoProvDescEmp
        Dim histProvDesc As New HistoricoProvDescEmp
        Try
            With histProvDesc
                .Query.Top = 1
                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc
                .Where.InicioValidade_PDEmp.Value = dtDataInicio

                ' The history type is fixed at 0 here and is not taken as a parameter.
                .Where.TipoHistorico_PDEmp.Value = 0
                .Where.Acao_PDEmp.Value = 3
                .Where.Acao_PDEmp.Operator = WhereParameter.Operand.NotEqual

                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            ConsultarHistProvDescEmpresaESocialPorDataInicioValidade = histProvDesc

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same as ConsultarUltimoHistoricoProvDescEmp with the history type fixed at 0.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoESocialProvDescEmpresa(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer) As HistoricoProvDescEmpInfo
        Try

            Dim histProvDescEmp As New HistoricoProvDescEmp
            With histProvDescEmp
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc
                .Where.TipoHistorico_PDEmp.Value = 0
                .Query.Load("AND")
                ' The RowCount check means no match gives Nothing rather than a GetInfoData read
                ' over an empty set.
                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Among rows starting on or after dataInicio, returns the one with the highest Num_PDEmp, not
    ''' the one with the earliest or latest DataInicio. For example, if Num 7 starts after
    ''' dataInicio and Num 9 starts on it, Num 9 is returned.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescEmpresaPorDataInicio(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal tipoHistorico As Byte, ByVal dataInicio As Date) As HistoricoProvDescEmpInfo
        Try

            Dim histProvDescEmp As New HistoricoProvDescEmp
            With histProvDescEmp
                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc
                .Where.TipoHistorico_PDEmp.Value = tipoHistorico
                .Where.DataInicio_PDEmp.Operator = WhereParameter.Operand.GreaterThanOrEqual
                .Where.DataInicio_PDEmp.Value = dataInicio
                ' Only the most recently recorded matching row is loaded, and GetInfoData reads
                ' that row.
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses a strict LessThan, so a row starting exactly on dataInicio is left out here but found
    ''' by the method above. Together the two methods split the rows at that date with no overlap.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescEmpresaAnteriorDataInicio(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal tipoHistorico As Byte, ByVal dataInicio As Date) As HistoricoProvDescEmpInfo
        Try

            Dim histProvDescEmp As New HistoricoProvDescEmp
            With histProvDescEmp
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc
                .Where.TipoHistorico_PDEmp.Value = tipoHistorico
                .Where.DataInicio_PDEmp.Operator = WhereParameter.Operand.LessThan
                .Where.DataInicio_PDEmp.Value = dataInicio
                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' General form of the latest-history lookups: newest row for a company, a code and any given
    ''' history type, or Nothing.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescEmp(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal tipoHistorico As Byte) As HistoricoProvDescEmpInfo

        Try
            Dim hitProvDescEmp As New HistoricoProvDescEmp
            With hitProvDescEmp
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc
                .Where.TipoHistorico_PDEmp.Value = tipoHistorico
                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Like ConsultarUltimoHistoricoESocialProvDescEmpresa, but rows whose Acao_PDEmp is 3 are left
    ''' out, so an older row can be returned when the newest one has that action.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescEmpresaESocialSemExcluidos(ByVal NumeroProvDesc As Integer, ByVal CodigoEmpresa As Integer) As HistoricoProvDescEmpInfo
        Try
            Dim hitProvDescEmp As New HistoricoProvDescEmp

            With hitProvDescEmp
                .Query.Top = 1

                .Query.AddOrderBy("Num_PDEmp", WhereParameter.Dir.DESC)
                .Where.CodEmp_PDEmp.Value = CodigoEmpresa
                ' The code is an Integer here but a String in other methods. Option Strict Off
                ' lets either be assigned to the same Where value.
                .Where.CodProvDesc_PDEmp.Value = NumeroProvDesc
                .Where.TipoHistorico_PDEmp.Value = 0
                .Where.Acao_PDEmp.Value = 3
                .Where.Acao_PDEmp.Operator = WhereParameter.Operand.NotEqual
                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every row for this code and history type across all companies, with no Top limit and
    ''' no company filter.
    ''' </summary>
    Public Function ConsultarHistProvDescEmpPorProvDescETipoHistorico(ByVal codigoProvDesc As Integer, ByVal tipoHistorico As Byte) As HistoricoProvDescEmp

        Try
            Dim histProvDescEmp As New HistoricoProvDescEmp
            With histProvDescEmp
                .Where.CodProvDesc_PDEmp.Value = codigoProvDesc
                .Where.TipoHistorico_PDEmp.Value = tipoHistorico

                ' No AddOrderBy is set, so row order is left to the database and callers should
                ' not rely on it.
                .Query.Load("AND")
            End With
            ConsultarHistProvDescEmpPorProvDescETipoHistorico = histProvDescEmp

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
