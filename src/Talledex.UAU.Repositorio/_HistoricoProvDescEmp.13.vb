' Builds query pieces for the _HistoricoProvDescEmp entity in two ways: aggregate columns through
' TearOffAggregateParameter, and join conditions through JoinClause. Each aggregate property
' reaches through the outer clause to the entity's Query and adds a new AggregateParameter on
' every read, with no caching. A JoinClause wraps the one JoinParameter given to its constructor.
' Its column properties cache the JoinCondition returned by a TearOffJoinParameter that is created
' on first use, while AddJoinCondition builds or reuses conditions keyed by the text of the source
' column. ClearJoinConditions empties the registered conditions and the per-column caches together
' so they stay in step, and ClearResultColumn clears result columns separately.
Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateClause"

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every read of one of these properties builds a new AggregateParameter and adds it to
            ''' the query, so reading the same property twice adds the column twice. To configure
            ''' the aggregate, keep the returned object instead of reading the property again.
            ''' </summary>
            Public ReadOnly Property CodPesFav_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The column name string and the Parameters member passed with it must name
                    ' the same column. Every property below follows this pattern, so a new column
                    ' needs both kept in step.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodPesFav_PDEmp", Parameters.CodPesFav_PDEmp)
                    ' The query is looked up through the outer clause and its entity on every read
                    ' rather than held by the tear-off. The parameter therefore lands in whatever
                    ' Query the entity exposes at the moment of the read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets back the same instance that was just passed to
                    ' AddAggregateParameter, so any setup done on the returned object is done on
                    ' the object that was handed to the query.
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Reading ChequeNominal_PDEmp and then CodPesFav_PDEmp makes two
                    ' AddAggregateParameter calls in that order. The order of the reads sets the
                    ' order of the calls, not the order in which the properties appear in this
                    ' file.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ChequeNominal_PDEmp", Parameters.ChequeNominal_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrab_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' No field caches this result, unlike the JoinClause column properties further
                    ' down. Two reads of DiasTrab_PDEmp therefore give two distinct
                    ' AggregateParameter objects for the same column.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrab_PDEmp", Parameters.DiasTrab_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoRes_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoRes_PDEmp", Parameters.CodEventoRes_PDEmp)
                    ' The new parameter is built on the line above before the query is reached. If
                    ' _clause or its entity is Nothing, this line raises NullReferenceException
                    ' and the object just built is added nowhere.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoPonto_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoPonto_PDEmp", Parameters.CodEventoPonto_PDEmp)
                    ' No code in this class removes an aggregate once it is added, so an extra
                    ' read cannot be undone from here.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_PDEmp", Parameters.Anexos_PDEmp)
                    ' A debugger watch, or code that reads properties by reflection, also runs
                    ' this getter. That adds the column exactly as a normal read in code would.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Salario_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Salario_PDEmp", Parameters.Salario_PDEmp)
                    ' The getter takes no arguments and keeps no state of its own. Between reads,
                    ' the only thing that can differ is the query it reaches through
                    ' _clause._entity.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Natureza_PDEmp", Parameters.Natureza_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcINSS_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcINSS_PDEmp", Parameters.NumProcINSS_PDEmp)
                    ' NumProcINSS_PDEmp, NumProcIRRF_PDEmp and NumProcFGTS_PDEmp differ only in
                    ' their column. Reading all three adds three separate aggregates, one for each
                    ' column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcIRRF_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcIRRF_PDEmp", Parameters.NumProcIRRF_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFGTS_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcFGTS_PDEmp", Parameters.NumProcFGTS_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VerbaIrrfPlr_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("VerbaIrrfPlr_PDEmp", Parameters.VerbaIrrfPlr_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasHoras_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasHoras_PDEmp", Parameters.DiasHoras_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncINSS_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncINSS_PDEmp", Parameters.CodIncINSS_PDEmp)
                    ' The three CodInc properties are independent. Reading CodIncINSS_PDEmp does
                    ' not also add CodIncIRRF_PDEmp or CodIncFGTS_PDEmp.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncIRRF_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncIRRF_PDEmp", Parameters.CodIncIRRF_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncFGTS_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncFGTS_PDEmp", Parameters.CodIncFGTS_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExtensaoDecisao_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ExtensaoDecisao_PDEmp", Parameters.ExtensaoDecisao_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioValidade_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("InicioValidade_PDEmp", Parameters.InicioValidade_PDEmp)
                    ' InicioValidade_PDEmp and TerminoValidade_PDEmp are added separately. Reading
                    ' both does not pair them into a range; each becomes its own aggregate entry.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TerminoValidade_PDEmp", Parameters.TerminoValidade_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescFolha_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescFolha_PDEmp", Parameters.DiasTrabDescFolha_PDEmp)
                    ' The three DiasTrabDesc properties each name one column. Reading one of them
                    ' adds only that column, and none of them adds DiasTrab_PDEmp.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescAdiant_PDEmp", Parameters.DiasTrabDescAdiant_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescRescisao_PDEmp", Parameters.DiasTrabDescRescisao_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CapEstorno_PDEmp", Parameters.CapEstorno_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Observacao_PDEmp", Parameters.Observacao_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataInicio_PDEmp", Parameters.DataInicio_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataTermino_PDEmp", Parameters.DataTermino_PDEmp)
                    ' DataInicio_PDEmp and DataTermino_PDEmp follow the same steps as every other
                    ' property here. Reading one has no effect on the other.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Acao_PDEmp", Parameters.Acao_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEvento_PDEmp", Parameters.CodEvento_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alocacao_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Alocacao_PDEmp", Parameters.Alocacao_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AlocacaoDiasTrabDesc_PDEmp", Parameters.AlocacaoDiasTrabDesc_PDEmp)
                    ' AlocacaoDiasTrabDesc_PDEmp is a column of its own. Reading it does not add
                    ' Alocacao_PDEmp or any DiasTrabDesc column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoHistorico_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoHistorico_PDEmp", Parameters.TipoHistorico_PDEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncImp_PDEmp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IncImp_PDEmp", Parameters.IncImp_PDEmp)
                    ' A property added after this one needs all three parts: the name string, the
                    ' Parameters member and this AddAggregateParameter call. Without the call, the
                    ' parameter is built but never reaches the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region	' AggregateClause 

#Region "JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' One cache per column, Nothing until its property is first read. After that the property
        ''' returns the same JoinCondition object on every read.
        ''' </summary>
        Private _Num_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Each field declared in this list also needs its own line in ClearJoinConditions.
        ''' Otherwise it would keep returning its cached condition after the rest have been reset.
        ''' </summary>
        Private _CodProvDesc_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEmp_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descricao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoCalculo_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _QtdeValor_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Porcentual_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BaseCalculo_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _HoraExtraDSR_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcDSR_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _RAIS_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategDirf_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Rescisao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Irrf_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Inss_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Fgts_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DecTerceiro_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Ferias_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PensaoAl_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ContSindical_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BaseAdtoQuinz_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VerbaIrrf_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VerbaDec_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VerbaInss_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Fixo_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorLimite_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorExterno_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Instituto_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEntidade_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Cap_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Retencao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodTv_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' From here on, the fields cover the same columns, in the same order, that
        ''' TearOffAggregateParameter exposes above.
        ''' </summary>
        Private _CodPesFav_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ChequeNominal_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiasTrab_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEventoRes_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEventoPonto_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Salario_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Natureza_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProcINSS_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProcIRRF_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProcFGTS_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _VerbaIrrfPlr_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiasHoras_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodIncINSS_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodIncIRRF_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodIncFGTS_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ExtensaoDecisao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _InicioValidade_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TerminoValidade_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiasTrabDescFolha_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiasTrabDescAdiant_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiasTrabDescRescisao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CapEstorno_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Observacao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataInicio_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataTermino_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Acao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodEvento_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Alocacao_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AlocacaoDiasTrabDesc_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoHistorico_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IncImp_PDEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Set by the constructor. The conditions, the result columns and the tear-off of this
        ''' clause all work on this one join parameter.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As _HistoricoProvDescEmp.JoinClause.TearOffJoinParameter

        ''' <summary>
        ''' The join parameter passed here is the one every later call on this clause acts on.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' The reference is stored exactly as given. If it is Nothing, the constructor still
            ' succeeds, and the first member that reaches through _joinparameter raises
            ' NullReferenceException instead.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and then reused, so every cached column property below is served
        ''' by one TearOffJoinParameter. That tear-off is built on the same join parameter this
        ''' clause was constructed with.
        ''' </summary>
        Public ReadOnly Property TearOff() As JoinClause.TearOffJoinParameter
            Get
                ' The check and the assignment are separate steps, so the tear-off is built once
                ' only when reads do not overlap.
                If _tearOff Is Nothing Then
                    ' The tear-off receives the join parameter itself, not this clause. It works
                    ' with the same JoinParameter but has no reference to this clause or to its
                    ' cached fields.
                    _tearOff = New JoinClause.TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the query result. The name is passed on as given,
        ''' with no brackets or alias added here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on without any check here, so the result for an empty or Nothing
            ' name depends entirely on AddResultColumnFromJoinedTable.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns taken from the joined table; the join conditions stay
        ''' registered.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' To fully reset the join, call both this method and ClearJoinConditions. Either one
            ' alone leaves the other part of the join as it was.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the registered conditions and sets the cached fields of this class back to
        ''' Nothing, so a column property read after the clear registers a new condition. Because
        ''' the method is protected, only this class and derived classes can reset the conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and every cache field after it. A cache left set
            ' would return a condition that is no longer in JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_PDEmp_J = Nothing
            Me._CodProvDesc_PDEmp_J = Nothing
            Me._CodEmp_PDEmp_J = Nothing
            Me._Descricao_PDEmp_J = Nothing
            Me._Tipo_PDEmp_J = Nothing
            Me._TipoCalculo_PDEmp_J = Nothing
            Me._QtdeValor_PDEmp_J = Nothing
            Me._Porcentual_PDEmp_J = Nothing
            Me._BaseCalculo_PDEmp_J = Nothing
            Me._HoraExtraDSR_PDEmp_J = Nothing
            Me._PorcDSR_PDEmp_J = Nothing
            Me._RAIS_PDEmp_J = Nothing
            Me._CategDirf_PDEmp_J = Nothing
            Me._Rescisao_PDEmp_J = Nothing
            Me._Irrf_PDEmp_J = Nothing
            Me._Inss_PDEmp_J = Nothing
            Me._Fgts_PDEmp_J = Nothing
            Me._DecTerceiro_PDEmp_J = Nothing
            Me._Ferias_PDEmp_J = Nothing
            Me._PensaoAl_PDEmp_J = Nothing
            Me._ContSindical_PDEmp_J = Nothing
            Me._BaseAdtoQuinz_PDEmp_J = Nothing
            Me._AtInat_PDEmp_J = Nothing
            Me._VerbaIrrf_PDEmp_J = Nothing
            Me._VerbaDec_PDEmp_J = Nothing
            Me._VerbaInss_PDEmp_J = Nothing
            Me._Fixo_PDEmp_J = Nothing
            Me._ValorLimite_PDEmp_J = Nothing
            Me._ValorExterno_PDEmp_J = Nothing
            Me._Instituto_PDEmp_J = Nothing
            Me._UsrCad_PDEmp_J = Nothing
            Me._DataCad_PDEmp_J = Nothing
            Me._CodEntidade_PDEmp_J = Nothing
            Me._Cap_PDEmp_J = Nothing
            Me._UsrAlt_PDEmp_J = Nothing
            Me._DataAlt_PDEmp_J = Nothing
            Me._Retencao_PDEmp_J = Nothing
            Me._CodTv_PDEmp_J = Nothing
            Me._CodPesFav_PDEmp_J = Nothing
            Me._ChequeNominal_PDEmp_J = Nothing
            Me._DiasTrab_PDEmp_J = Nothing
            Me._CodEventoRes_PDEmp_J = Nothing
            Me._CodEventoPonto_PDEmp_J = Nothing
            Me._Anexos_PDEmp_J = Nothing
            Me._Salario_PDEmp_J = Nothing
            Me._Natureza_PDEmp_J = Nothing
            Me._NumProcINSS_PDEmp_J = Nothing
            Me._NumProcIRRF_PDEmp_J = Nothing
            Me._NumProcFGTS_PDEmp_J = Nothing
            Me._VerbaIrrfPlr_PDEmp_J = Nothing
            Me._DiasHoras_PDEmp_J = Nothing
            Me._CodIncINSS_PDEmp_J = Nothing
            Me._CodIncIRRF_PDEmp_J = Nothing
            Me._CodIncFGTS_PDEmp_J = Nothing
            Me._ExtensaoDecisao_PDEmp_J = Nothing
            Me._InicioValidade_PDEmp_J = Nothing
            Me._TerminoValidade_PDEmp_J = Nothing
            Me._DiasTrabDescFolha_PDEmp_J = Nothing
            Me._DiasTrabDescAdiant_PDEmp_J = Nothing
            Me._DiasTrabDescRescisao_PDEmp_J = Nothing
            Me._CapEstorno_PDEmp_J = Nothing
            Me._Observacao_PDEmp_J = Nothing
            Me._DataInicio_PDEmp_J = Nothing
            Me._DataTermino_PDEmp_J = Nothing
            Me._Acao_PDEmp_J = Nothing
            Me._CodEvento_PDEmp_J = Nothing
            Me._Alocacao_PDEmp_J = Nothing
            Me._AlocacaoDiasTrabDesc_PDEmp_J = Nothing
            Me._TipoHistorico_PDEmp_J = Nothing
            ' The reset list ends without touching _tearOff. Column reads after a clear therefore
            ' still go through the tear-off that was created before it.
            Me._IncImp_PDEmp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for one column of this table, keyed by the text of the column
        ''' on the other side of the join. A second call that produces the same source text returns
        ''' the first condition as it stands, so the ColumnParameter of the later call is not
        ''' applied to it. Every condition created here starts with the given operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim JoinCond As Talledex.UAU.DAL.JoinCondition

            ' The source text comes from the parameter name with every "@" removed, not only a
            ' leading one. For a parameter named "@CodEmp_PDEmp" and a source clause whose joined
            ' alias is "E", it becomes "[E].[CodEmp_PDEmp]"; with no source clause it is the bare
            ' "CodEmp_PDEmp".
            Dim FromColumn As String
            ' FromJoinClause may be this same clause, in which case the text carries this clause's
            ' own joined alias. A Nothing ColumnParameter raises NullReferenceException at the
            ' Name read on either branch, before anything is looked up or registered.
            If FromJoinClause Is Nothing Then
                ' With no source clause the name is used without brackets or alias.
                FromColumn = ColumnParameter.Name.Replace("@","")
            Else
                ' The source clause's alias is read at this moment and built into the text.
                ' Changing that alias later does not reach conditions already built from it.
                FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            ' The lookup and the key are the same FromColumn text. Two calls that spell the source
            ' the same way share one condition. A bracketed form and a bare form of the same
            ' column give two separate conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
                ' A found condition is returned unchanged. It keeps the operand it was created
                ' with, even when this call passes a different Operand.
                JoinCond = Me._joinparameter.JoinConditions(FromColumn)
            Else
                ' Only FromColumn, ColumnParameter and Operand change from call to call. The other
                ' four arguments are the same fixed values for every condition built here.
                JoinCond = New Talledex.UAU.DAL.JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is registered through the join parameter's AddJoinCondition, not
                ' written into JoinConditions here. A later call with the same FromColumn reuses
                ' it only if that method stores it under that key.
                Me._joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function

        ''' <summary>
        ''' The condition comes from the tear-off on first read only and is then served from the
        ''' field. Changes made to the returned condition are therefore seen by later reads of the
        ''' same property.
        ''' </summary>
        Public ReadOnly Property Num_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                ' A condition obtained through AddJoinCondition for the same column is a separate
                ' call and does not fill this field.
                If Me._Num_PDEmp_J Is Nothing Then
                    ' TearOff is read through its property rather than through _tearOff. On a new
                    ' clause, the first column read therefore also creates the tear-off.
                    Me._Num_PDEmp_J = Me.TearOff.Num_PDEmp
                End If
                Return Me._Num_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodProvDesc_PDEmp_J Is Nothing Then
                    ' The cache fields belong to each instance. Two JoinClause objects, even on
                    ' one join parameter, each have their own tear-off and their own cached
                    ' conditions.
                    Me._CodProvDesc_PDEmp_J = Me.TearOff.CodProvDesc_PDEmp
                End If
                Return Me._CodProvDesc_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodEmp_PDEmp_J Is Nothing Then
                    ' If the tear-off returns Nothing, the field stays Nothing. Each later read
                    ' then asks the tear-off again instead of caching the empty result.
                    Me._CodEmp_PDEmp_J = Me.TearOff.CodEmp_PDEmp
                End If
                Return Me._CodEmp_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Descricao_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Descricao_PDEmp_J Is Nothing Then
                    ' The property has no setter. A caller can change the join only through
                    ' members of the returned condition, never by replacing the cached object.
                    Me._Descricao_PDEmp_J = Me.TearOff.Descricao_PDEmp
                End If
                Return Me._Descricao_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Tipo_PDEmp_J Is Nothing Then
                    Me._Tipo_PDEmp_J = Me.TearOff.Tipo_PDEmp
                End If
                Return Me._Tipo_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoCalculo_PDEmp_J Is Nothing Then
                    ' TipoCalculo_PDEmp and Tipo_PDEmp have separate fields and separate tear-off
                    ' reads. Reading one leaves the other field Nothing.
                    Me._TipoCalculo_PDEmp_J = Me.TearOff.TipoCalculo_PDEmp
                End If
                Return Me._TipoCalculo_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property QtdeValor_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._QtdeValor_PDEmp_J Is Nothing Then
                    ' Reading a column property does not add that column to the result. Result
                    ' columns are added only by name, through AddResultColumn.
                    Me._QtdeValor_PDEmp_J = Me.TearOff.QtdeValor_PDEmp
                End If
                Return Me._QtdeValor_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Porcentual_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Porcentual_PDEmp_J Is Nothing Then
                    ' No string is built on this path, unlike in AddJoinCondition. No alias is
                    ' added and no "@" is removed here; the column is chosen only by the member
                    ' name on the tear-off.
                    Me._Porcentual_PDEmp_J = Me.TearOff.Porcentual_PDEmp
                End If
                Return Me._Porcentual_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._BaseCalculo_PDEmp_J Is Nothing Then
                    Me._BaseCalculo_PDEmp_J = Me.TearOff.BaseCalculo_PDEmp
                End If
                Return Me._BaseCalculo_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property HoraExtraDSR_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._HoraExtraDSR_PDEmp_J Is Nothing Then
                    ' HoraExtraDSR_PDEmp and PorcDSR_PDEmp are cached separately. The order of
                    ' their first reads only decides the order of the two tear-off reads.
                    Me._HoraExtraDSR_PDEmp_J = Me.TearOff.HoraExtraDSR_PDEmp
                End If
                Return Me._HoraExtraDSR_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property PorcDSR_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcDSR_PDEmp_J Is Nothing Then
                    Me._PorcDSR_PDEmp_J = Me.TearOff.PorcDSR_PDEmp
                End If
                Return Me._PorcDSR_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property RAIS_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._RAIS_PDEmp_J Is Nothing Then
                    Me._RAIS_PDEmp_J = Me.TearOff.RAIS_PDEmp
                End If
                Return Me._RAIS_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CategDirf_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CategDirf_PDEmp_J Is Nothing Then
                    Me._CategDirf_PDEmp_J = Me.TearOff.CategDirf_PDEmp
                End If
                Return Me._CategDirf_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Rescisao_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Rescisao_PDEmp_J Is Nothing Then
                    ' The same steps repeat for each column: test the field, fill it from the
                    ' tear-off member of the same name, then return it. A new column property
                    ' needs its own field and its own reset line in ClearJoinConditions.
                    Me._Rescisao_PDEmp_J = Me.TearOff.Rescisao_PDEmp
                End If
                Return Me._Rescisao_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Irrf_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Irrf_PDEmp_J Is Nothing Then
                    Me._Irrf_PDEmp_J = Me.TearOff.Irrf_PDEmp
                End If
                Return Me._Irrf_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Inss_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Inss_PDEmp_J Is Nothing Then
                    ' Irrf_PDEmp, Inss_PDEmp and Fgts_PDEmp each read a different field and a
                    ' different tear-off member. If a getter is copied without renaming both, two
                    ' properties end up sharing one cache or overwriting it.
                    Me._Inss_PDEmp_J = Me.TearOff.Inss_PDEmp
                End If
                Return Me._Inss_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Fgts_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Fgts_PDEmp_J Is Nothing Then
                    Me._Fgts_PDEmp_J = Me.TearOff.Fgts_PDEmp
                End If
                Return Me._Fgts_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DecTerceiro_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DecTerceiro_PDEmp_J Is Nothing Then
                    ' The field for DecTerceiro_PDEmp is reset by ClearJoinConditions along with
                    ' every other field in this class.
                    Me._DecTerceiro_PDEmp_J = Me.TearOff.DecTerceiro_PDEmp
                End If
                Return Me._DecTerceiro_PDEmp_J
            End Get
        End Property

    End Class

#End Region	' JoinClause

End Class
