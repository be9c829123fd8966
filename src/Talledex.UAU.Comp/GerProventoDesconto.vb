' Exposes fixed rubric codes and type letters, eSocial incidence reference code lists, and data
' access over the ProvDesc, ProvDescEmp and ProvDescFunc tables. The query methods follow one
' pattern: they configure a DAL object with result columns, joins and WHERE values, call Load with
' "AND", and hand the loaded object back for the caller to read. The class is marked ComClass, so
' it can also be called through COM. PreparaHistoricoProvDescESocial loads a rubric record and
' then routes to an insert, change or exclusion history routine, at either employee or company
' level. Callers read the generated inconsistencies through QtdeInconsistencia and
' InconsistenciasGeradas, which share one backing list.
Option Explicit On
Imports System.Text


Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.Repositorio.InterfaceProvDesc
Imports System.Text.RegularExpressions
Imports Talledex.UAU.DAL


<ComClass()>
Partial Public Class GerProventoDesconto

#Region "[Propriedades e Atributos]"
    ''' <summary>
    ''' Protected, so the pipe delimiter is also reachable from derived classes.
    ''' </summary>
    Protected Const Separador As String = "|"

    Private disposedValue As Boolean

    ''' <summary>
    ''' These fixed rubric codes are returned as strings, so they can be compared directly with
    ''' textual code columns without conversion.
    ''' </summary>
    Public ReadOnly Property RubricaDescontoAssistenciaMedica() As String
        Get
            Return "9219"
        End Get
    End Property
    Public ReadOnly Property RubricaAssistenciaMedica() As String
        Get
            Return "9911"
        End Get
    End Property
    Public ReadOnly Property RubricaOutrosValoresInformativos() As String
        Get
            Return "9989"
        End Get
    End Property

    ''' <summary>
    ''' The array literal builds a new array on every read, so a caller that changes the returned
    ''' array does not affect other callers. Membership checks compare strings, so "1" would not
    ''' match "01".
    ''' </summary>
    Public ReadOnly Property CodigosReferenciaIncidenciaIRRFFerias As String()
        Get
            Return {"00", "01", "13", "33", "43", "46", "53", "63", "75", "93", "79"}
        End Get

    End Property

    Private _EnumCodigoReferencia As New EnumCodigoReferencia

    ''' <summary>
    ''' Backing list for both QtdeInconsistencia and InconsistenciasGeradas. It starts empty for
    ''' each instance.
    ''' </summary>
    Private _inconsistenciasGeradas As New List(Of InconsistenciasDeTelaInfo)

    ''' <summary>
    ''' This list mixes two-digit and four-digit codes ("9082", "9083"), so any matching must use
    ''' the full string.
    ''' </summary>
    Public ReadOnly Property CodigosReferenciaIncidenciaIRRFS1210 As String()
        Get
            Return {"31", "32", "33", "34", "35", "51", "52", "53", "54", "55", "81", "82", "83", "9082", "9083"}
        End Get
    End Property


    Public ReadOnly Property CodigosReferenciaIncidenciaINSSSalarioMaternidade As String()
        Get
            Return {"21"}
        End Get
    End Property

    Public ReadOnly Property CodigosReferenciaIncidenciaIRRFRubricasInformativas As String()
        Get
            ' Both "9" and "09" are listed, so a plain string comparison matches the code whether
            ' or not it has a leading zero.
            Return {"00", "79", "9", "09"}
        End Get
    End Property

    Public ReadOnly Property CodigosReferenciaIncidenciaINSSRubricasInformativas As String()
        Get
            Return {"00"}
        End Get
    End Property

    Public ReadOnly Property CodigosReferenciaIncidenciaFGTSRubricasInformativas As String()
        Get
            Return {"00"}
        End Get
    End Property

    Public ReadOnly Property RubricasDeFerias As String()
        Get
            ' Evaluated again on every read, because nothing caches the list. A caller that uses
            ' it in a loop should keep it in a local variable.
            Return ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.RubricasDeFerias, False).ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Builds a SQL fragment that excludes rubric codes 700 to 799. For example, "PD" gives
    ''' "(PD.CodProvDesc &lt; 700 OR PD.CodProvDesc &gt; 799)", and the default "" gives the same
    ''' text without a prefix.
    ''' </summary>
    Public Function RetornaFiltroExcetoPorFora(Optional nomeTabela As String = "") As String

        ' The dot is appended only when a table name is given, so an empty or Nothing name leaves
        ' the column unqualified.
        nomeTabela = If(String.IsNullOrEmpty(nomeTabela), nomeTabela, nomeTabela & ".")
        Return $"({nomeTabela}CodProvDesc < 700 OR {nomeTabela}CodProvDesc > 799)"
    End Function

    ''' <summary>
    ''' Friend, so only code in this assembly can use it. A new list is built on each call, so
    ''' callers may change it freely.
    ''' </summary>
    Friend ReadOnly Property CamposESocial() As List(Of String)
        Get
            Return New List(Of String) From
                    {
                                       "InicioValidade_PD",
                                       "TerminoValidade_PD",
                                       "Descricao_PD",
                                       "Natureza_PD",
                                       "Tipo_PD",
                                       "CodIncINSS_PD",
                                       "CodIncIRRF_PD",
                                       "CodIncFGTS_PD",
                                       "Observacao_PD",
                                       "NumProcINSS_PD",
                                       "NumProcIRRF_PD",
                                       "NumProcFGTS_PD",
                                       "ExtensaoDecisao_PD"
                    }
        End Get
    End Property

    ''' <summary>
    ''' Pairs each single-letter rubric type from the properties below with its display label. A new
    ''' list is built per call.
    ''' </summary>
    Public Function TiposDeRubricas() As ListObjectVb6
        Dim _tipos As New ListObjectVb6

        _tipos.AddValorComChave(RubricaProvento, "Provento")
        _tipos.AddValorComChave(RubricaDesconto, "Desconto")
        _tipos.AddValorComChave(RubricaInformativa, "Informativa")
        _tipos.AddValorComChave(RubricaInformativaDedutora, "Informativa Dedutora")

        Return _tipos
    End Function

    ''' <summary>
    ''' Same pattern as TiposDeRubricas, covering the two calculation types "V" and "Q".
    ''' </summary>
    Public Function TiposCalculoRubricas() As ListObjectVb6
        Dim _tipos As New ListObjectVb6

        _tipos.AddValorComChave(TipoCalculoRubricaValor, "Valor")
        _tipos.AddValorComChave(TipoCalculoRubricaQuantidade, "Quantidade")

        Return _tipos
    End Function

    Public ReadOnly Property RubricaProvento() As String
        Get
            Return "P"
        End Get
    End Property
    Public ReadOnly Property RubricaDesconto() As String
        Get
            Return "D"
        End Get
    End Property
    Public ReadOnly Property RubricaInformativa() As String
        Get
            Return "I"
        End Get
    End Property
    Public ReadOnly Property RubricaInformativaDedutora() As String
        Get
            Return "T"
        End Get
    End Property

    Public ReadOnly Property TipoCalculoRubricaValor() As String
        Get
            Return "V"
        End Get
    End Property
    Public ReadOnly Property TipoCalculoRubricaQuantidade() As String
        Get
            Return "Q"
        End Get
    End Property

    ''' <summary>
    ''' "D" here means thirteenth-salary incidence, and it is also the code for RubricaDesconto.
    ''' Compare these letters only within their own domain.
    ''' </summary>
    Public ReadOnly Property IncidenciaSobreSalario() As String
        Get
            Return "S"
        End Get
    End Property
    Public ReadOnly Property IncidenciaSobreFerias() As String
        Get
            Return "F"
        End Get
    End Property
    Public ReadOnly Property IncidenciaSobreDecimoTerceiro() As String
        Get
            Return "D"
        End Get
    End Property

    ''' <summary>
    ''' The getter always reports the live count of _inconsistenciasGeradas. The setter body is
    ''' empty, so assigning a value has no effect on the count.
    ''' </summary>
    Public Property QtdeInconsistencia As Integer
        Get
            Return _inconsistenciasGeradas.Count
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ' GetProp para retornar as InconsistenciasDeTelaInfo gerado para a tela ProvisoesDescontos do modulo Comp/Repositorio
    Public ReadOnly Property InconsistenciasGeradas As List(Of InconsistenciasDeTelaInfo)
        Get
            ' Returns the list itself, not a copy. Anything a caller adds or removes changes
            ' QtdeInconsistencia too.
            Return _inconsistenciasGeradas
        End Get
    End Property
