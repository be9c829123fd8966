' Builds the aggregate and join parts of a query over the columns of _EmpFiscal, with one member
' per column. In AggregateClause, each TearOffAggregateParameter getter creates a new
' AggregateParameter for its column and registers it with the entity's query on every read. The
' clause's own properties keep the first parameter they fetch from TearOff in a _W field, so later
' reads register nothing more. AggregateClauseReset clears those fields and then flushes the
' query's aggregate list, so both start empty together. JoinClause wraps one JoinParameter and
' shares it with a TearOffJoinParameter that it builds on first use. Its column properties cache
' JoinConditions in _J fields, AddJoinCondition finds or adds conditions keyed by a column name
' that may be qualified by an alias, and ClearJoinConditions empties the dictionary and the caches
' together.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpFiscal
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Drops every cached aggregate parameter and the query's registered aggregates, so the
        ''' next property read starts the aggregate list from scratch.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every _W field has to be cleared here. A field left set would keep returning a
            ' parameter that FlushAggregateParameters has already removed from the query.
            Me._Empresa_efisc_W = Nothing
            ' None of these assignments reads another field or touches the query, so their order
            ' among themselves does not matter.
            Me._RegTributario_efisc_W = Nothing
            Me._IdentificadorSCP_efisc_W = Nothing
            Me._TipoEscrituracao_efisc_W = Nothing
            Me._BuscaReceitaSPED_efisc_W = Nothing
            Me._ReceitaValFuturoSPED_efisc_W = Nothing
            Me._CodigoArb_efisc_W = Nothing
            Me._CodigoCMC_efisc_W = Nothing
            Me._NumApiEntrada_efisc_W = Nothing
            Me._NumApiSaida_efisc_W = Nothing
            Me._PorcCreditoSimplesNacional_efisc_W = Nothing
            Me._IndObrigatoriedadeECD_efisc_W = Nothing
            Me._EnviarEFDReinf_efisc_W = Nothing
            Me._DataInicioValidadeReinf_efisc_W = Nothing
            Me._TipoAmbienteReinf_efisc_W = Nothing
            Me._ContabilizaPagadora_efisc_W = Nothing
            Me._TipoContribuinteICMS_efisc_W = Nothing
            Me._NumApiEntradaServ_efisc_W = Nothing
            Me._NumApiSaidaServ_efisc_W = Nothing
            Me._SerieNFSaidaServ_efisc_W = Nothing
            Me._CriarDocFiscalProcApuracao_efisc_W = Nothing
            Me._EspecieDocFiscalProcApuracao_efisc_W = Nothing
            Me._GerarGuiaTributoApuracao_efisc_W = Nothing
            Me._ParcelarPagamentoApuracao_efisc_W = Nothing
            Me._QtdeParcelasPgtoApuracao_efisc_W = Nothing
            Me._ValorMinimoPgtoApuracao_efisc_W = Nothing
            Me._SerieNFEntradaServ_efisc_W = Nothing
            Me._ValorMinimoPgtoRET_efisc_W = Nothing
            ' Once this line runs, every _W field is Nothing. The next read of any cached property
            ' then finds Nothing and goes back to TearOff.
            Me._CalculoICMSDesonerado_efisc_W = Nothing
            ' The fields and the query's list are cleared together so they stay in step. A
            ' parameter still cached after the flush would be handed out by its property without
            ' being part of the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "Aggregate Parameter TearOff"
        ''' <summary>
        ''' Builds aggregate parameters on demand for each column of this entity. ComVisible(False)
        ''' keeps this nested type out of COM export.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter


            ''' <summary>
            ''' The clause is kept so each getter can reach its entity's query. Every getter reads
            ''' through it, so it must not be Nothing.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' No check for Nothing is made here. A Nothing clause is stored as it is and fails
                ' only at the first getter read, when _clause._entity is dereferenced.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each getter in this class changes the query as well as returning a value. Even a
            ''' read whose result is thrown away adds an aggregate to the query.
            ''' </summary>
            Public ReadOnly Property Empresa_efisc() As AggregateParameter
                Get
                    ' The column name string and the Parameters entry are given separately, so
                    ' renaming a column means changing both.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_efisc", Parameters.Empresa_efisc)
                    ' Every read of this getter builds a new parameter and registers it with the
                    ' query, so reading it twice adds the column twice. Callers that want a single
                    ' registration go through the cached properties further down in
                    ' AggregateClause.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same instance that was passed to
                    ' AddAggregateParameter. This getter keeps no reference of its own to it
                    ' afterwards.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The first argument is the column name as a string and the second is the matching
            ''' Parameters member. Nothing here checks that they agree, so a mismatch would pair one
            ''' column's name with another column's parameter without any error.
            ''' </summary>
            Public ReadOnly Property RegTributario_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RegTributario_efisc", Parameters.RegTributario_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentificadorSCP_efisc() As AggregateParameter
                Get
                    ' No field caches the result, so each read creates a distinct object.
                    ' Comparing the results of two reads with Is gives False, even though both
                    ' name the same column.
                    Dim where As AggregateParameter = New AggregateParameter("IdentificadorSCP_efisc", Parameters.IdentificadorSCP_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEscrituracao_efisc() As AggregateParameter
                Get
                    ' The where local is dropped when the getter returns. What lasts is the
                    ' registration with the query and whatever the caller does with the returned
                    ' object.
                    Dim where As AggregateParameter = New AggregateParameter("TipoEscrituracao_efisc", Parameters.TipoEscrituracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BuscaReceitaSPED_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BuscaReceitaSPED_efisc", Parameters.BuscaReceitaSPED_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReceitaValFuturoSPED_efisc() As AggregateParameter
                Get
                    ' A getter here never returns Nothing, because it returns the object it has
                    ' just built with New.
                    Dim where As AggregateParameter = New AggregateParameter("ReceitaValFuturoSPED_efisc", Parameters.ReceitaValFuturoSPED_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoArb_efisc() As AggregateParameter
                Get
                    ' Apart from _clause, the getters hold no state, so they can be read in any
                    ' order. The effect of each one depends only on the query reached through
                    ' _clause at the moment of the read.
                    Dim where As AggregateParameter = New AggregateParameter("CodigoArb_efisc", Parameters.CodigoArb_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCMC_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoCMC_efisc", Parameters.CodigoCMC_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntrada_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumApiEntrada_efisc", Parameters.NumApiEntrada_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaida_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumApiSaida_efisc", Parameters.NumApiSaida_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As AggregateParameter
                Get
                    ' The getters differ only in the column they name. A getter that is never read
                    ' adds nothing to the query.
                    Dim where As AggregateParameter = New AggregateParameter("PorcCreditoSimplesNacional_efisc", Parameters.PorcCreditoSimplesNacional_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The cached IndObrigatoriedadeECD_efisc property of AggregateClause reads
            ''' TearOff.IndObrigatoriedadeECD_efisc only while its _W field is Nothing. That limits
            ''' how often this column is fetched along that route.
            ''' </summary>
            Public ReadOnly Property IndObrigatoriedadeECD_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndObrigatoriedadeECD_efisc", Parameters.IndObrigatoriedadeECD_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EnviarEFDReinf_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EnviarEFDReinf_efisc", Parameters.EnviarEFDReinf_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicioValidadeReinf_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataInicioValidadeReinf_efisc", Parameters.DataInicioValidadeReinf_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbienteReinf_efisc() As AggregateParameter
                Get
                    ' _clause._entity.Query is looked up afresh on every read. The registration
                    ' therefore goes to whatever query the entity holds at the time of the read,
                    ' not the one it held when this object was built.
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbienteReinf_efisc", Parameters.TipoAmbienteReinf_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilizaPagadora_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContabilizaPagadora_efisc", Parameters.ContabilizaPagadora_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoContribuinteICMS_efisc", Parameters.TipoContribuinteICMS_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntradaServ_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumApiEntradaServ_efisc", Parameters.NumApiEntradaServ_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaidaServ_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumApiSaidaServ_efisc", Parameters.NumApiSaidaServ_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SerieNFSaidaServ_efisc() As AggregateParameter
                Get
                    ' SerieNFSaidaServ_efisc and SerieNFEntradaServ_efisc further down are
                    ' separate columns with separate getters. Reading one registers nothing for
                    ' the other.
                    Dim where As AggregateParameter = New AggregateParameter("SerieNFSaidaServ_efisc", Parameters.SerieNFSaidaServ_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CriarDocFiscalProcApuracao_efisc", Parameters.CriarDocFiscalProcApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EspecieDocFiscalProcApuracao_efisc", Parameters.EspecieDocFiscalProcApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GerarGuiaTributoApuracao_efisc", Parameters.GerarGuiaTributoApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ParcelarPagamentoApuracao_efisc", Parameters.ParcelarPagamentoApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeParcelasPgtoApuracao_efisc", Parameters.QtdeParcelasPgtoApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorMinimoPgtoApuracao_efisc", Parameters.ValorMinimoPgtoApuracao_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SerieNFEntradaServ_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SerieNFEntradaServ_efisc", Parameters.SerieNFEntradaServ_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinimoPgtoRET_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorMinimoPgtoRET_efisc", Parameters.ValorMinimoPgtoRET_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last column getter. Adding a column means adding a getter here, a cached
            ''' property and a _W field in AggregateClause, and a _J field in JoinClause. The new
            ''' fields must also be cleared in both AggregateClauseReset and ClearJoinConditions.
            ''' </summary>
            Public ReadOnly Property CalculoICMSDesonerado_efisc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CalculoICMSDesonerado_efisc", Parameters.CalculoICMSDesonerado_efisc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never replaced.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read fetches the parameter from TearOff and keeps it in the _W field. Later
        ''' reads return that same object and do not fetch again until AggregateClauseReset sets the
        ''' field back to Nothing.
        ''' </summary>
        Public ReadOnly Property IndObrigatoriedadeECD_efisc() As AggregateParameter 
            Get
                ' For example, reading this property twice does one TearOff read and returns the
                ' same object both times. After AggregateClauseReset, a third read finds Nothing
                ' and reads TearOff again.
                If _IndObrigatoriedadeECD_efisc_W Is Nothing Then
                    ' This is the only place the property writes its field. The Is Nothing check
                    ' above limits the fetch to one run per reset.
                    _IndObrigatoriedadeECD_efisc_W = TearOff.IndObrigatoriedadeECD_efisc
                End If
                ' Every caller between two resets receives this one stored object.
                Return _IndObrigatoriedadeECD_efisc_W
            End Get
        End Property

        Public ReadOnly Property EnviarEFDReinf_efisc() As AggregateParameter 
            Get
                ' If TearOff returned Nothing, the field would stay Nothing and each later read
                ' would go back to TearOff. The cache takes effect only once a value other than
                ' Nothing is stored.
                If _EnviarEFDReinf_efisc_W Is Nothing Then
                    _EnviarEFDReinf_efisc_W = TearOff.EnviarEFDReinf_efisc
                End If
                Return _EnviarEFDReinf_efisc_W
            End Get
        End Property

        Public ReadOnly Property DataInicioValidadeReinf_efisc() As AggregateParameter 
            Get
                ' AggregateClauseReset clears this field together with all the others. No member
                ' here clears the cache of a single column on its own.
                If _DataInicioValidadeReinf_efisc_W Is Nothing Then
                    _DataInicioValidadeReinf_efisc_W = TearOff.DataInicioValidadeReinf_efisc
                End If
                Return _DataInicioValidadeReinf_efisc_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbienteReinf_efisc() As AggregateParameter 
            Get
                If _TipoAmbienteReinf_efisc_W Is Nothing Then
                    _TipoAmbienteReinf_efisc_W = TearOff.TipoAmbienteReinf_efisc
                End If
                Return _TipoAmbienteReinf_efisc_W
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_efisc() As AggregateParameter 
            Get
                ' TearOff is read only inside the If, so between resets this property touches
                ' neither TearOff nor the query.
                If _ContabilizaPagadora_efisc_W Is Nothing Then
                    _ContabilizaPagadora_efisc_W = TearOff.ContabilizaPagadora_efisc
                End If
                Return _ContabilizaPagadora_efisc_W
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_efisc() As AggregateParameter 
            Get
                ' The getter of the same name in TearOffAggregateParameter registers on every
                ' read. This property reads TearOff at most once per reset and returns the stored
                ' result after that.
                If _TipoContribuinteICMS_efisc_W Is Nothing Then
                    _TipoContribuinteICMS_efisc_W = TearOff.TipoContribuinteICMS_efisc
                End If
                Return _TipoContribuinteICMS_efisc_W
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_efisc() As AggregateParameter 
            Get
                If _NumApiEntradaServ_efisc_W Is Nothing Then
                    _NumApiEntradaServ_efisc_W = TearOff.NumApiEntradaServ_efisc
                End If
                Return _NumApiEntradaServ_efisc_W
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_efisc() As AggregateParameter 
            Get
                If _NumApiSaidaServ_efisc_W Is Nothing Then
                    _NumApiSaidaServ_efisc_W = TearOff.NumApiSaidaServ_efisc
                End If
                Return _NumApiSaidaServ_efisc_W
            End Get
        End Property

        Public ReadOnly Property SerieNFSaidaServ_efisc() As AggregateParameter 
            Get
                ' The check compares the reference with Is. A stored AggregateParameter therefore
                ' counts as fetched whatever its settings are.
                If _SerieNFSaidaServ_efisc_W Is Nothing Then
                    _SerieNFSaidaServ_efisc_W = TearOff.SerieNFSaidaServ_efisc
                End If
                Return _SerieNFSaidaServ_efisc_W
            End Get
        End Property

        Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As AggregateParameter 
            Get
                If _CriarDocFiscalProcApuracao_efisc_W Is Nothing Then
                    _CriarDocFiscalProcApuracao_efisc_W = TearOff.CriarDocFiscalProcApuracao_efisc
                End If
                Return _CriarDocFiscalProcApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As AggregateParameter 
            Get
                If _EspecieDocFiscalProcApuracao_efisc_W Is Nothing Then
                    _EspecieDocFiscalProcApuracao_efisc_W = TearOff.EspecieDocFiscalProcApuracao_efisc
                End If
                Return _EspecieDocFiscalProcApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As AggregateParameter 
            Get
                ' The stored parameter is whatever TearOff.GerarGuiaTributoApuracao_efisc returned
                ' when it was fetched. This property never changes or replaces it until a reset.
                If _GerarGuiaTributoApuracao_efisc_W Is Nothing Then
                    _GerarGuiaTributoApuracao_efisc_W = TearOff.GerarGuiaTributoApuracao_efisc
                End If
                Return _GerarGuiaTributoApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As AggregateParameter 
            Get
                ' Between two resets, later reads skip TearOff entirely, so the state of TearOff
                ' at that time has no effect on the result.
                If _ParcelarPagamentoApuracao_efisc_W Is Nothing Then
                    _ParcelarPagamentoApuracao_efisc_W = TearOff.ParcelarPagamentoApuracao_efisc
                End If
                Return _ParcelarPagamentoApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As AggregateParameter 
            Get
                If _QtdeParcelasPgtoApuracao_efisc_W Is Nothing Then
                    _QtdeParcelasPgtoApuracao_efisc_W = TearOff.QtdeParcelasPgtoApuracao_efisc
                End If
                Return _QtdeParcelasPgtoApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As AggregateParameter 
            Get
                If _ValorMinimoPgtoApuracao_efisc_W Is Nothing Then
                    _ValorMinimoPgtoApuracao_efisc_W = TearOff.ValorMinimoPgtoApuracao_efisc
                End If
                Return _ValorMinimoPgtoApuracao_efisc_W
            End Get
        End Property

        Public ReadOnly Property SerieNFEntradaServ_efisc() As AggregateParameter 
            Get
                If _SerieNFEntradaServ_efisc_W Is Nothing Then
                    _SerieNFEntradaServ_efisc_W = TearOff.SerieNFEntradaServ_efisc
                End If
                Return _SerieNFEntradaServ_efisc_W
            End Get
        End Property

        Public ReadOnly Property ValorMinimoPgtoRET_efisc() As AggregateParameter 
            Get
                ' ValorMinimoPgtoRET_efisc and ValorMinimoPgtoApuracao_efisc above are cached in
                ' separate fields, so reading one does not fill the other.
                If _ValorMinimoPgtoRET_efisc_W Is Nothing Then
                    _ValorMinimoPgtoRET_efisc_W = TearOff.ValorMinimoPgtoRET_efisc
                End If
                Return _ValorMinimoPgtoRET_efisc_W
            End Get
        End Property

        Public ReadOnly Property CalculoICMSDesonerado_efisc() As AggregateParameter 
            Get
                ' This is the last cached property here, and its field is also the last one
                ' cleared in AggregateClauseReset. Both lists have to name the same columns.
                If _CalculoICMSDesonerado_efisc_W Is Nothing Then
                    _CalculoICMSDesonerado_efisc_W = TearOff.CalculoICMSDesonerado_efisc
                End If
                Return _CalculoICMSDesonerado_efisc_W
            End Get
        End Property

    End Class
#End Region

#Region "JoinClause"
	<ComVisible(False)> _
	Partial Public Class JoinClause

        ''' <summary>
        ''' Every member of this class reads the JoinParameter, so it must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' No check for Nothing is made here. A Nothing JParameter fails only at the first
            ' member that dereferences it.
            Me._joinparameter = JParameter
        End Sub

		''' <summary>
		''' The TearOffJoinParameter is created on first access and then reused for the life of this
		''' clause. It always wraps the JoinParameter given to the constructor.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' This check runs on every read of TearOff. After the first read, _tearOff is
				' never set back to Nothing, not even by ClearJoinConditions, so one
				' TearOffJoinParameter serves the clause for its whole life.
				If _tearOff Is Nothing Then
					' The object is built at most once per clause. A clause whose TearOff and
					' column properties are never read never creates one.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' The column list is held by the JoinParameter, not by this clause, so every holder of the
        ''' same JoinParameter sees the change.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on unchanged. Unlike AddJoinCondition, this method does no
            ' stripping of "@" and no bracketing by alias, so the caller has to supply the name in
            ' the form AddResultColumnFromJoinedTable expects.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties only the result-column list. Join conditions are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The _J cache fields are not touched, so the column properties keep returning the
            ' same conditions after this call.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every join condition from the JoinParameter at once. Being Protected, it can be
        ''' called only from this class and derived classes.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and then every cache field. With the caches cleared
            ' as well, the next read of a column property goes back to TearOff instead of
            ' returning a condition cached before the clear.
            _joinparameter.JoinConditions.Clear()
            ' Once this field is Nothing again, the next read of Empresa_efisc reaches TearOff. A
            ' field left set would keep returning the condition cached before the clear.
            _Empresa_efisc_J = Nothing
            _RegTributario_efisc_J = Nothing
            _IdentificadorSCP_efisc_J = Nothing
            _TipoEscrituracao_efisc_J = Nothing
            _BuscaReceitaSPED_efisc_J = Nothing
            _ReceitaValFuturoSPED_efisc_J = Nothing
            _CodigoArb_efisc_J = Nothing
            _CodigoCMC_efisc_J = Nothing
            _NumApiEntrada_efisc_J = Nothing
            _NumApiSaida_efisc_J = Nothing
            _PorcCreditoSimplesNacional_efisc_J = Nothing
            _IndObrigatoriedadeECD_efisc_J = Nothing
            _EnviarEFDReinf_efisc_J = Nothing
            _DataInicioValidadeReinf_efisc_J = Nothing
            _TipoAmbienteReinf_efisc_J = Nothing
            _ContabilizaPagadora_efisc_J = Nothing
            _TipoContribuinteICMS_efisc_J = Nothing
            _NumApiEntradaServ_efisc_J = Nothing
            _NumApiSaidaServ_efisc_J = Nothing
            _SerieNFSaidaServ_efisc_J = Nothing
            _CriarDocFiscalProcApuracao_efisc_J = Nothing
            _EspecieDocFiscalProcApuracao_efisc_J = Nothing
            _GerarGuiaTributoApuracao_efisc_J = Nothing
            _ParcelarPagamentoApuracao_efisc_J = Nothing
            _QtdeParcelasPgtoApuracao_efisc_J = Nothing
            _ValorMinimoPgtoApuracao_efisc_J = Nothing
            _SerieNFEntradaServ_efisc_J = Nothing
            _ValorMinimoPgtoRET_efisc_J = Nothing
            ' _tearOff is not reset and the result-column list is not touched, so only the
            ' conditions and their caches start over.
            _CalculoICMSDesonerado_efisc_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates the join condition for one column, keyed by the column name built
        ''' below.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' The name built below serves both as the dictionary key and as the name given to a
            ' newly created JoinCondition. Passing Me as FromJoinClause qualifies the column with
            ' this clause's own JoinedAlias.
            Dim ColumnName As String
            ' JC is set on both branches below before it is returned.
            Dim JC As JoinCondition

            ' FromJoinClause may be Nothing. ColumnParameter is read on both paths, so it must not
            ' be Nothing.
            If FromJoinClause Is Nothing Then
                ' Without a source clause the bare name is used. Replace strips every "@", so
                ' "@Empresa_efisc" becomes "Empresa_efisc".
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the name is qualified by that clause's alias in brackets.
                ' For example, alias "t1" and parameter "@Empresa_efisc" give
                ' "[t1].[Empresa_efisc]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' The built name is the dictionary key. A second call for the same column and alias
            ' returns the existing condition, and the ColumnParameter passed on that call is not
            ' applied to it. The same column under two different aliases gives two separate
            ' conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ' Operand is not applied on this path either. A condition first created with Equal
                ' keeps Equal when a later call for the same key passes a different operand.
                JC = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Only reached for a name not yet in JoinConditions, so each key is added once.
                JC = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                ' The third JoinCondition argument is Nothing when the condition is created, and
                ' nothing in this method fills it in later. The entry is added through
                ' JoinParameter.AddJoinCondition, not by writing to JoinConditions directly.
                Me._joinparameter.AddJoinCondition(JC)
            End If

            ' The caller gets the stored condition in both cases, so changes made to it affect the
            ' join.
            Return JC
        End Function

        ''' <summary>
        ''' Cached the same way as the aggregate properties. The first read takes the condition from
        ''' TearOff and stores it, and later reads return that same JoinCondition.
        ''' </summary>
        Public ReadOnly Property Empresa_efisc() As JoinCondition 
            Get
                ' A first read here can also make the TearOff property build its
                ' TearOffJoinParameter, if it has not been built yet.
                If _Empresa_efisc_J Is Nothing Then
                    _Empresa_efisc_J = TearOff.Empresa_efisc
                End If
                ' Every caller until ClearJoinConditions receives this one stored condition.
                Return _Empresa_efisc_J
            End Get
        End Property

        Public ReadOnly Property RegTributario_efisc() As JoinCondition 
            Get
                ' The cached properties share no state with one another. Each one reads and writes
                ' only its own _J field.
                If _RegTributario_efisc_J Is Nothing Then
                    _RegTributario_efisc_J = TearOff.RegTributario_efisc
                End If
                Return _RegTributario_efisc_J
            End Get
        End Property

        Public ReadOnly Property IdentificadorSCP_efisc() As JoinCondition 
            Get
                If _IdentificadorSCP_efisc_J Is Nothing Then
                    _IdentificadorSCP_efisc_J = TearOff.IdentificadorSCP_efisc
                End If
                Return _IdentificadorSCP_efisc_J
            End Get
        End Property

        Public ReadOnly Property TipoEscrituracao_efisc() As JoinCondition 
            Get
                ' The read goes through the TearOff property, not through _tearOff directly, so
                ' the lazy build in TearOff always runs before the first fetch.
                If _TipoEscrituracao_efisc_J Is Nothing Then
                    _TipoEscrituracao_efisc_J = TearOff.TipoEscrituracao_efisc
                End If
                Return _TipoEscrituracao_efisc_J
            End Get
        End Property

        Public ReadOnly Property BuscaReceitaSPED_efisc() As JoinCondition 
            Get
                ' The cache test is only Is Nothing. Once a condition is stored, it is returned
                ' even if a caller has changed its settings since.
                If _BuscaReceitaSPED_efisc_J Is Nothing Then
                    _BuscaReceitaSPED_efisc_J = TearOff.BuscaReceitaSPED_efisc
                End If
                Return _BuscaReceitaSPED_efisc_J
            End Get
        End Property

        Public ReadOnly Property ReceitaValFuturoSPED_efisc() As JoinCondition 
            Get
                If _ReceitaValFuturoSPED_efisc_J Is Nothing Then
                    _ReceitaValFuturoSPED_efisc_J = TearOff.ReceitaValFuturoSPED_efisc
                End If
                Return _ReceitaValFuturoSPED_efisc_J
            End Get
        End Property

        Public ReadOnly Property CodigoArb_efisc() As JoinCondition 
            Get
                If _CodigoArb_efisc_J Is Nothing Then
                    _CodigoArb_efisc_J = TearOff.CodigoArb_efisc
                End If
                Return _CodigoArb_efisc_J
            End Get
        End Property

        Public ReadOnly Property CodigoCMC_efisc() As JoinCondition 
            Get
                If _CodigoCMC_efisc_J Is Nothing Then
                    _CodigoCMC_efisc_J = TearOff.CodigoCMC_efisc
                End If
                Return _CodigoCMC_efisc_J
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_efisc() As JoinCondition 
            Get
                If _NumApiEntrada_efisc_J Is Nothing Then
                    _NumApiEntrada_efisc_J = TearOff.NumApiEntrada_efisc
                End If
                Return _NumApiEntrada_efisc_J
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_efisc() As JoinCondition 
            Get
                ' NumApiEntrada_efisc and NumApiSaida_efisc have separate cache fields, so each
                ' property fetches its own condition from TearOff.
                If _NumApiSaida_efisc_J Is Nothing Then
                    _NumApiSaida_efisc_J = TearOff.NumApiSaida_efisc
                End If
                Return _NumApiSaida_efisc_J
            End Get
        End Property

        Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As JoinCondition 
            Get
                ' After ClearJoinConditions, this read finds Nothing and asks TearOff again, so it
                ' returns a condition fetched after the clear.
                If _PorcCreditoSimplesNacional_efisc_J Is Nothing Then
                    _PorcCreditoSimplesNacional_efisc_J = TearOff.PorcCreditoSimplesNacional_efisc
                End If
                Return _PorcCreditoSimplesNacional_efisc_J
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means the condition has not been fetched through its
        ''' property yet.
        ''' </summary>
        Dim _Empresa_efisc_J As JoinCondition = Nothing
        ''' <summary>
        ''' The fields follow the same column order as the clears in ClearJoinConditions. Comparing
        ''' the two lists side by side shows a missed column quickly.
        ''' </summary>
        Dim _RegTributario_efisc_J As JoinCondition = Nothing
        Dim _IdentificadorSCP_efisc_J As JoinCondition = Nothing
        Dim _TipoEscrituracao_efisc_J As JoinCondition = Nothing
        Dim _BuscaReceitaSPED_efisc_J As JoinCondition = Nothing
        Dim _ReceitaValFuturoSPED_efisc_J As JoinCondition = Nothing
        Dim _CodigoArb_efisc_J As JoinCondition = Nothing
        Dim _CodigoCMC_efisc_J As JoinCondition = Nothing
        Dim _NumApiEntrada_efisc_J As JoinCondition = Nothing
        Dim _NumApiSaida_efisc_J As JoinCondition = Nothing
        Dim _PorcCreditoSimplesNacional_efisc_J As JoinCondition = Nothing
        Dim _IndObrigatoriedadeECD_efisc_J As JoinCondition = Nothing
        Dim _EnviarEFDReinf_efisc_J As JoinCondition = Nothing
        Dim _DataInicioValidadeReinf_efisc_J As JoinCondition = Nothing
        Dim _TipoAmbienteReinf_efisc_J As JoinCondition = Nothing
        Dim _ContabilizaPagadora_efisc_J As JoinCondition = Nothing
        Dim _TipoContribuinteICMS_efisc_J As JoinCondition = Nothing
        Dim _NumApiEntradaServ_efisc_J As JoinCondition = Nothing
        Dim _NumApiSaidaServ_efisc_J As JoinCondition = Nothing
        Dim _SerieNFSaidaServ_efisc_J As JoinCondition = Nothing
        Dim _CriarDocFiscalProcApuracao_efisc_J As JoinCondition = Nothing
        Dim _EspecieDocFiscalProcApuracao_efisc_J As JoinCondition = Nothing
        Dim _GerarGuiaTributoApuracao_efisc_J As JoinCondition = Nothing
        Dim _ParcelarPagamentoApuracao_efisc_J As JoinCondition = Nothing
        Dim _QtdeParcelasPgtoApuracao_efisc_J As JoinCondition = Nothing
        Dim _ValorMinimoPgtoApuracao_efisc_J As JoinCondition = Nothing
        Dim _SerieNFEntradaServ_efisc_J As JoinCondition = Nothing
        Dim _ValorMinimoPgtoRET_efisc_J As JoinCondition = Nothing
        ''' <summary>
        ''' The explicit = Nothing gives the same starting value that an unassigned field would
        ''' have.
        ''' </summary>
        Dim _CalculoICMSDesonerado_efisc_J As JoinCondition = Nothing
        ''' <summary>
        ''' Set only in the constructor. The TearOff is built over this same object, so conditions
        ''' added through either path land in one JoinParameter.
        ''' </summary>
        Dim _joinparameter As JoinParameter
        ''' <summary>
        ''' Stays Nothing until the TearOff property is first read.
        ''' </summary>
        Dim _tearOff As TearOffJoinParameter
	End Class
#End Region	

End Class
