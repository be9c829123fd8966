' Builds and runs queries on the HistoricoProvDescFunc collection to read an employee's
' earning/deduction history rows. Each method creates its own collection and sets result columns,
' joins and Where filters on its Query, Joins and Where objects before calling Query.Load. Those
' settings must all be in place before Load, because Load is what runs the query. The two list
' queries return the loaded collection. The single-record lookups return the first row as a
' HistoricoProvDescFuncInfo, or Nothing when no row matches, and every method rethrows any
' exception to its caller.
Imports Talledex.UAU.DAL

Partial Public Class GerProventoDesconto

#Region " Hist DIARIA/MENSAL/PERIODICO - RH "

#Region " ConsultarHistProvDescFuncionarioPorCodigoFuncionario "

    ''' <summary>
    ''' Retorna todos os historicos de um funcionario (diaria | mensal | periodico)
    ''' </summary>
    ''' <param name="codigoFuncionario"></param>
    ''' <param name="codProvDesc"></param>
    ''' <param name="codEmpresa"></param>
    ''' <param name="tipoHistorico"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarHistProvDescFuncionariosPorTipoHistorico(ByVal codigoFuncionario As String, ByVal codProvDesc As String, ByVal codEmpresa As String, ByVal tipoHistorico As Byte) As Repositorio.HistoricoProvDescFunc
        ' A new collection is built on every call, so no query state is shared between calls or
        ' methods.
        Dim coll As New Repositorio.HistoricoProvDescFunc
        Try

            With coll
                ' Each pair reads a history column (_PDFunc) under the _PD name given as the
                ' second argument, so the result columns carry the ProvDesc-style names.
                .Query.AddResultColumn("Num_PDFunc", "Num_PD")
                .Query.AddResultColumn("CodProvDesc_PDFunc", "CodProvDesc_PD")
                .Query.AddResultColumn("CodEmp_PDFunc", "CodEmp_PD")
                .Query.AddResultColumn("NumCapRH_PDFunc", "NumCapRH_PD")
                .Query.AddResultColumn("Descricao_PDFunc", "Descricao_PD")
                .Query.AddResultColumn("Tipo_PDFunc", "Tipo_PD")
                .Query.AddResultColumn("AtInat_PDFunc", "AtInat_PD")
                .Query.AddResultColumn("UsrCad_PDFunc", "UsrCad_PD")
                .Query.AddResultColumn("DataCad_PDFunc", "DataCad_PD")
                .Query.AddResultColumn("IncImp_PDFunc", "IncImp_PD")
                .Query.AddResultColumn("UsrAlt_PDFunc", "UsrAlt_PD")
                .Query.AddResultColumn("DataAlt_PDFunc", "DataAlt_PD")
                .Query.AddResultColumn("ExtensaoDecisao_PDFunc", "ExtensaoDecisao_PD")
                .Query.AddResultColumn("InicioValidade_PDFunc", "InicioValidade_PD")
                .Query.AddResultColumn("TerminoValidade_PDFunc", "TerminoValidade_PD")
                .Query.AddResultColumn("Observacao_PDFunc", "Observacao_PD")
                .Query.AddResultColumn("Natureza_PDFunc", "Natureza_PD")
                .Query.AddResultColumn("Acao_PDFunc", "Acao_PD")
                .Query.AddResultColumn("Alocacao_PDFunc", "Alocacao_PD")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_PDFunc", "AlocacaoDiasTrabDesc_PD")

                'PROCESSO JUDICIAL
                .Query.AddResultColumn("NumProcINSS_PDFunc")
                ' The raw process numbers are kept next to the formatted _PD expressions below, so
                ' callers get both the key and the display text.
                .Query.AddResultColumn("NumProcIRRF_PDFunc")
                .Query.AddResultColumn("NumProcFGTS_PDFunc")

                ' Builds the display text "Numero - TipoProc - NumProc - start date", with style
                ' 103 giving day/month/year. It depends on the PINSS alias joined further down.
                ' Because that join is a LEFT JOIN, a history row with no INSS process gets NULL
                ' columns, and the concatenation then normally yields NULL rather than a partial
                ' string.
                .Query.AddResultExpression("convert(NVARCHAR,PINSS.Numero_proce) +  ' - ' + " &
                         " convert(NVARCHAR,PINSS.TipoProc_proce) + ' - ' + " &
                         "convert(NVARCHAR,PINSS.NumProc_proce) + ' - ' + " &
                         "convert(NVARCHAR,PINSS.DataIniValidade_proce, 103) " &
                         "AS NumProcINSS_PD")

                ' This expression matches the INSS one, but it reads the PFGTS alias, which is
                ' joined through NumProcFGTS_PDFunc.
                .Query.AddResultExpression("convert(NVARCHAR,PFGTS.Numero_proce) +  ' - ' + " &
                         " convert(NVARCHAR,PFGTS.TipoProc_proce) + ' - ' + " &
                         "convert(NVARCHAR,PFGTS.NumProc_proce) + ' - ' + " &
                         "convert(NVARCHAR,PFGTS.DataIniValidade_proce, 103) " &
                         "AS NumProcFGTS_PD")

                ' This is the same pattern again for the PIRRF alias, which is joined through
                ' NumProcIRRF_PDFunc.
                .Query.AddResultExpression("convert(NVARCHAR,PIRRF.Numero_proce) +  ' - ' + " &
                            " convert(NVARCHAR,PIRRF.TipoProc_proce) + ' - ' + " &
                            "convert(NVARCHAR,PIRRF.NumProc_proce) + ' - ' + " &
                            "convert(NVARCHAR,PIRRF.DataIniValidade_proce, 103) " &
                            "AS NumProcIRRF_PD")

                'INCIDENCIA
                .Query.AddResultColumn("CodIncINSS_PDFunc")
                .Query.AddResultColumn("CodIncIRRF_PDFunc")
                .Query.AddResultColumn("CodIncFGTS_PDFunc")

                ' Builds "eSocial code - description" from the CINSS derived table, which holds
                ' only INSS incidence codes (see the joins below).
                .Query.AddResultExpression("convert(NVARCHAR,CINSS.CodESocial_tces) +  ' - ' + " &
                         " convert(NVARCHAR,CINSS.Descricao_tces)  " &
                         "AS CodIncINSS_PD")

                .Query.AddResultExpression("convert(NVARCHAR,CIRRF.CodESocial_tces) +  ' - ' + " &
                         " convert(NVARCHAR,CIRRF.Descricao_tces)  " &
                         "AS CodIncIRRF_PD")

                .Query.AddResultExpression("convert(NVARCHAR,CFGTS.CodESocial_tces) +  ' - ' + " &
                         " convert(NVARCHAR,CFGTS.Descricao_tces)  " &
                         "AS CodIncFGTS_PD")

                .Query.AddResultColumn("DataInicio_PDFunc")
                .Query.AddResultColumn("DataTermino_PDFunc")
                .Query.AddResultColumn("Empresa_CapRH")
                .Query.AddResultColumn("Obra_CapRH")
                .Query.AddResultColumn("Desc_emp") 'Nome da Empresa na tabela Cadastro de Empresas

                ' The PES alias resolves the employee's name through the capacity record's person,
                ' not through the history row's favoured person.
                .Query.AddResultExpression("PES.Nome_pes", "Nome_Funcionario")
                .Query.AddResultExpression("PES.Cod_pes", "Cod_Funcionario")

                ' The unaliased Pessoas columns come from the favoured-person join
                ' (CodPesFav_PDFunc). PES, by contrast, holds the employee.
                .Query.AddResultExpression("CapacitacaoRH.Num_CapRH")
                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")
                ' The LEFT JOIN keeps history rows that have no favoured person, leaving the
                ' Pessoas columns NULL.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodPesFav_PDFunc.JoinColumn = "Cod_pes"
                ' The INNER JOIN matches on both capacity number and company. A history row with
                ' no capacity record in the same company is dropped from the result.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRH_PDFunc.JoinColumn = "Num_CapRH"
                .Joins("CapacitacaoRH").CodEmp_PDFunc.JoinColumn = "Empresa_CapRH"
                ' Empresas is inner-joined on the company code to supply Desc_emp. A row whose
                ' company is missing from Empresas is dropped.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").CodEmp_PDFunc.JoinColumn = "Codigo_emp"
                .Joins.Add("ProvDesc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ProvDesc").CodProvDesc_PDFunc.JoinColumn = "CodProvDesc_PD"

                'EXISTE MAIS DE UM VINCULO PARA ALGUNS DOS FUNCIONARIOS SELECIONADOS JOINS "PES" PARA PEGAR APENAS 1 VINCULO.
                .Joins.Add("Pessoas", "PES", JoinParameter.enumJoinType.InnerJoin, False)
                ' PES is joined to CapacitacaoRH.CodPes_CapRH rather than to a history column, so
                ' the name shown is that of the person owning the capacity record.
                .Joins("PES").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"


                ' ProcessoESocial is joined three times under separate aliases, because one
                ' history row can point to a different INSS, FGTS and IRRF process. LEFT JOINs
                ' keep rows that have none.
                .Joins.Add("ProcessoESocial", "PINSS", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PINSS").NumProcINSS_PDFunc.JoinColumn = "Numero_proce"

                .Joins.Add("ProcessoESocial", "PFGTS", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PFGTS").NumProcFGTS_PDFunc.JoinColumn = "Numero_proce"

                .Joins.Add("ProcessoESocial", "PIRRF", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PIRRF").NumProcIRRF_PDFunc.JoinColumn = "Numero_proce"


                ' TabCodigoESocial is narrowed to a single Tipo_tces before joining. Without this
                ' filter, a CodESocial_tces value present under several types would match several
                ' rows and repeat the history row.
                Dim cCodigo As String = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
                .Joins.Add(cCodigo, "CINSS", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CINSS").CodIncINSS_PDFunc.JoinColumn = "CodESocial_tces"

                cCodigo = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
                .Joins.Add(cCodigo, "CIRRF", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CIRRF").CodIncIRRF_PDFunc.JoinColumn = "CodESocial_tces"

                cCodigo = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
                .Joins.Add(cCodigo, "CFGTS", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CFGTS").CodIncFGTS_PDFunc.JoinColumn = "CodESocial_tces"

                ' An empty string skips the filter entirely. A non-empty value uses the LikeStart
                ' operand instead of Equal, so it matches values that begin with the given text.
                If codigoFuncionario <> "" Then
                    .Where.NumCapRH_PDFunc.Operator = WhereParameter.Operand.LikeStart
                    .Where.NumCapRH_PDFunc.Value = codigoFuncionario
                End If

                If codProvDesc <> "" Then
                    .Where.CodProvDesc_PDFunc.Operator = WhereParameter.Operand.LikeStart
                    .Where.CodProvDesc_PDFunc.Value = codProvDesc
                End If


                If codEmpresa <> "" Then
                    .Where.CodEmp_PDFunc.Operator = WhereParameter.Operand.LikeStart
                    .Where.CodEmp_PDFunc.Value = codEmpresa
                End If
                ' This filter is always applied, even when tipoHistorico is 0. It also uses
                ' LikeStart, unlike the exact TipoHistorico filters in the lookups below.
                .Where.TipoHistorico_PDFunc.Operator = WhereParameter.Operand.LikeStart
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico

                ' Ordering by Num_PDFunc descending lists the most recently numbered history rows
                ' first.
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)

                ' Load runs the query, so every column, join and filter must be set before this
                ' line.
                .Query.Load()
            End With

            Return coll

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region " ConsultarHistProvDescFuncionarioPorChave "

    ''' <summary>
    ''' Loads the history row whose Num_PDFunc equals numero. It adds the employee, capacity,
    ''' maturity type and the two Cap descriptions. No TipoHistorico filter is applied, so a row of
    ''' any history type can be returned.
    ''' </summary>
    Public Function ConsultarHistProvDescFuncionarioPorChave(ByVal numero As Integer) As Repositorio.HistoricoProvDescFunc
        Dim coll As New Repositorio.HistoricoProvDescFunc
        Try

            With coll

                ' All history columns and all Cap columns are returned, along with the named
                ' extras below.
                .Query.AddResultExpression("HistoricoProvDescFunc.*")
                .Query.AddResultExpression("CAP.*")
                .Query.AddResultColumn("Descr_tv") 'Traz o Codigo + Descricao do TipoVenc

                .Query.AddResultExpression("PES.Nome_pes", "Nome_Funcionario")

                ' Adicionado codigo de capacitacao no resultado do historico, para descobrir o funcionario correto, mesmo quando existir mais de 1 capacitacao
                .Query.AddResultExpression("CapacitacaoRH.Num_CapRH")
                ' Builds "code - description" from the CapEstorno alias, which is the second join
                ' to Cap, made through CapEstorno_PDFunc.
                .Query.AddResultExpression("convert(NVARCHAR,CapEstorno.Codigo_cger) +  ' - ' + " & _
                                           " convert(NVARCHAR,CapEstorno.Desc_cger) " & _
                                           "AS CapEstorno_Desc")

                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodPesFav_PDFunc.JoinColumn = "Cod_pes"

                ' Matching on company as well as number ties the row to the capacity record of the
                ' same company when a number occurs in more than one.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRH_PDFunc.JoinColumn = "Num_CapRH"
                .Joins("CapacitacaoRH").CodEmp_PDFunc.JoinColumn = "Empresa_CapRH"

                'Join do Funcionario para trazer o nome do funcionario
                .Joins.Add("Pessoas", "PES", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("PES").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                ' The LEFT JOIN keeps the row when it has no maturity type, leaving Descr_tv NULL.
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.LeftJoin)
                .Joins("TipoVenc").CodTv_PDFunc.JoinColumn = "Cod_tv"
                .Joins("TipoVenc").AddResultColumn("Descr_tv")

                ' Cap is joined twice: once through Cap_PDFunc for Desc_cger, and once as
                ' CapEstorno through CapEstorno_PDFunc. This lets two different codes on the same
                ' row each get their own description.
                .Joins.Add("Cap", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cap").Cap_PDFunc.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger") 'Traz o Codigo + Descricao do Codigo de Cargo
                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("CapEstorno").CapEstorno_PDFunc.JoinColumn = "Codigo_cger"

                ' Equality is the default operand here, since no Operator is set.
                .Where.Num_PDFunc.Value = numero

                .Query.Load()
            End With

            Return coll

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " ConsultarHistorico "
    ''' <summary>
    ''' Traz o ultimo Historico de Prov/Desc do Funcionario enviado para o ESocial.
    ''' </summary>
    ''' <param name="codProvDesc"></param>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="numCapRh"></param>
    ''' <param name="dtDataInicio"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarHistProvDescFuncionarioEsocialPorDataInicioValidade(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal numCapRh As Integer, ByVal dtDataInicio As Date) As Repositorio.HistoricoProvDescFunc
        Dim coll As New Repositorio.HistoricoProvDescFunc
        Try
            With coll
                ' Top 1 combined with the descending order below returns only the highest-numbered
                ' matching row. For example, if rows 40, 41 and 45 match, only 45 comes back.
                .Query.Top = 1
                .Where.NumCapRH_PDFunc.Value = numCapRh
                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                ' The validity start date must match exactly; it is not a range check.
                .Where.InicioValidade_PDFunc.Value = dtDataInicio
                ' Only history type 0 rows are considered, whatever type the caller deals with.
                .Where.TipoHistorico_PDFunc.Value = 0
                ' This pair excludes rows whose Acao_PDFunc is 3. Setting the Operator to
                ' Different turns the default equality into "not equal".
                .Where.Acao_PDFunc.Value = 3
                .Where.Acao_PDFunc.Operator = WhereParameter.Operand.Different
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)
                .Query.Load()
            End With
            Return coll
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Traz o último historico de prov/desc do funcionário correspondente ao código de provento/desconto e empresa.
    ''' </summary>
    ''' <param name="codProvDesc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarUltimoHistoricoProvDescFuncionarioESocial(codProvDesc As String, numCapRh As Integer, codigoEmpresa As Integer) As Repositorio.HistoricoProvDescFuncInfo
        ' Returns the Info of the highest-numbered history row for the capacity, company and code,
        ' or Nothing when there is none. Callers must check for Nothing.
        Try
            Dim DadosInfo As Repositorio.HistoricoProvDescFuncInfo
            Dim coll As New Repositorio.HistoricoProvDescFunc

            With coll

                .Query.Top = 1
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)

                .Where.NumCapRH_PDFunc.Value = numCapRh
                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                ' Unlike the next method, this one has no Acao_PDFunc filter, so a row with Acao 3
                ' can be returned as the latest.
                .Where.TipoHistorico_PDFunc.Value = 0

                .Query.Load()

                ' GetInfoData is called only when rows were loaded. An empty result returns
                ' Nothing instead.
                If .RowCount > 0 Then
                    DadosInfo = .GetInfoData()
                Else
                    DadosInfo = Nothing
                End If

            End With
            Return DadosInfo

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''  Traz o último historico de prov/desc do funcionário não excluido enviado para o ESocial.
    ''' </summary>
    ''' <param name="NumeroProvDesc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarUltimoHistoricoProvDescFuncionarioESocialSemExcluidos(NumeroProvDesc As Integer, numCapRh As Integer, CodigoEmpresa As Integer) As Repositorio.HistoricoProvDescFuncInfo
        ' This is the same lookup as the previous method, but it also skips rows whose Acao_PDFunc
        ' is 3. The code arrives as an Integer and is assigned to the same CodProvDesc_PDFunc
        ' filter that the other methods fill from a String.
        Try
            Dim DadosInfo As Repositorio.HistoricoProvDescFuncInfo
            Dim coll As New Repositorio.HistoricoProvDescFunc

            With coll

                .Query.Top = 1
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)

                .Where.NumCapRH_PDFunc.Value = numCapRh
                .Where.CodEmp_PDFunc.Value = CodigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = NumeroProvDesc
                .Where.TipoHistorico_PDFunc.Value = 0
                .Where.Acao_PDFunc.Value = 3
                ' The Different operand turns the preceding value into "Acao_PDFunc not equal to
                ' 3".
                .Where.Acao_PDFunc.Operator = WhereParameter.Operand.Different
                .Query.Load()

                If .RowCount > 0 Then
                    DadosInfo = .GetInfoData()
                Else
                    DadosInfo = Nothing
                End If

            End With
            Return DadosInfo

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Looks up a history row by exact DataInicio_PDFunc, not by InicioValidade_PDFunc, and for any
    ''' history type the caller passes. Unlike the other lookups, it sets neither Top nor an order.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescFuncionarioPorDataInicio(ByVal codProvDesc As String, _
                                                               ByVal codigoEmpresa As Integer, _
                                                               ByVal numCapRH As Integer, _
                                                               ByVal tipoHistorico As Byte, _
                                                               ByVal dataInicio As Date) As Repositorio.HistoricoProvDescFuncInfo
        Try
            Dim DadosInfo As Repositorio.HistoricoProvDescFuncInfo
            Dim coll As New Repositorio.HistoricoProvDescFunc

            With coll

                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                .Where.NumCapRH_PDFunc.Value = numCapRH
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico
                ' Equal is set explicitly, so the date must match exactly rather than fall within
                ' a range.
                .Where.DataInicio_PDFunc.Operator = WhereParameter.Operand.Equal
                .Where.DataInicio_PDFunc.Value = dataInicio
                .Query.Load()

                ' When nothing matches, Nothing is returned instead of calling GetInfoData on an
                ' empty collection.
                If .RowCount > 0 Then
                    DadosInfo = .GetInfoData()
                Else
                    DadosInfo = Nothing
                End If

            End With
            Return DadosInfo

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region

End Class