#End Region

#Region "Coluna nova na tabela ProvDesc para controlar valor orçamentário das rubricas"

    Public Sub InserirProvDescGeral(infoProvDescGeral As ProvDescInfo)
        Try
            ' The Using block disposes the DAO as soon as Insert finishes, whether it succeeds or
            ' throws.
            Using objPRoventoDescontoGeral As New ProvDesc
                objPRoventoDescontoGeral.Insert(infoProvDescGeral)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the loaded ProvDesc without disposing it, so the caller owns the object and must
    ''' dispose it. The result columns, joins and the optional nature filter together decide which
    ''' rows and fields the caller can read.
    ''' </summary>
    Public Function ConsultarProventosDescontosGeraisPorNaturezaRubrica(Optional NaturezaRubrica As String = "") As ProvDesc
        Dim objProvDescDao As New ProvDesc

        Try
            Dim strJoin As String

            With objProvDescDao
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CodProvDesc_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Descricao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Tipo_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Cap_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Retencao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.TipoCalculo_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.QtdeValor_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Porcentual_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.BaseCalculo_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.HoraExtraDSR_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.PorcDSR_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.RAIS_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CategDirf_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Rescisao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Irrf_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Inss_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Fgts_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DecTerceiro_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Ferias_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.PensaoAl_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.ContSindical_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.BaseAdtoQuinz_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.AtInat_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.VerbaIrrfPlr_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.VerbaIrrf_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.VerbaDec_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.VerbaInss_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Fixo_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.ValorLimite_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.ValorExterno_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Instituto_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.ChequeNominal_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CodEventoRes_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Salario_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.UsrCad_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DataCad_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Natureza_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DiasHoras_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Anexos_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.ExtensaoDecisao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.InicioValidade_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.TerminoValidade_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CapEstorno_PD)

                ' Getprop para retornar os dados do NumProc do Tipo 34 da Tabela ProcessoESocial vinculada ao Cod Provento e Desconto
                .Query.AddResultExpression("convert(NVARCHAR,PINSS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PINSS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PINSS.NumProc_proce) + ' - ' + convert(NVARCHAR,PINSS.DataIniValidade_proce, 103) AS NumProcINSS_PD")

                ' Getprop para retornar os dados do NumProc do Tipo 41 da Tabela ProcessoESocial vinculada ao Cod Provento e Desconto
                .Query.AddResultExpression("convert(NVARCHAR,PFGTS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PFGTS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.NumProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.DataIniValidade_proce, 103) AS NumProcFGTS_PD")

                ' Getprop para retornar os dados do NumProc do Tipo 26 da Tabela ProcessoESocial vinculada ao Cod Provento e Desconto
                .Query.AddResultExpression("convert(NVARCHAR,PIRRF.Numero_proce) +  ' - ' +  convert(NVARCHAR,PIRRF.TipoProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.NumProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.DataIniValidade_proce, 103) AS NumProcIRRF_PD")

                ' Getprop para retornar os dados de IncINSS vinculados ao Cod Provento e Desconto
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CodIncINSS_PD)
                ' Getprop para retornar os dados de IncIRRF vinculados ao Cod Provento e Desconto
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CodIncIRRF_PD)
                ' Getprop para retornar os dados de IncFGTS vinculados ao Cod Provento e Desconto
                .Query.AddResultColumn(_ProvDesc.ColumnNames.CodIncFGTS_PD)


                ' These day and allocation columns come back with the rubric, after the incidence
                ' codes.
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DiasTrabDescFolha_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DiasTrabDescAdiant_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DiasTrabDescRescisao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.DiasTrab_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.Alocacao_PD)
                .Query.AddResultColumn(_ProvDesc.ColumnNames.AlocacaoDiasTrabDesc_PD)

                ' The left outer join keeps rubrics that have no favored person. Rows from Pessoas
                ' are matched on CodPesFav_PD = Cod_pes, and all of their columns are returned.
                .Joins.Add(EnTabelaVideao.Pessoas, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Pessoas").CodPesFav_PD.JoinColumn = _Pessoas.ColumnNames.Cod_pes
                .Joins("Pessoas").AddResultColumn("*")
                ' 13/06/2018 Suporte:8151 [ESOCIAL]Tela de alteração de descontos fixos da ficha funcional.
                .Joins.Add(EnTabelaVideao.TabelasESocial, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("TabelasESocial").Natureza_PD.JoinColumn = _TabelasESocial.ColumnNames.Codigo_tes
                ' Table type 11 is added to the join condition rather than the WHERE clause, so
                ' rubrics with no matching nature entry are still returned, with a null
                ' description.
                With CType(.Joins("TabelasESocial").AddJoinCondition(.Joins("TabelasESocial"), _TabelasESocial.Parameters.TipoTabela_tes, WhereParameter.Operand.Equal), WhereParameter)
                    .UseParameter = True
                    .Value = 11 'fixo, referente a tabela 11 do xml
                End With
                .Joins("TabelasESocial").AddResultColumn(_TabelasESocial.ColumnNames.Descricao_tes)
                'FIM Suporte:8151 [ESOCIAL]Tela de alteração de descontos fixos da ficha funcional.
                ' Getprops abaixo para retornar os dados dos NumProc do Tipo 34 - 41 - 26 da Tabela ProcessoESocial vinculada ao Cod Provento e Desconto
                .Joins.Add(EnTabelaVideao.ProcessoESocial, "PINSS", JoinParameter.enumJoinType.LeftOuterJoin, False)
                ' ProcessoESocial is joined three times, once per aliased process column. The
                ' aliases PINSS, PFGTS and PIRRF must stay identical to the prefixes used in the
                ' result expressions above, or the generated SQL will reference unknown tables.
                .Joins("PINSS").NumProcINSS_PD.JoinColumn = "Numero_proce"
                .Joins.Add(EnTabelaVideao.ProcessoESocial, "PFGTS", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("PFGTS").NumProcFGTS_PD.JoinColumn = "Numero_proce"
                .Joins.Add(EnTabelaVideao.ProcessoESocial, "PIRRF", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("PIRRF").NumProcIRRF_PD.JoinColumn = "Numero_proce"
                ' Joins para trazer as  Codigos E-Social vinculados as rubricas para Inss,Irrf,Fgts
                'Formação da Consulta CodIncINSS_PD Rubricas 
                strJoin = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
                ' The join source is a raw subquery already filtered by Tipo_tces. Each of the
                ' three aliases CINSS, CIRRF and CFGTS therefore matches a rubric's incidence code
                ' only against codes of its own type (INSS, IRRF or FGTS).
                .Joins.Add(strJoin, "CINSS", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CINSS").CodIncINSS_PD.JoinColumn = "CodESocial_tces"
                'Formação da Consulta CodIncIRRF_PD Rubricas 
                strJoin = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
                .Joins.Add(strJoin, "CIRRF", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CIRRF").CodIncIRRF_PD.JoinColumn = "CodESocial_tces"
                'Formação da Consulta CodIncFGTS_PD Rubricas 
                strJoin = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
                .Joins.Add(strJoin, "CFGTS", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CFGTS").CodIncFGTS_PD.JoinColumn = "CodESocial_tces"
                ' Fim -13/06/2018 Suporte:8151 [ESOCIAL]Tela de alteração de descontos fixos da ficha funcional.
                If NaturezaRubrica <> "" Then
                    ' The filter is applied only for a non-empty value. With the default "", every
                    ' rubric is loaded.
                    .Where.Natureza_PD.Value = NaturezaRubrica
                End If

                ' Load runs the query built above, combining any WHERE conditions with AND.
                .Query.Load("AND")
            End With
            Return objProvDescDao
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' No explicit result columns are added to the ProvDesc part, so it comes back with the DAL's
    ''' default columns, plus the description columns from the joins. The caller owns the returned
    ''' object.
    ''' </summary>
    Public Function ConsultarProventosDescontosGeraisPorChave(codProvDesc_PD As String) As ProvDesc

        Dim objProvDescDao As New ProvDesc

        Try

            With objProvDescDao
                .Joins.Add(EnTabelaVideao.Pessoas, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Pessoas").CodPesFav_PD.JoinColumn = _Pessoas.ColumnNames.Cod_pes
                .Joins("Pessoas").AddResultColumn("*")

                .Joins.Add(EnTabelaVideao.TabelasESocial, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("TabelasESocial").Natureza_PD.JoinColumn = _TabelasESocial.ColumnNames.Codigo_tes
                With CType(.Joins("TabelasESocial").AddJoinCondition(.Joins("TabelasESocial"), _TabelasESocial.Parameters.TipoTabela_tes, WhereParameter.Operand.Equal), WhereParameter)
                    .UseParameter = True
                    .Value = 11 'fixo, referente a tabela 11 do xml
                End With
                .Joins("TabelasESocial").AddResultColumn(_TabelasESocial.ColumnNames.Descricao_tes)

                .Joins.Add(EnTabelaVideao.Cap, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Cap").Cap_PD.JoinColumn = _Cap.ColumnNames.Codigo_cger
                .Joins("Cap").AddResultColumn(_Cap.ColumnNames.Desc_cger)

                ' Cap is joined a second time under its own alias, CapEstorno, because one query
                ' cannot join the same table twice under one name. That alias feeds the "code -
                ' description" expression CapEstorno_Desc.
                .Joins.Add(EnTabelaVideao.Cap, "CapEstorno", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("CapEstorno").CapEstorno_PD.JoinColumn = _Cap.ColumnNames.Codigo_cger
                .Query.AddResultExpression("convert(NVARCHAR,CapEstorno.Codigo_cger) +  ' - ' +  convert(NVARCHAR,CapEstorno.Desc_cger) AS CapEstorno_Desc")

                .Joins.Add(EnTabelaVideao.TipoVenc, JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("TipoVenc").CodTv_PD.JoinColumn = _TipoVenc.ColumnNames.Cod_tv
                .Joins("TipoVenc").AddResultColumn(_TipoVenc.ColumnNames.Descr_tv)


                ' Filters on the single rubric code. An unknown code leaves the returned object
                ' with zero rows instead of raising an error.
                .Where.CodProvDesc_PD.Value = codProvDesc_PD

                objProvDescDao.Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With
            Return objProvDescDao
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The filter is set only for a positive code. Passing 0 or a negative value loads every
    ''' ProvDesc row. For example, 0 gives the whole table, while 15 gives at most the single row
    ''' for rubric 15.
    ''' </summary>
    Public Function ConsultarProvDescGeraisPorChave(codProvDesc_PD As Int32) As ProvDesc
        Dim objProvDesc As New ProvDesc

        Try

            With objProvDesc
                If codProvDesc_PD > 0 Then
                    .Where.CodProvDesc_PD.Value = codProvDesc_PD
                End If
                objProvDesc.Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With

            Return objProvDesc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True if the rubric is linked to the employee (ProvDescFunc); only when it is not
    ''' does it check the company link (ProvDescEmp). Note the argument order: this method takes
    ''' (code, company, CapRH number), but ConsultarProvDescFuncPorChave receives (code, CapRH
    ''' number, company).
    ''' </summary>
    Public Function ValidaProvDescPorCodigoPorEmpresaPorNumeroCapRH(ByVal codProvDesc_PD As Int32, ByVal empresa As Int32, ByVal numeroCapRH As Int32) As Boolean
        Dim objProvDescEmp As New ProvDescEmp
        Dim objProvDescFunc As New ProvDescFunc
        Try
            objProvDescFunc = ConsultarProvDescFuncPorChave(codProvDesc_PD, numeroCapRH, empresa)
            If objProvDescFunc.RowCount > 0 Then
                Return True
            Else
                objProvDescEmp = ConsultarProvDescEmpPorChave(codProvDesc_PD, empresa)
                If objProvDescEmp.RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreparaHistoricoProvDescESocial(ByVal eventoConf As EventoConfirmadoInfo, ByVal codigo As String, ByVal usuarioLogado As String) As ResultadoExecucao
        Try

            Dim rst As New UAUADODB.Recordset
            Dim resultado As New ResultadoExecucao
            Dim dataFim As String

            If Not eventoConf.IsColumnNull("DataTermino_evtc") Then
                dataFim = eventoConf.DataTermino_evtc
            End If

            ' Loads the rubric record for the event's company and the given code. The routing
            ' below relies on the NumCapRH_PDFunc field of the current record.
            rst = CarregaBuscaProvDescTotal(4, rst, "", eventoConf.CodEmp_evtc, codigo, False, True, True, True, "", False, "", True)

            ' Action 3 routes to the exclusion adjustments and action 2 to the change routines.
            ' Any other value falls through to the insert routines.
            If eventoConf.AcaoEvento_evtc = 3 Then
                ' A CapRH number greater than zero means an employee-level rubric, so the employee
                ' history routines are used. Zero or less selects the company-level ones. For
                ' example, action 2 with NumCapRH_PDFunc 15 calls
                ' AlteraHistoricoProvDescFuncESocialAposEvento with 15.
                If rst.Fields("NumCapRH_PDFunc").Value > 0 Then
                    resultado = AjustarHistoricoProvDescFuncESocialAposEventoExclusao(rst, eventoConf, rst.Fields("NumCapRH_PDFunc").Value, usuarioLogado)
                Else
                    resultado = AjustarHistoricoProvDescEmpESocialAposEventoExclusao(rst, eventoConf, usuarioLogado)
                End If
            ElseIf eventoConf.AcaoEvento_evtc = 2 Then
                If rst.Fields("NumCapRH_PDFunc").Value > 0 Then
                    resultado = AlteraHistoricoProvDescFuncESocialAposEvento(rst, eventoConf, rst.Fields("NumCapRH_PDFunc").Value, usuarioLogado)
                Else
                    resultado = AlteraHistoricoProvDescEmpESocialAposEvento(rst, eventoConf, usuarioLogado)
                End If
            Else
                If rst.Fields("NumCapRH_PDFunc").Value > 0 Then
                    resultado = InserirHistoricoProvDescFuncESocialAposEvento(rst, eventoConf, rst.Fields("NumCapRH_PDFunc").Value, usuarioLogado)
                Else
                    resultado = InserirHistoricoProvDescEmpESocialAposEvento(rst, eventoConf, usuarioLogado)
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result has one row only when the rubric is active (AtInat_PD = '0') and is referenced
    ''' somewhere in the listed tables or settings. Callers test RowCount, where 0 means the rubric
    ''' is unused or inactive.
    ''' </summary>
    Public Function VerificarSeExisteRubricaNosCadastros(ByVal rubricas As Int32) As ProvDesc

        Dim strQuery As StringBuilder = New StringBuilder()
        Dim objProvDescDao As New ProvDesc

        Try

            With strQuery
                .AppendLine("   SELECT CodProvDesc_PD")
                .AppendLine("   FROM ProvDesc ")
                .AppendLine("   WHERE   EXISTS ( ")
                .AppendLine("           SELECT 1  FROM MovFunc WHERE CodProvDesc_MovF = CodProvDesc_PD GROUP BY CodProvDesc_MovF ")
                .AppendLine("           UNION   ")
                .AppendLine("           SELECT 1  FROM FixaFunc WHERE CodProvDesc_FF = CodProvDesc_PD GROUP BY CodProvDesc_FF   ")
                .AppendLine("           UNION   ")
                ' A loan references the rubric through either its main rubric column or its
                ' surcharge rubric column.
                .AppendLine("           SELECT 1 FROM EmprestimoFunc WHERE CodProvDesc_timo = CodProvDesc_PD OR CodProvDescAcresc_timo = CodProvDesc_PD GROUP BY CodProvDesc_timo   ")
                .AppendLine("           UNION   ")
                .AppendLine("           SELECT 1 FROM EmprestimoMovFunc WHERE CodProvDesc_EmpFunc = CodProvDesc_PD GROUP BY CodProvDesc_EmpFunc   ")
                .AppendLine("           UNION ")
                .AppendLine("           SELECT 1 FROM   ProvDescTarefa WHERE  CodProvDesc_PDTar = CodProvDesc_PD  GROUP BY CodProvDesc_PDTar   ")
                .AppendLine("           UNION ")
                ' The setting is compared as text against the converted code, so a stored value of
                ' "0123" does not match rubric 123.
                .AppendLine("           SELECT 1 FROM   ConfigGerais WHERE  Item_cfg = 'EventoSindicato' AND Valor_cfg =  CONVERT(VARCHAR, CodProvDesc_PD)  GROUP BY Item_cfg")
                .AppendLine("   )    ")
                .AppendLine("       AND AtInat_PD = '0'    ")
                ' The parameter is Int32, so only a number can be formatted into the SQL text.
                .AppendLine(String.Format("      AND CodProvDesc_PD = {0}", rubricas))


                ' loadDefaultView runs the raw SQL directly and bypasses the Query and Where
                ' builders used by the other methods.
                objProvDescDao.loadDefaultView(strQuery.ToString())
            End With
            Return objProvDescDao

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Inserir provento/desconto por empresa caso bypassando a validação do UI.
    ''' </summary>
    ''' <param name="infoProvDescEmpresa">Informações do provento/desconto para inserir</param>
    ''' <remarks></remarks>
    Public Sub InserirProvDescEmpresa(infoProvDescEmpresa As ProvDescEmpInfo)

        Try
            ' The DAO is disposed right after Insert. No validation happens here, so the caller
            ' must supply consistent data in the info object.
            Using objProvEventoEmpresa As New ProvDescEmp
                objProvEventoEmpresa.Insert(infoProvDescEmpresa)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region


End Class
