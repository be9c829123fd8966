' Checks and reads contract-execution tracking data for the GerAcompExecContrato class.
' ValidarAlteracaoDeUnidadeAcompanhada runs a parameterised SUM over AcServico for one exact key
' and refuses a typed quantity that would push the total above 1.
' ConsultarAcompanhamentosParaImpressao builds a joined query around AcompExecContrato, filtered
' by a pipe-separated key string, loads it and returns the loaded entity. NovoNumeroAc finds the
' highest Cod_aec for a company and contract and adds one. The methods share no state: each builds
' and loads its own query objects.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Reports success only when the quantity already recorded for this exact key plus QtdDigitada
    ''' stays at or below 1. For example, 0.6 recorded plus 0.3 typed gives 0.9 and passes, while
    ''' 0.6 plus 0.5 gives 1.1 and fails with the 100% message.
    ''' </summary>
    Public Function ValidarAlteracaoDeUnidadeAcompanhada(ByVal Empresa As Int32, _
ByVal Obra As String, _
ByVal Item As String, _
ByVal Servico As String, _
ByVal Produto As Int32, _
ByVal Contrato As Int32, _
ByVal NumPer As Integer, _
ByVal QtdDigitada As Double) As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao
        Dim strSQL As New StringBuilder
        ' Keys are the parameter objects whose Name values are written into the SQL below, so each
        ' placeholder must have a matching entry here.
        Dim listParams As New ListDictionary
        Dim rstResult As New UAUrecordset

        Try

            With listParams
                .Add(AcServico.Parameters.Empresa_acs, Empresa)
                .Add(AcServico.Parameters.Obra_acs, Obra)
                .Add(AcServico.Parameters.Item_acs, Item)
                .Add(AcServico.Parameters.Serv_acs, Servico)
                .Add(AcServico.Parameters.Prod_acs, Produto)
                .Add(AcServico.Parameters.Contrato_acs, Contrato)
                .Add(AcServico.Parameters.NumPer_acs, NumPer)
            End With

            With strSQL
                ' The sum is aliased to the column's own name so that the field can later be read
                ' back by AcServico.ColumnNames.Qtde_acs.
                .AppendFormat("SELECT SUM({0}) AS {0} ", AcServico.ColumnNames.Qtde_acs)
                .Append("FROM AcServico ")
                .AppendFormat("WHERE {0} = {1} AND ", AcServico.ColumnNames.Empresa_acs, AcServico.Parameters.Empresa_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Obra_acs, AcServico.Parameters.Obra_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Item_acs, AcServico.Parameters.Item_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Serv_acs, AcServico.Parameters.Serv_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Prod_acs, AcServico.Parameters.Prod_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Contrato_acs, AcServico.Parameters.Contrato_acs.Name)
                ' Only the last condition has no trailing AND, so the WHERE clause is closed
                ' correctly.
                .AppendFormat("{0} = {1} ", AcServico.ColumnNames.NumPer_acs, AcServico.Parameters.NumPer_acs.Name)

                Using AcServico As New AcServico
                    rstResult = AcServico.LoadSqlRecordset(strSQL.ToString(), listParams, System.Data.CommandType.Text)

                    ' If no row comes back, resultadoExec is returned with Sucesso and Mensagem
                    ' left untouched.
                    If rstResult.RecordCount > 0 Then

                        ' With no earlier records the sum is NULL, which Dbl reads as 0, so the typed
                        ' quantity alone must not exceed 1.
                        Dim qtdeAcompanhada As Double = MetodosGerais.Dbl(rstResult.Fields(AcServico.ColumnNames.Qtde_acs).Value)

                        ' The limit of 1 means quantities are compared as fractions of a whole
                        ' unit, and a total of exactly 1 is still accepted.
                        If qtdeAcompanhada + QtdDigitada <= 1 Then
                            resultadoExec.Sucesso = True
                        Else
                            resultadoExec.Sucesso = False
                            resultadoExec.Mensagem = "A unidade já foi acompanhada 100%."
                        End If

                    End If

                End Using

            End With

            Return resultadoExec

        Catch ex As Exception

            ' The bare Throw rethrows the exception with its original stack trace.
            Throw

        Finally
            ' These steps only clear local references; they run after the return value has already
            ' been evaluated.
            If (strSQL IsNot Nothing) Then
                strSQL = Nothing
            End If

            If (listParams IsNot Nothing) Then
                listParams = Nothing
            End If

            If (rstResult IsNot Nothing) Then
                rstResult = Nothing
            End If
        End Try

    End Function


    ''' <summary>
    ''' Builds one query with computed description columns and six joins, filtered either by the
    ''' full "empresa|contrato|cod" key or by empresa plus "contrato|cod". It returns the loaded
    ''' AcompExecContrato entity.
    ''' </summary>
    Public Function ConsultarAcompanhamentosParaImpressao(empresa As Int16, numContratoCodAcomp As String, Optional numEmpresaContratoCodAcomp As String = "") As AcompExecContrato


        Dim FuncaoParam As String = String.Empty

        Try

            Using Acomp As New AcompExecContrato()

                ' The CASE yields an empty description when the row has no structure item code,
                ' instead of a value from the left join.
                FuncaoParam = String.Format("CASE WHEN {0} IS NULL THEN '' ELSE {1} END", AcompExecContrato.ColumnNames.CodItem_aec, ItensDeEstrutura.ColumnNames.Desc_cger)
                Acomp.Query.AddResultExpression(FuncaoParam, "Desc_cger")

                ' The CAST is needed because the numeric person code is joined to the name with +,
                ' which gives text such as "15 - " followed by the name.
                FuncaoParam = String.Format("(CAST({0} AS VARCHAR) + ' - ' + {1})", Contratos.ColumnNames.CodPes_cont, Pessoas.ColumnNames.Nome_pes)
                Acomp.Query.AddResultExpression(FuncaoParam, "Nome_pes")

                FuncaoParam = String.Format("CASE WHEN {0} IS NULL THEN '' ELSE ({0} + ' - ' + {1}) END", Contratos.ColumnNames.Obra_cont, Obras.ColumnNames.Descr_obr)
                Acomp.Query.AddResultExpression(FuncaoParam, "Descr_obr")

                ' Maps TipoServMat_Cont to a report title: 0 gives service, 1 gives material, and
                ' any other value, including NULL, falls through to the material-and-service
                ' title.
                FuncaoParam = String.Format("CASE WHEN {0} = 0 THEN '{1}' ELSE CASE WHEN {0} = 1 THEN '{2}' ELSE '{3}' END END",
                                            Contratos.ColumnNames.TipoServMat_Cont, "ACOMPANHAMENTO DE EXECUÇÃO DE CONTRATO DE SERVIÇO",
                                                                                    "ACOMPANHAMENTO DE EXECUÇÃO DE CONTRATO DE MATERIAL",
                                                                                    "ACOMPANHAMENTO DE EXECUÇÃO DE CONTRATO DE MATERIAL E SERVIÇO")

                Acomp.Query.AddResultExpression(FuncaoParam, "DescrTipoServMat_Cont")


                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Contrato_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Cod_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Serv_aec)

                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.DtInicio_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.DtFim_aec)

                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Porc_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Qtde_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Etapa_aec)
                Acomp.Query.AddResultColumn(AcompExecContrato.ColumnNames.Obs_aec)

                ' Inner joins on contract, contract item and company drop any tracking row that
                ' has no match in those tables.
                Acomp.Joins.Add(Contratos.TablesNames.Contratos, JoinParameter.enumJoinType.Inner)
                Acomp.Joins(Contratos.TablesNames.Contratos).Empresa_aec.JoinColumn = Contratos.ColumnNames.Empresa_cont
                Acomp.Joins(Contratos.TablesNames.Contratos).Contrato_aec.JoinColumn = Contratos.ColumnNames.Cod_cont

                Acomp.Joins.Add(ItensContrato.TablesNames.ItensContrato, JoinParameter.enumJoinType.Inner)
                Acomp.Joins(ItensContrato.TablesNames.ItensContrato).Empresa_aec.JoinColumn = ItensContrato.ColumnNames.Empresa_itens
                Acomp.Joins(ItensContrato.TablesNames.ItensContrato).Contrato_aec.JoinColumn = ItensContrato.ColumnNames.Contrato_itens
                Acomp.Joins(ItensContrato.TablesNames.ItensContrato).Serv_aec.JoinColumn = ItensContrato.ColumnNames.Serv_itens
                Acomp.Joins(ItensContrato.TablesNames.ItensContrato).Item_aec.JoinColumn = ItensContrato.ColumnNames.Item_itens
                Acomp.Joins(ItensContrato.TablesNames.ItensContrato).AddResultColumn(ItensContrato.ColumnNames.Descr_itens)

                Acomp.Joins.Add(Empresas.TablesNames.Empresas, JoinParameter.enumJoinType.Inner)
                Acomp.Joins(Empresas.TablesNames.Empresas).Empresa_aec.JoinColumn = Empresas.ColumnNames.Codigo_emp
                Acomp.Joins(Empresas.TablesNames.Empresas).AddResultColumn(Empresas.ColumnNames.Desc_emp)

                Acomp.Joins.Add(Obras.TablesNames.Obras, JoinParameter.enumJoinType.Inner)
                ' The Obras join is matched on Contratos columns (Obra_cont, Empresa_cont), not on
                ' AcompExecContrato columns.
                Acomp.Joins(Obras.TablesNames.Obras).AddJoinCondition(Acomp.Joins(Contratos.TablesNames.Contratos), Contratos.Parameters.Obra_cont, Operand.Equal).JoinColumn = Obras.ColumnNames.Cod_obr
                Acomp.Joins(Obras.TablesNames.Obras).AddJoinCondition(Acomp.Joins(Contratos.TablesNames.Contratos), Contratos.Parameters.Empresa_cont, Operand.Equal).JoinColumn = Obras.ColumnNames.Empresa_obr

                ' Left joins keep rows that have no person or structure item; their columns then
                ' come back NULL, which the CASE expressions above handle.
                Acomp.Joins.Add(Pessoas.TablesNames.Pessoas, JoinParameter.enumJoinType.Left)
                Acomp.Joins(Pessoas.TablesNames.Pessoas).AddJoinCondition(Acomp.Joins(Contratos.TablesNames.Contratos), Contratos.Parameters.CodPes_cont, Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes

                Acomp.Joins.Add(ItensDeEstrutura.TablesNames.ItensDeEstrutura, JoinParameter.enumJoinType.Left)
                Acomp.Joins(ItensDeEstrutura.TablesNames.ItensDeEstrutura).CodItem_aec.JoinColumn = ItensDeEstrutura.ColumnNames.Codigo_cger

                ' With a full key such as "1|250|3", the query is matched on company, contract and
                ' code. Otherwise the empresa argument filters the contract's company and
                ' numContratoCodAcomp is matched as "250|3".
                If numEmpresaContratoCodAcomp <> "" Then

                    FuncaoParam = String.Format("CAST({0} AS VARCHAR) + '|' + CAST({1} AS VARCHAR)  + '|' + CAST({2} AS VARCHAR)",
                                               AcompExecContrato.ColumnNames.Empresa_aec, AcompExecContrato.ColumnNames.Contrato_aec, AcompExecContrato.ColumnNames.Cod_aec)

                    Acomp.Query.AddWhereParemeter(WhereParameter.Conj.AND_,
                                                    FuncaoParam,
                                                    SqlDbType.VarChar, Operand.EqualExpression,
                                                    numEmpresaContratoCodAcomp)

                Else

                    ' A temporary Contratos instance is used only to build the Empresa_cont where
                    ' parameter; the filter applies to the joined contract's company.
                    Using Contratos As New Contratos
                        Contratos.Where.Empresa_cont.Value = empresa
                        Acomp.Query.AddWhereParemeter(Contratos.Where.Empresa_cont)
                    End Using

                    FuncaoParam = String.Format("CAST({0} AS VARCHAR) + '|' + CAST({1} AS VARCHAR)",
                                                AcompExecContrato.ColumnNames.Contrato_aec, AcompExecContrato.ColumnNames.Cod_aec)

                    Acomp.Query.AddWhereParemeter(WhereParameter.Conj.AND_,
                                                    FuncaoParam,
                                                    SqlDbType.VarChar, Operand.EqualExpression,
                                                    numContratoCodAcomp)

                End If

                ' The rows are sorted by contract and then by tracking code.
                Acomp.Query.AddOrderBy(AcompExecContrato.ColumnNames.Contrato_aec, WhereParameter.Dir.ASC)
                Acomp.Query.AddOrderBy(AcompExecContrato.ColumnNames.Cod_aec, WhereParameter.Dir.ASC)
                Acomp.Query.Load()

                Return Acomp

            End Using

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the next tracking number for the contract: the current maximum Cod_aec plus one. For
    ''' example, a maximum of 7 gives 8.
    ''' </summary>
    Public Function NovoNumeroAc(ByVal Empresa_aec As Short, ByVal Contrato_aec As Integer) As Integer

        Dim Resultado As Integer

        Try
            Dim AcompExecContrato As New AcompExecContrato
            ' MAX is aliased as NovoAc so that the value can be read by that name after loading.
            AcompExecContrato.Aggregate.Cod_aec.Function = AggregateParameter.Func.Maximum
            AcompExecContrato.Aggregate.Cod_aec.Alias = "NovoAc"

            ' The company and contract filters together make the numbering sequence separate for
            ' each contract.
            AcompExecContrato.Where.Empresa_aec.Value = Empresa_aec
            AcompExecContrato.Where.Contrato_aec.Value = Contrato_aec

            AcompExecContrato.Query.Load()

            If AcompExecContrato.RowCount > 0 Then

                ' The loaded maximum is passed through ValC, incremented and converted with CInt.
                Resultado = CInt(ValC(AcompExecContrato.DefaultView.Fields("NovoAc").Value) + 1)

            Else
                ' When the query returns no row, numbering starts at 1.
                Resultado = 1

            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try


    End Function

End Class 'GerAcompExecContrato
