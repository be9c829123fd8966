' Builds and runs data-layer queries over earning and deduction records and the tables that depend
' on them. Each Consultar method creates its own entity collection, sets equality filters on it,
' runs it with Query.Load("AND") so the filters are combined with AND, and returns the loaded
' collection. VerificarSeExisteRubricaGeralEmpresaFuncionario picks one of three lookups by which
' keys are positive and turns the row count into a Boolean. MontaQueryProvDescFunc only configures
' result columns and never loads, so its caller must finish and run the query. No state is shared
' between methods, since each call works on a new collection.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca

Partial Public Class GerProventoDesconto
#Region "Métodos de Consulta"

#Region "Método de montagem de query rasa"
    ''' <summary>
    ''' Renames every _PDFunc column to the matching _PD name so the result reads under the shorter
    ''' names. The expressions below reference aliases PINSS, PFGTS, PIRRF and PES and the table
    ''' Pessoas, none of which is joined here, so a caller must add those joins and any filters
    ''' before calling Load.
    ''' </summary>
    Private Function MontaQueryProvDescFunc() As ProvDescFunc
        Dim colProvDescFunc As New ProvDescFunc
        Dim esProvDescFunc As BusinessEntity


        Try


            ' Both variables point to the same object, so columns added through the BusinessEntity
            ' reference are present on the ProvDescFunc that is returned.
            esProvDescFunc = colProvDescFunc

            esProvDescFunc.Query.AddResultColumn("CodProvDesc_PDFunc", "CodProvDesc_PD")
            esProvDescFunc.Query.AddResultColumn("NumCapRH_PDFunc", "NumCapRH_PD")
            esProvDescFunc.Query.AddResultColumn("CodEmp_PDFunc", "CodEmp_PD")
            esProvDescFunc.Query.AddResultColumn("Descricao_PDFunc", "Descricao_PD")
            esProvDescFunc.Query.AddResultColumn("Tipo_PDFunc", "Tipo_PD")
            esProvDescFunc.Query.AddResultColumn("TipoCalculo_PDFunc", "TipoCalculo_PD")
            esProvDescFunc.Query.AddResultColumn("QtdeValor_PDFunc", "QtdeValor_PD")
            esProvDescFunc.Query.AddResultColumn("Porcentual_PDFunc", "Porcentual_PD")
            esProvDescFunc.Query.AddResultColumn("BaseCalculo_PDFunc", "BaseCalculo_PD")
            esProvDescFunc.Query.AddResultColumn("HoraExtraDSR_PDFunc", "HoraExtraDSR_PD")
            esProvDescFunc.Query.AddResultColumn("PorcDSR_PDFunc", "PorcDSR_PD")
            esProvDescFunc.Query.AddResultColumn("RAIS_PDFunc", "RAIS_PD")
            esProvDescFunc.Query.AddResultColumn("CategDirf_PDFunc", "CategDirf_PD")
            esProvDescFunc.Query.AddResultColumn("Rescisao_PDFunc", "Rescisao_PD")
            esProvDescFunc.Query.AddResultColumn("Irrf_PDFunc", "Irrf_PD")
            esProvDescFunc.Query.AddResultColumn("Inss_PDFunc", "Inss_PD")
            esProvDescFunc.Query.AddResultColumn("Fgts_PDFunc", "Fgts_PD")
            esProvDescFunc.Query.AddResultColumn("DecTerceiro_PDFunc", "DecTerceiro_PD")
            esProvDescFunc.Query.AddResultColumn("Ferias_PDFunc", "Ferias_PD")
            esProvDescFunc.Query.AddResultColumn("PensaoAl_PDFunc", "PensaoAl_PD")
            esProvDescFunc.Query.AddResultColumn("ContSindical_PDFunc", "ContSindical_PD")
            esProvDescFunc.Query.AddResultColumn("BaseAdtoQuinz_PDFunc", "BaseAdtoQuinz_PD")
            esProvDescFunc.Query.AddResultColumn("AtInat_PDFunc", "AtInat_PD")
            esProvDescFunc.Query.AddResultColumn("VerbaIrrf_PDFunc", "VerbaIrrf_PD")
            esProvDescFunc.Query.AddResultColumn("VerbaDec_PDFunc", "VerbaDec_PD")
            esProvDescFunc.Query.AddResultColumn("VerbaInss_PDFunc", "VerbaInss_PD")
            esProvDescFunc.Query.AddResultColumn("Fixo_PDFunc", "Fixo_PD")
            esProvDescFunc.Query.AddResultColumn("ValorLimite_PDFunc", "ValorLimite_PD")
            esProvDescFunc.Query.AddResultColumn("ValorExterno_PDFunc", "ValorExterno_PD")
            esProvDescFunc.Query.AddResultColumn("Instituto_PDFunc", "Instituto_PD")
            esProvDescFunc.Query.AddResultColumn("UsrCad_PDFunc", "UsrCad_PD")
            esProvDescFunc.Query.AddResultColumn("DataCad_PDFunc", "DataCad_PD")
            esProvDescFunc.Query.AddResultColumn("CodEntidade_PDFunc", "CodEntidade_PD")
            esProvDescFunc.Query.AddResultColumn("Cap_PDFunc", "Cap_PD")
            esProvDescFunc.Query.AddResultColumn("IncImp_PDFunc", "IncImp_PD")
            esProvDescFunc.Query.AddResultColumn("UsrAlt_PDFunc", "UsrAlt_PD")
            esProvDescFunc.Query.AddResultColumn("DataAlt_PDFunc", "DataAlt_PD")
            esProvDescFunc.Query.AddResultColumn("Retencao_PDFunc", "Retencao_PD")
            esProvDescFunc.Query.AddResultColumn("CodTv_PDFunc", "CodTv_PD")
            esProvDescFunc.Query.AddResultColumn("CodPesFav_PDFunc", "CodPesFav_PD")
            esProvDescFunc.Query.AddResultColumn("ChequeNominal_PDFunc", "ChequeNominal_PD")
            esProvDescFunc.Query.AddResultColumn("DiasTrab_PDFunc", "DiasTrab_PD")
            esProvDescFunc.Query.AddResultColumn("CodEventoRes_PDFunc", "CodEventoRes_PD")
            esProvDescFunc.Query.AddResultColumn("Anexos_PDFunc", "Anexos_PD")
            esProvDescFunc.Query.AddResultColumn("Salario_PDFunc", "Salario_PD")
            esProvDescFunc.Query.AddResultColumn("VerbaIrrfPlr_PDFunc", "VerbaIrrfPlr_PD")
            esProvDescFunc.Query.AddResultColumn("DiasHoras_PDFunc", "DiasHoras_PD")
            esProvDescFunc.Query.AddResultColumn("ExtensaoDecisao_PDFunc", "ExtensaoDecisao_PD")
            esProvDescFunc.Query.AddResultColumn("InicioValidade_PDFunc", "InicioValidade_PD")
            esProvDescFunc.Query.AddResultColumn("TerminoValidade_PDFunc", "TerminoValidade_PD")
            esProvDescFunc.Query.AddResultColumn("DiasTrabDescFolha_PDFunc", "DiasTrabDescFolha_PD")
            esProvDescFunc.Query.AddResultColumn("DiasTrabDescAdiant_PDFunc", "DiasTrabDescAdiant_PD")
            esProvDescFunc.Query.AddResultColumn("DiasTrabDescRescisao_PDFunc", "DiasTrabDescRescisao_PD")
            esProvDescFunc.Query.AddResultColumn("CapEstorno_PDFunc", "CapEstorno_PD")
            esProvDescFunc.Query.AddResultColumn("Observacao_PDFunc", "Observacao_PD")
            esProvDescFunc.Query.AddResultColumn("CodEventoPonto_PDFunc", "CodEventoPonto_PD")
            esProvDescFunc.Query.AddResultColumn("Natureza_PDFunc", "Natureza_PD")
            ' These three columns get no alias and keep their _PDFunc names, while the three
            ' expressions that follow produce the formatted _PD values, so both forms reach the
            ' result.
            esProvDescFunc.Query.AddResultColumn("NumProcINSS_PDFunc")
            esProvDescFunc.Query.AddResultColumn("NumProcIRRF_PDFunc")
            esProvDescFunc.Query.AddResultColumn("NumProcFGTS_PDFunc")
            ' Joins number, type, process number and start date with " - ", and style 103 gives
            ' dd/mm/yyyy. For example, 7, 1, 123 and a date of 5 March yield "7 - 1 - 123 -
            ' 05/03/yyyy". Under SQL Server's default null handling, one NULL part makes the whole
            ' string NULL.
            esProvDescFunc.Query.AddResultExpression("convert(NVARCHAR,PINSS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PINSS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PINSS.NumProc_proce) + ' - ' + convert(NVARCHAR,PINSS.DataIniValidade_proce, 103) AS NumProcINSS_PD")
            esProvDescFunc.Query.AddResultExpression("convert(NVARCHAR,PFGTS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PFGTS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.NumProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.DataIniValidade_proce, 103) AS NumProcFGTS_PD")
            esProvDescFunc.Query.AddResultExpression("convert(NVARCHAR,PIRRF.Numero_proce) +  ' - ' +  convert(NVARCHAR,PIRRF.TipoProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.NumProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.DataIniValidade_proce, 103) AS NumProcIRRF_PD")
            esProvDescFunc.Query.AddResultColumn("CodIncINSS_PDFunc", "CodIncINSS_PD")
            esProvDescFunc.Query.AddResultColumn("CodIncIRRF_PDFunc", "CodIncIRRF_PD")
            esProvDescFunc.Query.AddResultColumn("CodIncFGTS_PDFunc", "CodIncFGTS_PD")
            esProvDescFunc.Query.AddResultColumn("Alocacao_PDFunc", "Alocacao_PD")
            esProvDescFunc.Query.AddResultColumn("AlocacaoDiasTrabDesc_PDFunc", "AlocacaoDiasTrabDesc_PD")
            ' The employee's name and code come from the PES alias and are renamed, while the two
            ' Pessoas columns below keep their own names. This lets two different person rows sit
            ' in one result.
            esProvDescFunc.Query.AddResultExpression("PES.Nome_pes", "Nome_Funcionario")
            esProvDescFunc.Query.AddResultExpression("PES.Cod_pes", "Cod_Funcionario")
            esProvDescFunc.Query.AddResultExpression("Pessoas.Cod_pes")
            esProvDescFunc.Query.AddResultExpression("Pessoas.Nome_pes")
            Return colProvDescFunc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Métodos de Consultas de Provento e Desconto do Funcionário"

    ''' <summary>
    ''' Loads records with favored person, employee, company, due type and two Cap lookups joined
    ''' in. Each filter is applied only when its argument is positive, so passing 0 for all three
    ''' loads every row that survives the inner joins.
    ''' </summary>
    Public Function ConsultarProventosDescontosFuncionarioPorChave(ByVal codProvDesc_PD As Integer, codigoFuncionario As Integer, codigoEmpresa As Integer) As ProvDescFunc
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas ProvDescFunc
        Dim colProvDescFuncObj As New ProvDescFunc

        Try

            With colProvDescFuncObj
                ' CAP.* takes every column of the Cap join added further down, next to all columns
                ' of the main table.
                .Query.AddResultExpression("ProvDescFunc.*")
                .Query.AddResultExpression("CAP.*")
                .Query.AddResultColumn("Descr_tv")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultExpression("PES.Nome_pes", "Nome_Funcionario")
                .Query.AddResultExpression("CapacitacaoRH.Num_CapRH")
                ' Builds "code - description" from the second Cap join, for example 12 and
                ' "Estorno" give "12 - Estorno". It is NULL when that left join finds no match.
                .Query.AddResultExpression("convert(NVARCHAR,CapEstorno.Codigo_cger) +  ' - ' +  convert(NVARCHAR,CapEstorno.Desc_cger) AS CapEstorno_Desc")
                'Query em cima da Capacitação para pegar o Funcionário e o Nome dele
                .Query.AddResultExpression("CapacitacaoRH.CodPes_CapRH", "Codigo_Funcionario")
                ' These columns come from the left join on the favored person, so they are NULL
                ' when CodPesFav_PDFunc matches no Pessoas row.
                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")

                'Join do favorecido para Pessoas
                '------------------------------------------------------------------------------------------------------------------------------------------------------------------------

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)

                ' A left join keeps records that have no favored person.
                .Joins("Pessoas").CodPesFav_PDFunc.JoinColumn = "Cod_pes"

                'Join para CapacitacaoRH
                '------------------------------------------------------------------------------------------------------------------------------------------------------------------------
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                ' An inner join drops any record whose NumCapRH_PDFunc has no CapacitacaoRH row.
                ' The PES join below also depends on this join being added first.
                .Joins("CapacitacaoRH").NumCapRH_PDFunc.JoinColumn = "Num_CapRH"

                ' Inner join that supplies Desc_emp, so records whose company code matches no
                ' Empresas row are left out.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").CodEmp_PDFunc.JoinColumn = "Codigo_emp"

                ' Pessoas is already joined for the favored person, so the employee's person row
                ' needs the PES alias. It is joined through CapacitacaoRH.CodPes_CapRH rather than
                ' a column of the main table.
                .Joins.Add("Pessoas", "PES", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("PES").AddJoinCondition(colProvDescFuncObj.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                'Join TipoVenc
                '------------------------------------------------------------------------------------------------------------------------------------------------------------------------
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.LeftJoin)
                ' Left join on due type, so a record with no due type keeps Descr_tv as NULL.
                .Joins("TipoVenc").CodTv_PDFunc.JoinColumn = "Cod_tv"
                .Joins("TipoVenc").AddResultColumn("Descr_tv")

                'Join para Cap
                '------------------------------------------------------------------------------------------------------------------------------------------------------------------------
                .Joins.Add("Cap", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cap").Cap_PDFunc.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger")

                ' Second join to Cap under the alias CapEstorno, matched on CapEstorno_PDFunc
                ' instead of Cap_PDFunc.
                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("CapEstorno").CapEstorno_PDFunc.JoinColumn = "Codigo_cger"

                ' The employee filter is compared with NumCapRH_PDFunc, so callers pass the
                ' CapacitacaoRH number here, not the person code.
                If codigoFuncionario > 0 Then
                    'Se passar codFunc, mostra as ProvDescFunc (PD_Func) daquele funcionario
                    .Where.NumCapRH_PDFunc.Value = codigoFuncionario
                End If

                If codProvDesc_PD > 0 Then
                    'Se passar codProvDesc, modifica o Where para pegar do codigo do proventoDesconto
                    .Where.CodProvDesc_PDFunc.Value = codProvDesc_PD
                End If

                If codigoEmpresa > 0 Then
                    'Se passar codigoEmpresa, filtra pela empresa
                    .Where.CodEmp_PDFunc.Value = codigoEmpresa
                End If

                ' The query runs here. Only the Where values set above take part, combined with
                ' AND.
                .Query.Load("AND")
            End With

            Return colProvDescFuncObj

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same optional positive-key filters as the joined lookup above, but with no joins or extra
    ''' columns. Records without a matching CapacitacaoRH or company row are therefore still
    ''' returned.
    ''' </summary>
    Public Function ConsultarProvDescFuncPorChave(ByVal codProvDesc As Integer, codigoFuncionario As Integer, codigoEmpresa As Integer) As ProvDescFunc
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas ProvDescFunc
        Dim colProvDescFuncObj As New ProvDescFunc

        Try

            ' Monta o Where padrão na coleção de objetos.
            With colProvDescFuncObj


                If codigoFuncionario > 0 Then
                    'Se passar codFunc, mostra as ProvDescFunc (PD_Func) daquele funcionario
                    .Where.NumCapRH_PDFunc.Value = codigoFuncionario
                End If

                If codProvDesc > 0 Then
                    'Se passar codProvDesc, modifica o Where para pegar do codigo do proventoDesconto
                    .Where.CodProvDesc_PDFunc.Value = codProvDesc
                End If

                If codigoEmpresa > 0 Then
                    'Se passar codigoEmpresa, filtra pela empresa
                    .Where.CodEmp_PDFunc.Value = codigoEmpresa
                End If


                .Query.Load("AND")
            End With

            Return colProvDescFuncObj

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function VerificarSeExisteRubricaGeralEmpresaFuncionario(codigoRubrica As Short, codigoEmpresa As Short, numCapRh As Integer) As Boolean
        ' A Short compared with Nothing tests for 0. Returning Nothing from a Boolean function
        ' gives False, so rubric code 0 means "not found" without any query being run.
        If codigoRubrica = Nothing Then Return Nothing
        Dim colProvDescFunc As BusinessEntity

        ' The most specific positive key decides the lookup. For example, (5, 3, 0) checks the
        ' company level through ConsultarProvDescEmpPorChave(5, 3), and (5, 3, 40) checks the
        ' employee level with the company filter too.
        If numCapRh > 0 Then
            ' The Short arguments widen to Integer. A company code of 0 or less adds no company
            ' filter at this level.
            colProvDescFunc = ConsultarProvDescFuncPorChave(codigoRubrica, numCapRh, codigoEmpresa)
        ElseIf codigoEmpresa > 0 Then
            colProvDescFunc = ConsultarProvDescEmpPorChave(codigoRubrica, codigoEmpresa)
        Else
            colProvDescFunc = ConsultarProvDescGeraisPorChave(codigoRubrica)
        End If

        ' True as soon as the chosen lookup returned at least one row.
        Return colProvDescFunc.RowCount > 0
    End Function
    ''' <summary>
    ''' Unlike the key lookups, this filter is always applied, so a code of 0 searches for code 0
    ''' instead of loading everything.
    ''' </summary>
    Public Function ConsultarProvDescCalcMesPorProventoDesconto(ByVal codProvDesc As Integer) As ProvDescCalcMes
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas ProvDescCalcMes
        Dim colProvDescCalcMesObj As New ProvDescCalcMes

        Try

            ' Monta o Where padrão na coleção de objetos.
            With colProvDescCalcMesObj
                .Where.CodProvDesc_PDCM.Value = codProvDesc


                .Query.Load("AND")
            End With

            Return colProvDescCalcMesObj

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The filter on the code is always set, even for 0 or negative values.
    ''' </summary>
    Public Function ConsultarProvDescRescisaoPorProventoDesconto(ByVal codProvDesc As Integer) As ProvDescRescisao
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas ProvDescRescisao
        Dim colProvDescRescisaoObj As New ProvDescRescisao

        Try

            ' Monta o Where padrão na coleção de objetos.
            With colProvDescRescisaoObj
                .Where.CodProvDesc_PdRes.Value = codProvDesc

                .Query.Load("AND")
            End With

            Return colProvDescRescisaoObj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the records whose CodProvDesc_timo equals the given code, with the filter always
    ''' applied.
    ''' </summary>
    Public Function ConsultarEmprestimoFuncPorProventoDesconto(ByVal codProvDesc As Integer) As EmprestimoFunc
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas EmprestimoFunc
        Dim colEmprestimoFuncObj As New EmprestimoFunc

        Try
            ' Monta o Where padrão na coleção de objetos.
            With colEmprestimoFuncObj
                .Where.CodProvDesc_timo.Value = codProvDesc

                .Query.Load("AND")
            End With

            Return colEmprestimoFuncObj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the summed quantity for one employee, code and month, or 0 when nothing matches. For
    ''' example, movements of 2.0 and 1.5 return 3.5.
    ''' </summary>
    Public Function ConsultarQtdeMovFuncPorFuncionario(ByVal NumCapRH As Integer, CodProvDesc As Integer, MesMovimento As Date) As Double
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas MovFunc
        Dim fMovFunc As New MovFunc
        ' Starting at 0 gives the no-match result, because an empty filter leaves no group and so
        ' no row.
        Dim soma As Double = 0

        Try
            ' Monta o Where padrão na coleção de objetos.
            With fMovFunc
                ' The sum is aliased back to Qtde_MovF so the entity's Qtde_MovF property reads
                ' the total.
                .Query.AddResultExpression("SUM(Qtde_MovF)", "Qtde_MovF")
                .Query.AddResultColumn("NumCapRH_MovF")
                .Where.CodProvDesc_MovF.Value = CodProvDesc
                .Where.NumCapRH_MovF.Value = NumCapRH
                ' Equality on a Date, so the value passed must match the stored month value
                ' exactly, including any time part.
                .Where.MesMov_MovF.Value = MesMovimento
                ' The grouping is needed because NumCapRH_MovF is selected next to the aggregate.
                ' With that column fixed by the filter there is at most one group.
                .Query.AddGroupBy("NumCapRH_MovF")
                .Query.Load("AND")
                If .RowCount > 0 Then
                    soma = .Qtde_MovF
                End If
            End With

            Return soma
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every MovFunc row for the code across all employees and months, with no further
    ''' filter.
    ''' </summary>
    Public Function ConsultarMovFuncPorProventoDesconto(ByVal codProvDesc As Integer) As MovFunc
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas MovFunc
        Dim colMovFunc As New MovFunc

        Try
            ' Monta o Where padrão na coleção de objetos.
            With colMovFunc
                .Where.CodProvDesc_MovF.Value = codProvDesc

                .Query.Load("AND")
            End With

            Return colMovFunc

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads every FixaFunc row with this code. The filter is set unconditionally, as in the other
    ''' by-code lookups.
    ''' </summary>
    Public Function ConsultarFixaFuncPorProventoDesconto(ByVal codProvDesc As Integer) As FixaFunc
        ' Instancia o objeto do bgtcomp responsável por fazer query REAIS nas FixaFunc
        Dim colFixaFunc As New FixaFunc

        Try
            ' Monta o Where padrão na coleção de objetos.
            With colFixaFunc
                .Where.CodProvDesc_FF.Value = codProvDesc

                .Query.Load("AND")
            End With

            Return colFixaFunc

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region

End Class
