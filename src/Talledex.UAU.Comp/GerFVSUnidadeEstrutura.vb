' Manages FVS unit records (FVSUnidade) and their structure rows (FVSUnidadeEstrutura): it writes
' origin and approval changes as parameterized UPDATE statements, loads rows by key or by filter,
' upserts and deletes structure rows, and decides whether an approval change is allowed.
' FvsUnidadeEstruturaValidaParaAprovacao is the decision path: it calls
' StatusFvsUnidadeEstruturaPermiteAprovacao to look for unapproved structures,
' ConsultarAprovacaoFvsUnidadeEstrutura to read the current flags, and GerFVS.FVSAprovada for the
' FVS stage. GravarFVSUnidadeEstrutura relies on ConsultarFVSUnidadeEstruturaPorChave to choose
' between altering and inserting. Each method creates its own data-access object, so calls do not
' depend on one another's order, and the only instance field is the disposal flag.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.FVS
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposed to COM. The instance holds no data besides the disposal flag, so one instance can serve
''' any number of calls, and disposing it releases nothing else.
''' </summary>
<ComClass()> _
Public Class GerFVSUnidadeEstrutura
    Implements IDisposable

    ''' <summary>
    ''' Tipo Gerencial
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TipoEstrutura
        ''' <summary>
        ''' Explicit values tie each member to a fixed integer, so reordering the members does not
        ''' change the number that any of them stands for.
        ''' </summary>
        Nivel = 0
        Item = 1
        SGQ = 2
    End Enum

    ''' <summary>
    ''' Procedimento para alterar a origem da FVS
    ''' </summary>
    ''' <param name="numContServ"></param>
    ''' <param name="codServico"></param>
    ''' <param name="obra"></param>
    ''' <param name="empresa"></param>
    ''' <param name="origem"></param>
    ''' <remarks></remarks>
    Public Sub AlterarOrigemFVSUnidade(ByVal numContServ As Int32, _
                                       ByVal codServico As String, _
                                       ByVal obra As String, _
                                       ByVal empresa As Int16, _
                                       ByVal origem As String, _
                                       ByVal produto As Int32, _
                                       ByVal numPer As Int32)
        ' Values are keyed by the DAL parameter objects, and the SQL text below refers to those
        ' same parameters by their Name, so every placeholder must have a matching entry here for
        ' ExecuteSql to bind it.
        Dim listDic As New System.Collections.Specialized.ListDictionary
        Dim query As New StringBuilder
        Try
            With listDic
                ' The new origin is the only value written; the other six entries only identify
                ' the row to update.
                .Add(FVSUnidade.Parameters.Origem_FvsUn, origem)
                .Add(FVSUnidade.Parameters.NumContServ_FvsUn, numContServ)
                .Add(FVSUnidade.Parameters.CodServico_FvsUn, codServico)
                .Add(FVSUnidade.Parameters.Obra_FvsUn, obra)
                .Add(FVSUnidade.Parameters.Empresa_FvsUn, empresa)
                .Add(FVSUnidade.Parameters.Prod_FvsUn, produto)
                .Add(FVSUnidade.Parameters.NumPer_FvsUn, numPer)

                With query
                    ' Each fragment ends with a space so the next keyword or column stays a
                    ' separate token when the pieces are joined.
                    .Append("UPDATE FVSUnidade SET ")
                    .AppendFormat("{0} = {1} ", FVSUnidade.ColumnNames.Origem_FvsUn, FVSUnidade.Parameters.Origem_FvsUn.Name)

                    ' The WHERE clause covers contract number, service, site, company, product and
                    ' floor, so only the unit row with exactly those six values is updated; if
                    ' none matches, the statement changes nothing and raises no error.
                    .Append("WHERE ")
                    .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.NumContServ_FvsUn, FVSUnidade.Parameters.NumContServ_FvsUn.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.CodServico_FvsUn, FVSUnidade.Parameters.CodServico_FvsUn.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Obra_FvsUn, FVSUnidade.Parameters.Obra_FvsUn.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Empresa_FvsUn, FVSUnidade.Parameters.Empresa_FvsUn.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Prod_FvsUn, FVSUnidade.Parameters.Prod_FvsUn.Name)
                    .AppendFormat("{0} = {1} ", FVSUnidade.ColumnNames.NumPer_FvsUn, FVSUnidade.Parameters.NumPer_FvsUn.Name)

                End With
            End With

            ' A FVSUnidade object serves only to run the text command; the Using block disposes it
            ' as soon as the statement finishes, even when it fails.
            Using fvsEstrut As New FVSUnidade
                fvsEstrut.ExecuteSql(query.ToString, listDic, UAUADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Procedimento para alterar a origem da FVS
    ''' </summary>
    ''' <param name="numContServ"></param>
    ''' <param name="codServico"></param>
    ''' <param name="obra"></param>
    ''' <param name="empresa"></param>
    ''' <param name="origem"></param>
    ''' <remarks></remarks>
    Public Sub AlterarOrigemFVSUnidadeEstrutura(ByVal numContServ As Int32, _
                                                ByVal codServico As String, _
                                                ByVal obra As String, _
                                                ByVal empresa As Int16, _
                                                ByVal origem As String, _
                                                ByVal produto As Int32, _
                                                ByVal numPer As Int32, _
                                                ByVal sequencia As String)
        ' Same as AlterarOrigemFVSUnidade, applied to FVSUnidadeEstrutura, whose key adds the
        ' sequence to the six unit columns.
        Dim listDic As New System.Collections.Specialized.ListDictionary
        Dim query As New StringBuilder
        Try
            With listDic
                .Add(FVSUnidadeEstrutura.Parameters.Origem_FvsUnEst, origem)
                .Add(FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst, numContServ)
                .Add(FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst, codServico)
                .Add(FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst, obra)
                .Add(FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst, empresa)
                .Add(FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst, produto)
                .Add(FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst, numPer)
                ' Sequence is bound unconditionally here, so an empty or null sequence is compared
                ' as given rather than dropped from the filter.
                .Add(FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst, sequencia)

                With query
                    .Append("UPDATE FVSUnidadeEstrutura SET ")
                    .AppendFormat("{0} = {1} ", FVSUnidadeEstrutura.ColumnNames.Origem_FvsUnEst, FVSUnidadeEstrutura.Parameters.Origem_FvsUnEst.Name)

                    .Append("WHERE ")
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.NumContServ_FvsUnEst, FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.CodServico_FvsUnEst, FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Obra_FvsUnEst, FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Empresa_FvsUnEst, FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Prod_FvsUnEst, FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst.Name)
                    .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.NumPer_FvsUnEst, FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst.Name)
                    ' With the sequence in the WHERE clause, only one structure row of the unit is
                    ' updated, not all of its structures.
                    .AppendFormat("{0} = {1} ", FVSUnidadeEstrutura.ColumnNames.Sequencia_FvsUnEst, FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst.Name)

                End With
            End With

            ' Executed through a FVSUnidadeEstrutura object, disposed by Using when the statement
            ' ends.
            Using fvsEstrut As New FVSUnidadeEstrutura
                fvsEstrut.ExecuteSql(query.ToString, listDic, UAUADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Procedimento para alterar status de aprovação da estrutura de uma fvs da unidade
    ''' </summary>
    ''' <param name="nivelAplFVS"></param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="codServico"></param>
    ''' <param name="numContServ"></param>
    ''' <param name="produto"></param>
    ''' <param name="numPer"></param>
    ''' <param name="sequencia"></param>
    ''' <param name="aprovada"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <remarks></remarks>
    Public Sub AprovarFVSUnidadeEstrutura(ByVal nivelAplFVS As GerFVS.NivelFVS, _
                                          ByVal empresa As Int16, _
                                          ByVal obra As String, _
                                          ByVal codServico As String, _
                                          ByVal numContServ As Integer, _
                                          ByVal produto As Integer, _
                                          ByVal numPer As Integer, _
                                          ByVal sequencia As String, _
                                          ByVal aprovada As Boolean, _
                                          ByVal usuarioLogado As String)
        ' The SQL text is chosen by nivelAplFVS below, but the parameter list is built first and
        ' shared by both branches.
        Dim query As New StringBuilder
        Dim listDic As New System.Collections.Specialized.ListDictionary

        Try

            With listDic
                ' Approving records the logged user and today's date (Date.Today, time part zero);
                ' disapproving writes DBNull to both, so no earlier approver or date is left
                ' behind.
                If aprovada Then
                    .Add(FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst, usuarioLogado)
                    .Add(FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst, Date.Today)
                Else
                    .Add(FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst, DBNull.Value)
                    .Add(FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst, DBNull.Value)
                End If
                ' The sequence parameter is added only when one is given; only the Estrutura
                ' branch refers to it in its SQL.
                If Not String.IsNullOrEmpty(sequencia) Then
                    .Add(FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst, sequencia)
                End If
                ' The flag itself is always written, True or False, alongside the user and date
                ' set above.
                .Add(FVSUnidadeEstrutura.Parameters.Aprovada_FvsUnEst, aprovada)
                .Add(FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst, empresa)
                .Add(FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst, obra)
                .Add(FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst, codServico)
                .Add(FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst, numContServ)
                .Add(FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst, produto)
                .Add(FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst, numPer)
            End With

            With query
                ' Unidade updates the unit row; Estrutura updates a single structure row of that
                ' unit.
                Select Case nivelAplFVS
                    Case GerFVS.NivelFVS.Unidade
                        .Append("UPDATE FVSUnidade SET ")
                        ' FVSUnidade columns are paired with FVSUnidadeEstrutura parameter names
                        ' because listDic was filled with the FVSUnidadeEstrutura parameter
                        ' objects, and each placeholder has to match one of those keys to be
                        ' bound.
                        .AppendFormat("{0} = {1}, ", FVSUnidade.ColumnNames.Aprovada_FvsUn, FVSUnidadeEstrutura.Parameters.Aprovada_FvsUnEst.Name)
                        .AppendFormat("{0} = {1}, ", FVSUnidade.ColumnNames.UsrAprov_FvsUn, FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} ", FVSUnidade.ColumnNames.DataAprov_FvsUn, FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst.Name)

                        .Append("WHERE ")
                        .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Empresa_FvsUn, FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Obra_FvsUn, FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.CodServico_FvsUn, FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.NumContServ_FvsUn, FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidade.ColumnNames.Prod_FvsUn, FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst.Name)
                        ' Last condition, so no trailing AND; the six key columns pick out one
                        ' unit row.
                        .AppendFormat("{0} = {1}     ", FVSUnidade.ColumnNames.NumPer_FvsUn, FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst.Name)

                    ' Same SET list and WHERE as the unit branch, plus the sequence, so a single
                    ' structure row is changed.
                    Case GerFVS.NivelFVS.Estrutura
                        .Append("UPDATE FVSUnidadeEstrutura SET ")
                        .AppendFormat("{0} = {1}, ", FVSUnidadeEstrutura.ColumnNames.Aprovada_FvsUnEst, FVSUnidadeEstrutura.Parameters.Aprovada_FvsUnEst.Name)
                        .AppendFormat("{0} = {1}, ", FVSUnidadeEstrutura.ColumnNames.UsrAprov_FvsUnEst, FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} ", FVSUnidadeEstrutura.ColumnNames.DataAprov_FvsUnEst, FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst.Name)

                        .Append("WHERE ")
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Empresa_FvsUnEst, FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Obra_FvsUnEst, FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.CodServico_FvsUnEst, FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.NumContServ_FvsUnEst, FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.Prod_FvsUnEst, FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst.Name)
                        .AppendFormat("{0} = {1} AND ", FVSUnidadeEstrutura.ColumnNames.NumPer_FvsUnEst, FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst.Name)
                        ' The sequence condition must stay last because it is the only one written
                        ' without a trailing AND.
                        .AppendFormat("{0} = {1}     ", FVSUnidadeEstrutura.ColumnNames.Sequencia_FvsUnEst, FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst.Name)

                End Select

            End With

            ' When nivelAplFVS matches neither case, no text is built and no statement is run, so
            ' the call does nothing and raises no error.
            If query.ToString.Length > 0 Then
                Using atividadeExe As New FVSUnidadeEstrutura

                    atividadeExe.ExecuteSql(query.ToString, listDic, UAUADODB.CommandTypeEnum.adCmdText)

                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta a estrutura das fvs da unidade
    ''' </summary>
    ''' <param name="shCodEmpresa">Informe o Código da Empresa </param>
    ''' <param name="strCodObra">Informe o Código da Obra </param>
    ''' <param name="strCodServ">Informe o Código do Serviço </param>
    ''' <param name="intNumContServ">Informe o Número do Contrato de Serviço Ato </param>
    ''' <param name="intProduto">Informe o Produto </param>
    ''' <param name="shNumPer">Informe o Número do Pavimento </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarEstruturaPorFVSUnidade(ByVal shCodEmpresa As Int16, _
                                                     ByVal strCodObra As String, _
                                                     ByVal strCodServ As String, _
                                                     ByVal intNumContServ As Int32, _
                                                     ByVal intProduto As Integer, _
                                                     ByVal shNumPer As Int32 _
                                                     ) As FVSUnidadeEstrutura
        ' Filters on every unit key column but not on the sequence, so all structure rows of one
        ' unit are loaded together.
        Try
            Using dt As New FVSUnidadeEstrutura
                dt.Where.Empresa_FvsUnEst.Value = shCodEmpresa
                dt.Where.Obra_FvsUnEst.Value = strCodObra
                dt.Where.CodServico_FvsUnEst.Value = strCodServ
                dt.Where.NumContServ_FvsUnEst.Value = intNumContServ
                dt.Where.Prod_FvsUnEst.Value = intProduto
                dt.Where.NumPer_FvsUnEst.Value = shNumPer

                ' Runs a SELECT on the FVSUnidadeEstrutura table using the six Where values set
                ' above.
                dt.Query.Load()

                Return dt
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Consulta Item de Estrutura Pela chave primária
    ''' </summary>
    ''' <param name="strCodItem">Informe o Item da Estrutura</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarItensDeEstruturaPorChave(ByVal strCodItem As String _
                                                  ) As ItensDeEstrutura
        ' Loads one structure item by its single-column primary key, strCodItem.
        Dim result As New ItensDeEstrutura
        Try
            ' RowCount on the result shows whether the key was found.
            result.LoadByPrimaryKey(strCodItem)

            Return result
        Catch ex As Exception
            Throw ex
        Finally
            ' The Return value is already evaluated before Finally runs, so clearing the local
            ' reference here does not change what the caller receives.
            If Not result Is Nothing Then
                result = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta FVS Pela chave primária
    ''' </summary>
    ''' <param name="Empresa">Informe a Empresa</param>
    ''' <param name="Obra">Informe a Obra</param>
    ''' <param name="NumContServ">Informe o Número do Contrato de Serviço Ato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarFVSUnidadePorChave(ByVal Empresa As Int16, ByVal Obra As String, ByVal CodServico As String, ByVal NumContServ As Integer, ByVal Produto As Integer, ByVal NumPer As Integer _
                                                  ) As FVSUnidade
        ' Loads one unit row by its six key values; if there is no match the returned object is
        ' empty rather than Nothing.
        Dim result As New FVSUnidade
        Try
            ' Arguments follow LoadByPrimaryKey's own order (service, company, contract, floor,
            ' site, product), not this method's parameter order, so keep them in that order if
            ' either signature changes.
            result.LoadByPrimaryKey(CodServico, Empresa, NumContServ, NumPer, Obra, Produto)

            Return result
        Catch ex As Exception
            Throw ex
        Finally
            If Not result Is Nothing Then
                result = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta FVS Pela chave primária
    ''' </summary>
    ''' <param name="Empresa">Informe a Empresa</param>
    ''' <param name="Obra">Informe a Obra</param>
    ''' <param name="NumContServ">Informe o Número do Contrato de Serviço Ato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarFVSUnidadeEstruturaPorChave(ByVal Empresa As Int16, ByVal Obra As String, ByVal CodServico As String, ByVal NumContServ As Integer, ByVal Produto As Integer, ByVal NumPer As Integer, ByVal Sequencia As String _
                                                  ) As FVSUnidadeEstrutura
        ' GravarFVSUnidadeEstrutura uses this method to decide between update and insert, so it
        ' must return an object whose RowCount reflects whether the key exists.
        Dim result As New FVSUnidadeEstrutura
        Try
            ' Same order as the unit lookup with the sequence appended as the seventh key value.
            result.LoadByPrimaryKey(CodServico, Empresa, NumContServ, NumPer, Obra, Produto, Sequencia)

            Return result
        Catch ex As Exception
            Throw ex
        Finally
            If Not result Is Nothing Then
                result = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta se o status de aprovação da estrutura de uma fvs da unidade
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="codServico"></param>
    ''' <param name="numContServ"></param>
    ''' <param name="produto"></param>
    ''' <param name="numPer"></param>
    ''' <param name="sequencia"></param>
    ''' <remarks></remarks>
    Public Function ConsultarAprovacaoFvsUnidadeEstrutura(ByVal empresa As Int16, _
                                                          ByVal obra As String, _
                                                          ByVal codServico As String, _
                                                          ByVal numContServ As Integer, _
                                                          ByVal produto As Integer, _
                                                          ByVal numPer As Integer, _
                                                          ByVal sequencia As String _
                                                          ) As FVSUnidade

        Try
            ' Returns the unit's approval data together with the sequence and approval flag of its
            ' structures, one row per distinct combination.
            Using fvsUn As New FVSUnidade
                With fvsUn
                    ' DISTINCT removes duplicate rows that the join can produce, since only unit
                    ' columns plus sequence and structure approval are selected.
                    .Query.Distinct = True
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.Empresa_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.Obra_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.CodServico_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.NumContServ_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.Prod_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.NumPer_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.Aprovada_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.UsrAprov_FvsUn)
                    .Query.AddResultColumn(FVSUnidade.ColumnNames.DataAprov_FvsUn)
                    ' Structure columns come from the joined table; for a unit with no structures
                    ' they read as DBNull, which the caller checks before converting.
                    .Query.AddResultColumn(FVSUnidadeEstrutura.ColumnNames.Sequencia_FvsUnEst)
                    .Query.AddResultColumn(FVSUnidadeEstrutura.ColumnNames.Aprovada_FvsUnEst)

                    ' A left join keeps the unit row even when it has no structure rows, so a unit
                    ' without structures still returns one row.
                    .Joins.Add("FVSUnidadeEstrutura", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("FVSUnidadeEstrutura").Empresa_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Empresa_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").Obra_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Obra_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").CodServico_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.CodServico_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").NumContServ_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.NumContServ_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").Prod_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Prod_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").NumPer_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.NumPer_FvsUnEst

                    ' The filter is always on all six unit keys; product and floor are not
                    ' optional here, unlike in StatusFvsUnidadeEstruturaPermiteAprovacao.
                    .Where.Empresa_FvsUn.Value = empresa
                    .Where.Obra_FvsUn.Value = obra
                    .Where.CodServico_FvsUn.Value = codServico
                    .Where.NumContServ_FvsUn.Value = numContServ
                    .Where.Prod_FvsUn.Value = produto
                    .Where.NumPer_FvsUn.Value = numPer

                    ' When a sequence is given, a condition on the joined table's sequence is
                    ' added; because a WHERE test on the right side fails for null values, the
                    ' unit's row without structures no longer matches in that case.
                    If Not String.IsNullOrEmpty(sequencia) Then
                        Using fvsUnEst As New FVSUnidadeEstrutura
                            fvsUnEst.Where.Sequencia_FvsUnEst.Value = sequencia
                            ' The temporary FVSUnidadeEstrutura only supplies a ready-made where
                            ' parameter for the sequence column; it is disposed right after the
                            ' parameter is added to this query.
                            .Query.AddWhereParemeter(fvsUnEst.Where.Sequencia_FvsUnEst)
                        End Using
                    End If

                    .Query.Load()

                    Return fvsUn
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Informa se a Estrutura permite aprovação da FVS posicionado na unidade
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StatusFvsUnidadeEstruturaPermiteAprovacao(ByVal nivelAplFVS As GerFVS.NivelFVS, _
                                                                       ByVal empresa As Int16, _
                                                                       ByVal obra As String, _
                                                                       ByVal codServico As String, _
                                                                       ByVal numContServ As Integer, _
                                                                       Optional ByVal produto As Integer = 0, _
                                                                       Optional ByVal numPer As Integer = 0 _
                                                                       ) As Boolean



        Try
            ' Searches for at least one unit/structure pair that is still unapproved; finding none
            ' means approval can go ahead.
            Using fvsUn As New FVSUnidade
                With fvsUn
                    ' Only the row count is read below, so this selected expression does not
                    ' change the result.
                    .Query.AddResultExpression("COALESCE ( Aprovada_FvsUnEst, 0 )", "Aprovada_FvsUnEst")

                    ' The left join lets a unit with no structure rows still match; its missing
                    ' structure approval is treated as 0 by the COALESCE tests below.
                    .Joins.Add("FVSUnidadeEstrutura", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("FVSUnidadeEstrutura").Empresa_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Empresa_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").Obra_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Obra_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").CodServico_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.CodServico_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").NumContServ_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.NumContServ_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").Prod_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.Prod_FvsUnEst
                    .Joins("FVSUnidadeEstrutura").NumPer_FvsUn.JoinColumn = FVSUnidadeEstrutura.ColumnNames.NumPer_FvsUnEst

                    ' Company, site, service and contract are always filtered; product and floor
                    ' are added further down only when non-zero.
                    .Where.Empresa_FvsUn.Value = empresa
                    .Where.Obra_FvsUn.Value = obra
                    .Where.CodServico_FvsUn.Value = codServico
                    .Where.NumContServ_FvsUn.Value = numContServ


                    ' At structure level only rows whose Tipo_FvsUnEst is non-zero count; a null
                    ' type is read as 0 and excluded.
                    If nivelAplFVS = GerFVS.NivelFVS.Estrutura Then
                        .Query.AddConjunction(WhereParameter.Conj.And)
                        .Query.OpenParenthesis()
                        ' Wrapped in its own parentheses so the type test joins the rest of the
                        ' WHERE clause as one AND term.
                        .Query.AddWhereParemeter(WhereParameter.Conj.And, "COALESCE (Tipo_FvsUnEst,0)", SqlDbType.Bit, WhereParameter.Operand.NotEqual, 0)
                        .Query.CloseParenthesis()
                    End If


                    ' A row counts as blocking only when the unit and the structure are both
                    ' unapproved, with null read as 0 for each flag.
                    .Query.AddConjunction(WhereParameter.Conj.And)
                    .Query.OpenParenthesis()
                    ' Example: a unit with Aprovada_FvsUn null and a structure with
                    ' Aprovada_FvsUnEst 0 gives COALESCE values 0 and 0, so that row matches and
                    ' the method returns False.
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "COALESCE ( Aprovada_FvsUn ,0 )", SqlDbType.Bit, WhereParameter.Operand.Equal, 0)
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "COALESCE ( Aprovada_FvsUnEst ,0 )", SqlDbType.Bit, WhereParameter.Operand.Equal, 0)
                    .Query.CloseParenthesis()

                    ' Zero is the default of both optional arguments and means no filter, so
                    ' produto = 0 and numPer = 0 check every product and floor of the contract.
                    If produto <> 0 Then .Where.Prod_FvsUn.Value = produto
                    If numPer <> 0 Then .Where.NumPer_FvsUn.Value = numPer
                    .Query.Load()

                    ' No matching row means nothing blocks approval, so the method returns True;
                    ' one or more rows return False.
                    If .RowCount = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a Valides do documento
    ''' </summary>
    ''' <param name="estagioAtualFVS"></param>
    ''' <param name="temUnidEstrutura"></param>
    ''' <param name="unidadeAprovada"></param>
    ''' <param name="estruturaAprovada"></param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="codServico"></param>
    ''' <param name="numContServ"></param>
    ''' <param name="produto"></param>
    ''' <param name="numPer"></param>
    ''' <param name="sequencia"></param>
    ''' <remarks></remarks>
    Public Function FvsUnidadeEstruturaValidaParaAprovacao(ByVal estagioAtualFVS As GerFVS.EstagioFVS, _
                                                                                          ByVal temUnidEstrutura As Boolean, _
                                                                                          ByVal unidadeAprovada As Boolean, _
                                                                                          ByVal estruturaAprovada As Boolean, _
                                                                                          ByVal empresa As Int16, _
                                                                                          ByVal obra As String, _
                                                                                          ByVal codServico As String, _
                                                                                          ByVal numContServ As Integer, _
                                                                                          ByVal produto As Integer, _
                                                                                          ByVal numPer As Integer, _
                                                                                          ByVal sequencia As String) As FVS.ValidadeFVS

        ' Both stay False unless the status query below finds a row, so a unit with no stored
        ' status is treated as not approved.
        Dim unidadeAprov As Boolean
        Dim estruturaAprov As Boolean
        Dim retorno As ValidadeFVS
        ' Starts as valid with no option marked; when temUnidEstrutura is False this value is
        ' returned unchanged.
        retorno = New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Dim fvsUnid As New FVSUnidade

        Try
            ' Without unit structure nothing is checked, and the result is always valid.
            If temUnidEstrutura Then

                'Verifica Exclusividade de estrutura
                If unidadeAprovada Then

                    ' Verifica se existe estrutura desaprovada na unidade
                    If Not StatusFvsUnidadeEstruturaPermiteAprovacao(GerFVS.NivelFVS.Estrutura, empresa, obra, codServico, numContServ, produto, numPer) Then
                        ' Approving a unit is refused while
                        ' StatusFvsUnidadeEstruturaPermiteAprovacao, run at structure level for
                        ' this unit, still finds an unapproved structure.
                        Return New FVS.ValidadeFVS(False, "Somente será possivel aprovar a unidade quando todas suas estruturas estiverem aprovadas.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.UnidadeNaoAprovada)
                    End If

                End If

                'Verifica status atual da unidade e estrutura
                Using unidade As New GerFVSUnidadeEstrutura

                    ' Reads the stored approval of the unit and, if a sequence is given, of that
                    ' structure; these stored values are compared below with the requested ones in
                    ' unidadeAprovada and estruturaAprovada.
                    fvsUnid = unidade.ConsultarAprovacaoFvsUnidadeEstrutura(empresa, obra, codServico, numContServ, produto, numPer, sequencia)
                    ' Only the values exposed by DefaultView are used; with no rows, both flags
                    ' stay False.
                    If fvsUnid.RowCount > 0 Then
                        unidadeAprov = fvsUnid.DefaultView.Fields(FVSUnidade.ColumnNames.Aprovada_FvsUn).Value
                        ' A unit with no structure row yields DBNull in the structure column, so
                        ' the conversion is skipped and estruturaAprov stays False.
                        If Not fvsUnid.DefaultView.Fields(FVSUnidadeEstrutura.ColumnNames.Aprovada_FvsUnEst).Value.Equals(DBNull.Value) Then
                            estruturaAprov = fvsUnid.DefaultView.Fields(FVSUnidadeEstrutura.ColumnNames.Aprovada_FvsUnEst).Value
                        End If
                    End If
                End Using

                'Verifica se FVS permite aprovação da Estrutura
                Using objGerFVS As New GerFVS
                    ' The FVS-level result replaces retorno; if its ValorRetorno is not Aprovado,
                    ' that result is returned unchanged at the end.
                    retorno = objGerFVS.FVSAprovada(empresa, obra, numContServ, codServico)

                    ' When the FVS is approved, retorno is reset to valid, and only the two
                    ' disapproval rules below can still refuse the change.
                    If retorno.ValorRetorno = GerFVS.EstagioFVS.Aprovado Then
                        retorno = New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

                        'Regra para Desaprovar Unidade
                        If unidadeAprovada = False Then 'Deseja Desaprovar Unidade
                            ' Example: unidadeAprovada = False, stored unidadeAprov = True and
                            ' estagioAtualFVS = Aprovado gives the UnidadeAprovada refusal; if the
                            ' stage is anything else, the disapproval is allowed.
                            If unidadeAprov = True AndAlso estagioAtualFVS = GerFVS.EstagioFVS.Aprovado Then 'Unidade já foi aprovada
                                Return New ValidadeFVS(False, "Somente será possível desaprovar uma unidade se o status da FVS não estiver aprovado.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.UnidadeAprovada)
                            End If
                        End If

                        'Regra para Desaprovar Estrutura
                        If estruturaAprovada = False Then 'Deseja Desaprovar estrutura
                            ' Same rule for the structure, using the flag read from the joined
                            ' row; a missing structure row never blocks, because estruturaAprov
                            ' stays False.
                            If estruturaAprov = True AndAlso estagioAtualFVS = GerFVS.EstagioFVS.Aprovado Then 'Estrutura já foi aprovada
                                Return New ValidadeFVS(False, "Somente será possível desaprovar uma estrutura se o status da FVS não estiver aprovado.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaAprovada)
                            End If
                        End If
                    End If
                End Using

            End If

            ' Reached with the initial valid result, the valid reset, or whatever
            ' GerFVS.FVSAprovada returned when the FVS was not in the Aprovado stage.
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " Métodos Gravar e Excluir "

    ''' <summary>
    ''' Grava o item de Estrutura da fvs
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GravarFVSUnidadeEstrutura(ByVal Info As Repositorio.FVSUnidadeEstruturaInfo) As ResultadoExecucao
        ' Upserts one structure row: the lookup by its seven key values decides between updating
        ' and inserting.
        Dim fvsExec As New Repositorio.FVSUnidadeEstrutura
        Dim retorno As New ResultadoExecucao

        ' Sucesso becomes True only after the write returns; any failure is rethrown, so a False
        ' result is never returned.
        retorno.Sucesso = False
        Try
            ' All seven key fields of Info are used, so a change to any of them, the sequence
            ' included, produces a new row instead of updating the old one.
            fvsExec = ConsultarFVSUnidadeEstruturaPorChave(Info.Empresa_FvsUnEst, Info.Obra_FvsUnEst, Info.CodServico_FvsUnEst, Info.NumContServ_FvsUnEst, Info.Prod_FvsUnEst, Info.NumPer_FvsUnEst, Info.Sequencia_FvsUnEst)


            ' Alter is used when a row with that key already exists, Insert otherwise.
            If fvsExec.RowCount > 0 Then
                fvsExec.Alter(Info)
            Else
                fvsExec.Insert(Info)
            End If

            retorno.Sucesso = True
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui os Itens da Estrutura de uma Opção de Check-List
    ''' </summary>
    ''' <param name="empresa">Informe a Empresa</param>
    ''' <param name="obra">Informe a Obra</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirFVSUnidadeEstruturaPorFVS(ByVal empresa As Int16, _
                                                     ByVal obra As String, _
                                                     ByVal numContServ As Int32 _
                                                   ) As ResultadoExecucao
        ' Deletes structure rows by company, site and contract number only, so rows for every
        ' service, product, floor and sequence under that contract are removed together.
        Dim FVSEstrut As New Repositorio.FVSUnidadeEstrutura
        Dim retorno As New ResultadoExecucao

        retorno.Sucesso = False
        Try

            ' Only these three Where values are set, and the delete is built from them.
            With FVSEstrut
                .Where.Empresa_FvsUnEst.Value = empresa
                .Where.Obra_FvsUnEst.Value = obra
                .Where.NumContServ_FvsUnEst.Value = numContServ
                ' Rows matching the Where values above are deleted; if none match, nothing is
                ' removed and Sucesso is still set to True.
                .Query.DeleteFromQuery()

                retorno.Sucesso = True
                Return retorno
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Set by the first Dispose call so later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no managed or unmanaged resources, so the disposing branch is empty and
        ' only the flag changes.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' No finalizer is declared here, so SuppressFinalize only applies to a subclass that adds
        ' one.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
