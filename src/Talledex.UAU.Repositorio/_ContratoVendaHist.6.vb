' Builds the aggregate parameters and join conditions for one entity's query over the columns of
' this entity, and caches each one so it enters the query only once. On the aggregate side, a
' caching property on AggregateClause asks TearOff for a parameter on its first read. The tear-off
' pairs a column name with the matching member of Parameters, builds an AggregateParameter and
' adds it to the entity's query. AggregateClauseReset clears every cached field and flushes the
' query in one step, so the cache and the query stay in step. On the join side, JoinClause wraps
' one JoinParameter that it shares with a TearOffJoinParameter built on first use, adds or clears
' result columns of the joined table, and files join conditions in a dictionary keyed by column
' name, qualified by the source clause's alias when a source is given. ClearJoinConditions empties
' that dictionary and the cached condition fields together, keeping the same rule as the aggregate
' side.
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContratoVendaHist
    Inherits SqlClientEntity

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Creates the aggregate parameter on first read and returns the cached instance after
        ''' that. Reading TearOff directly registers a new parameter with the query on every
        ''' read, so this cache is what keeps one parameter per column. The other column
        ''' properties below follow the same rule.
        ''' </summary>
        Public ReadOnly Property CodCli_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Is Nothing is a plain reference test, so TearOff is read only while the field is
                ' empty. That happens on the very first read, and again on the first read after
                ' AggregateClauseReset sets the field back to Nothing.
                If Me._CodCli_conv_W Is Nothing Then
                    Me._CodCli_conv_W = TearOff.CodCli_conv
                End If
                ' The stored field is what comes back on every path, so the read that fills it and
                ' each later read hand out the same reference until the next reset.
                Return Me._CodCli_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Example: reading DataCad_conv twice while one query is built leaves one DataCad_conv
        ''' parameter in the query, whereas reading TearOff.DataCad_conv twice would leave two.
        ''' </summary>
        Public ReadOnly Property DataCad_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataCad_conv_W Is Nothing Then
                    Me._DataCad_conv_W = TearOff.DataCad_conv
                End If
                Return Me._DataCad_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Once this getter fills the field, it never replaces it. Only AggregateClauseReset clears
        ''' it, and only after that can a later read build a different parameter for this column.
        ''' </summary>
        Public ReadOnly Property DataInicio_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataInicio_conv_W Is Nothing Then
                    Me._DataInicio_conv_W = TearOff.DataInicio_conv
                End If
                Return Me._DataInicio_conv_W
            End Get
        End Property


        ''' <summary>
        ''' A reference a caller kept from before AggregateClauseReset is no longer the one this
        ''' property returns. The first read after the reset creates and registers a new object on
        ''' the flushed query, and later reads return that new one.
        ''' </summary>
        Public ReadOnly Property DataFim_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataFim_conv_W Is Nothing Then
                    Me._DataFim_conv_W = TearOff.DataFim_conv
                End If
                Return Me._DataFim_conv_W
            End Get
        End Property


        Public ReadOnly Property CodTipoCon_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodTipoCon_conv_W Is Nothing Then
                    ' The tear-off read on this line is the only place this column enters the
                    ' query through the cached path, and it runs once per reset. The return below
                    ' only hands out the stored reference and adds nothing.
                    Me._CodTipoCon_conv_W = TearOff.CodTipoCon_conv
                End If
                Return Me._CodTipoCon_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Until the next reset, every caller gets the same object reference. Two parts of the code
        ''' that read CodTipoEst_conv therefore work on one parameter, not two.
        ''' </summary>
        Public ReadOnly Property CodTipoEst_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodTipoEst_conv_W Is Nothing Then
                    Me._CodTipoEst_conv_W = TearOff.CodTipoEst_conv
                End If
                Return Me._CodTipoEst_conv_W
            End Get
        End Property


        Public ReadOnly Property Anexos_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Anexos_conv_W Is Nothing Then
                    Me._Anexos_conv_W = TearOff.Anexos_conv
                End If
                Return Me._Anexos_conv_W
            End Get
        End Property


        Public ReadOnly Property Status_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Status_conv_W Is Nothing Then
                    Me._Status_conv_W = TearOff.Status_conv
                End If
                Return Me._Status_conv_W
            End Get
        End Property


        Public ReadOnly Property Objeto_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Objeto_conv_W Is Nothing Then
                    Me._Objeto_conv_W = TearOff.Objeto_conv
                End If
                Return Me._Objeto_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Adding a column needs four things: its _W field, a property shaped like this one, a
        ''' tear-off property and a line in AggregateClauseReset. Without the reset line, a
        ''' parameter would stay cached after the query is flushed, and the property would keep
        ''' returning it without registering it again.
        ''' </summary>
        Public ReadOnly Property Obs_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Obs_conv_W Is Nothing Then
                    Me._Obs_conv_W = TearOff.Obs_conv
                End If
                Return Me._Obs_conv_W
            End Get
        End Property


        ''' <summary>
        ''' The property name, the tear-off member it reads and the _W field all use one column
        ''' name. If they disagree, the parameter of one column ends up cached and returned under
        ''' another.
        ''' </summary>
        Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._EnderEntrega_conv_W Is Nothing Then
                    Me._EnderEntrega_conv_W = TearOff.EnderEntrega_conv
                End If
                Return Me._EnderEntrega_conv_W
            End Get
        End Property


        Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._SetorEntrega_conv_W Is Nothing Then
                    Me._SetorEntrega_conv_W = TearOff.SetorEntrega_conv
                End If
                Return Me._SetorEntrega_conv_W
            End Get
        End Property


        Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CidadeEntrega_conv_W Is Nothing Then
                    Me._CidadeEntrega_conv_W = TearOff.CidadeEntrega_conv
                End If
                Return Me._CidadeEntrega_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Two different aggregates on UfEntrega_conv cannot both come from this property, because
        ''' the second read returns the first parameter. A second parameter on this column has to be
        ''' read from TearOff directly.
        ''' </summary>
        Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._UfEntrega_conv_W Is Nothing Then
                    Me._UfEntrega_conv_W = TearOff.UfEntrega_conv
                End If
                Return Me._UfEntrega_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Reading this property inside a loop costs one call into the query on the first pass
        ''' only. Each later pass just tests the field and returns it.
        ''' </summary>
        Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CepEntrega_conv_W Is Nothing Then
                    Me._CepEntrega_conv_W = TearOff.CepEntrega_conv
                End If
                Return Me._CepEntrega_conv_W
            End Get
        End Property


        Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._ReferEntrega_conv_W Is Nothing Then
                    Me._ReferEntrega_conv_W = TearOff.ReferEntrega_conv
                End If
                Return Me._ReferEntrega_conv_W
            End Get
        End Property


        Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Situacao_conv_W Is Nothing Then
                    Me._Situacao_conv_W = TearOff.Situacao_conv
                End If
                Return Me._Situacao_conv_W
            End Get
        End Property


        Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataAssinatura_conv_W Is Nothing Then
                    Me._DataAssinatura_conv_W = TearOff.DataAssinatura_conv
                End If
                Return Me._DataAssinatura_conv_W
            End Get
        End Property


        ''' <summary>
        ''' The order of first reads sets the order of registration. If DataVencimento_conv is read
        ''' before DataAssinatura_conv, its AddAggregateParameter call is made first, because each
        ''' column is added on the read that fills its field.
        ''' </summary>
        Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataVencimento_conv_W Is Nothing Then
                    Me._DataVencimento_conv_W = TearOff.DataVencimento_conv
                End If
                Return Me._DataVencimento_conv_W
            End Get
        End Property


        Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataIniObra_conv_W Is Nothing Then
                    Me._DataIniObra_conv_W = TearOff.DataIniObra_conv
                End If
                Return Me._DataIniObra_conv_W
            End Get
        End Property


        Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataPrestConta_conv_W Is Nothing Then
                    Me._DataPrestConta_conv_W = TearOff.DataPrestConta_conv
                End If
                Return Me._DataPrestConta_conv_W
            End Get
        End Property


        ''' <summary>
        ''' A read made only to check the property, for example comparing it with Nothing, still
        ''' fills the cache. On a first read it also registers the parameter with the query.
        ''' </summary>
        Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._PrazoProrrog_conv_W Is Nothing Then
                    Me._PrazoProrrog_conv_W = TearOff.PrazoProrrog_conv
                End If
                Return Me._PrazoProrrog_conv_W
            End Get
        End Property


        Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._NumCm_conv_W Is Nothing Then
                    Me._NumCm_conv_W = TearOff.NumCm_conv
                End If
                Return Me._NumCm_conv_W
            End Get
        End Property


        Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._NumContrOrgao_conv_W Is Nothing Then
                    Me._NumContrOrgao_conv_W = TearOff.NumContrOrgao_conv
                End If
                Return Me._NumContrOrgao_conv_W
            End Get
        End Property


        ''' <summary>
        ''' This property, its field, the tear-off member and the reset line all spell the suffix
        ''' with a capital C, as _Conv. The tear-off also passes the column name with that spelling.
        ''' </summary>
        Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodPesProp_Conv_W Is Nothing Then
                    Me._CodPesProp_Conv_W = TearOff.CodPesProp_Conv
                End If
                Return Me._CodPesProp_Conv_W
            End Get
        End Property


        Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._StatusPrestConta_conv_W Is Nothing Then
                    Me._StatusPrestConta_conv_W = TearOff.StatusPrestConta_conv
                End If
                Return Me._StatusPrestConta_conv_W
            End Get
        End Property


        Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._AdmCarteira_conv_W Is Nothing Then
                    Me._AdmCarteira_conv_W = TearOff.AdmCarteira_conv
                End If
                Return Me._AdmCarteira_conv_W
            End Get
        End Property


        Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._OcultarCustasAdm_conv_W Is Nothing Then
                    Me._OcultarCustasAdm_conv_W = TearOff.OcultarCustasAdm_conv
                End If
                Return Me._OcultarCustasAdm_conv_W
            End Get
        End Property


        Public ReadOnly Property UtilizarCodServicoFiscal_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._UtilizarCodServicoFiscal_conv_W Is Nothing Then
                    Me._UtilizarCodServicoFiscal_conv_W = TearOff.UtilizarCodServicoFiscal_conv
                End If
                Return Me._UtilizarCodServicoFiscal_conv_W
            End Get
        End Property


        ''' <summary>
        ''' This is the last cached aggregate column. Its field is also the last one cleared in
        ''' AggregateClauseReset, just before the query is flushed.
        ''' </summary>
        Public ReadOnly Property MunicipioPorAcomp_conv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._MunicipioPorAcomp_conv_W Is Nothing Then
                    Me._MunicipioPorAcomp_conv_W = TearOff.MunicipioPorAcomp_conv
                End If
                Return Me._MunicipioPorAcomp_conv_W
            End Get
        End Property


        ''' <summary>
        ''' Both steps are needed. Clearing only the fields would leave the old parameters
        ''' registered in the query. Flushing only the query would leave the cached fields
        ''' pointing at parameters the query no longer holds, and the properties would keep
        ''' returning them without registering them again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every cached field is cleared, including columns whose properties are reached
            ' through other parts of this class. Each next property read then creates and
            ' registers a fresh parameter.
            Me._Empresa_conv_W = Nothing
            Me._Obra_conv_W = Nothing
            Me._NumContrato_conv_W = Nothing
            Me._NumHist_conv_W = Nothing
            Me._UsrCad_conv_W = Nothing
            Me._CodCli_conv_W = Nothing
            Me._DataCad_conv_W = Nothing
            Me._DataInicio_conv_W = Nothing
            Me._DataFim_conv_W = Nothing
            Me._CodTipoCon_conv_W = Nothing
            Me._CodTipoEst_conv_W = Nothing
            Me._Anexos_conv_W = Nothing
            Me._Status_conv_W = Nothing
            Me._Objeto_conv_W = Nothing
            Me._Obs_conv_W = Nothing
            Me._EnderEntrega_conv_W = Nothing
            Me._SetorEntrega_conv_W = Nothing
            Me._CidadeEntrega_conv_W = Nothing
            Me._UfEntrega_conv_W = Nothing
            Me._CepEntrega_conv_W = Nothing
            Me._ReferEntrega_conv_W = Nothing
            Me._Situacao_conv_W = Nothing
            Me._DataAssinatura_conv_W = Nothing
            Me._DataVencimento_conv_W = Nothing
            Me._DataIniObra_conv_W = Nothing
            Me._DataPrestConta_conv_W = Nothing
            Me._PrazoProrrog_conv_W = Nothing
            Me._NumCm_conv_W = Nothing
            Me._NumContrOrgao_conv_W = Nothing
            Me._CodPesProp_Conv_W = Nothing
            Me._StatusPrestConta_conv_W = Nothing
            Me._AdmCarteira_conv_W = Nothing
            Me._OcultarCustasAdm_conv_W = Nothing
            Me._UtilizarCodServicoFiscal_conv_W = Nothing
            Me._MunicipioPorAcomp_conv_W = Nothing
            ' This must run together with the field resets above, so the query and the cache
            ' stay in step.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Each property of this class builds a new AggregateParameter and adds it to the
        ''' owning entity's query on every read. It holds no state besides its owning clause.
        ''' Use it through the caching properties of AggregateClause unless a second parameter
        ''' on the same column is wanted.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause gives access to the entity whose query receives every parameter
            ''' created here.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is not checked for Nothing. With a Nothing clause, construction still
                ' succeeds, and the first property read fails when it reaches _clause._entity.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The first argument is the column name, and it matches the name of the
                    ' parameter taken from Parameters.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_conv", Parameters.Empresa_conv)
                    ' Registration happens as a side effect of the getter, so even a read used
                    ' only for inspection adds a parameter to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The add comes before the return, so any caller that gets the object back can
                    ' count on AddAggregateParameter having already run for it.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Example: reading Obra_conv three times while one query is built calls
            ''' AddAggregateParameter three times, each time with a new AggregateParameter for the
            ''' column "Obra_conv".
            ''' </summary>
            Public ReadOnly Property Obra_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Obra_conv", Parameters.Obra_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This getter reads and writes no state on the tear-off besides _clause. Nothing
            ''' records that NumContrato_conv was already added, so every read counts as a new one.
            ''' </summary>
            Public ReadOnly Property NumContrato_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumContrato_conv", Parameters.NumContrato_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The new parameter is held only in a local for the length of this read. The tear-off
            ''' keeps no reference to it after the return.
            ''' </summary>
            Public ReadOnly Property NumHist_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumHist_conv", Parameters.NumHist_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' AggregateClauseReset clears _UsrCad_conv_W together with the other fields. A cached
            ''' read of this column after a reset therefore starts empty and comes back through a
            ''' tear-off read.
            ''' </summary>
            Public ReadOnly Property UsrCad_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrCad_conv", Parameters.UsrCad_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodCli_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodCli_conv", Parameters.CodCli_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataCad_conv", Parameters.DataCad_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataInicio_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataInicio_conv", Parameters.DataInicio_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataFim_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataFim_conv", Parameters.DataFim_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The column name is a string literal, so renaming this property does not rename the
            ''' column. The literal and the Parameters member have to be changed together.
            ''' </summary>
            Public ReadOnly Property CodTipoCon_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodTipoCon_conv", Parameters.CodTipoCon_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Parameters.CodTipoEst_conv is read afresh on every call, so each new parameter gets
            ''' whatever that member holds at the moment of the read.
            ''' </summary>
            Public ReadOnly Property CodTipoEst_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodTipoEst_conv", Parameters.CodTipoEst_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Each read returns a distinct object. Two reads of Anexos_conv compared with Is give
            ''' False, even though both name the same column.
            ''' </summary>
            Public ReadOnly Property Anexos_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_conv", Parameters.Anexos_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Status_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Status_conv", Parameters.Status_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Objeto_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Objeto_conv", Parameters.Objeto_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Obs_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Obs_conv", Parameters.Obs_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EnderEntrega_conv", Parameters.EnderEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("SetorEntrega_conv", Parameters.SetorEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CidadeEntrega_conv", Parameters.CidadeEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UfEntrega_conv", Parameters.UfEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CepEntrega_conv", Parameters.CepEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ReferEntrega_conv", Parameters.ReferEntrega_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Everything this getter touches is reached through _clause. Each read therefore adds
            ''' to the query of the entity reached from the clause given to the constructor, never
            ''' to another clause's query.
            ''' </summary>
            Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Situacao_conv", Parameters.Situacao_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataAssinatura_conv", Parameters.DataAssinatura_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Example: a caller that wants two aggregates on DataVencimento_conv reads this getter
            ''' twice and gets two parameters. The cached property of AggregateClause would hand
            ''' back one parameter both times.
            ''' </summary>
            Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataVencimento_conv", Parameters.DataVencimento_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataIniObra_conv", Parameters.DataIniObra_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Nothing is cached here, so AggregateClauseReset has no effect on this getter. The
            ''' first read after a reset behaves exactly like every read before it.
            ''' </summary>
            Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataPrestConta_conv", Parameters.DataPrestConta_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PrazoProrrog_conv", Parameters.PrazoProrrog_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCm_conv", Parameters.NumCm_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumContrOrgao_conv", Parameters.NumContrOrgao_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The column name is passed as "CodPesProp_Conv" with a capital C, unlike the "_conv"
            ''' suffix of the other columns. Code that looks up this parameter by name has to use
            ''' this exact spelling.
            ''' </summary>
            Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodPesProp_Conv", Parameters.CodPesProp_Conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("StatusPrestConta_conv", Parameters.StatusPrestConta_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Two tear-offs built on the same clause add to the same query, because each reaches
            ''' the query only through _clause._entity.
            ''' </summary>
            Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AdmCarteira_conv", Parameters.AdmCarteira_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("OcultarCustasAdm_conv", Parameters.OcultarCustasAdm_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UtilizarCodServicoFiscal_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UtilizarCodServicoFiscal_conv", Parameters.UtilizarCodServicoFiscal_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' A new column on the tear-off needs a property shaped like this one, with the column
            ''' name written the same way in the string and in the Parameters member.
            ''' </summary>
            Public ReadOnly Property MunicipioPorAcomp_conv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MunicipioPorAcomp_conv", Parameters.MunicipioPorAcomp_conv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the only link back to the query, and it is set once in the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every result column and join condition made through this clause is stored on this
        ''' JoinParameter. The clause itself keeps only cached references to them.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' JParameter is stored as given, without a Nothing check. A Nothing value surfaces
            ' only on the first call that uses _joinparameter, such as AddResultColumn or
            ' AddJoinCondition.
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Created on first use and then reused, so every tear-off built from this clause works
        ''' on the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off gets the same JoinParameter reference the clause holds.
                ' _joinparameter is set in the constructor and not reassigned here, so conditions
                ' made through the tear-off and through AddJoinCondition land in one place.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. The name is passed on as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' No check, trimming or duplicate test is done here. The string goes straight to
            ' AddResultColumnFromJoinedTable, so empty or repeated names are left to the
            ' JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub


        ''' <summary>
        ''' Removes every result column added through AddResultColumn for this join.
        ''' </summary>
        Public Sub ClearResultColumn()

            ' Only result columns are cleared here. Join conditions and the cached JoinCondition
            ' fields stay as they are, so the join still links the same columns afterwards.
            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub


        ''' <summary>
        ''' Removes every join condition of this join, including those added through
        ''' AddJoinCondition.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' The dictionary is cleared first and the cached fields after it. With only the first
            ' step, Empresa_conv and the other cached properties would keep returning conditions
            ' that JoinConditions no longer holds.
            Me._joinparameter.JoinConditions.Clear()
            ' Setting each field to Nothing sends the next property read back to the tear-off.
            ' That read can then fetch a condition the JoinParameter holds again.
            Me._Empresa_conv_J = Nothing
            Me._Obra_conv_J = Nothing
            Me._NumContrato_conv_J = Nothing
            Me._NumHist_conv_J = Nothing
            Me._UsrCad_conv_J = Nothing
            Me._CodCli_conv_J = Nothing
            Me._DataCad_conv_J = Nothing
            Me._DataInicio_conv_J = Nothing
            Me._DataFim_conv_J = Nothing
            Me._CodTipoCon_conv_J = Nothing
            Me._CodTipoEst_conv_J = Nothing
            Me._Anexos_conv_J = Nothing
            Me._Status_conv_J = Nothing
            Me._Objeto_conv_J = Nothing
            Me._Obs_conv_J = Nothing
            Me._EnderEntrega_conv_J = Nothing
            Me._SetorEntrega_conv_J = Nothing
            Me._CidadeEntrega_conv_J = Nothing
            Me._UfEntrega_conv_J = Nothing
            Me._CepEntrega_conv_J = Nothing
            Me._ReferEntrega_conv_J = Nothing
            Me._Situacao_conv_J = Nothing
            Me._DataAssinatura_conv_J = Nothing
            Me._DataVencimento_conv_J = Nothing
            Me._DataIniObra_conv_J = Nothing
            Me._DataPrestConta_conv_J = Nothing
            Me._PrazoProrrog_conv_J = Nothing
            Me._NumCm_conv_J = Nothing
            Me._NumContrOrgao_conv_J = Nothing
            Me._CodPesProp_Conv_J = Nothing
            Me._StatusPrestConta_conv_J = Nothing
            Me._AdmCarteira_conv_J = Nothing
            Me._OcultarCustasAdm_conv_J = Nothing
            Me._UtilizarCodServicoFiscal_conv_J = Nothing
            Me._MunicipioPorAcomp_conv_J = Nothing

        End Sub


        ''' <summary>
        ''' Finds or creates the join condition for one column of the joined table. Repeated
        ''' calls with the same column and the same source clause return the same JoinCondition,
        ''' so a column is never linked twice under one key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim key As String
            ' With no source clause the key is the bare parameter name, for example
            ' "@Obra_conv" becomes "Obra_conv". ColumnParameter must not be Nothing, or
            ' reading Name throws a NullReferenceException.
            If FromJoinClause Is Nothing Then
                key = CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")

            Else
                ' With a source clause the key is qualified by that clause's joined alias, so
                ' the same column name from two joined tables gives two distinct keys. For
                ' example alias "h2" and parameter "@Obra_conv" give "[h2].[Obra_conv]".
                ' Replace removes every "@" in the name, not only a leading one.
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") + "]"
            End If

            ' Lookup is by exact string. "Obra_conv" from a call without a source clause and
            ' "[h2].[Obra_conv]" from a call with alias h2 are two separate entries for the same
            ' column.
            Dim join As JoinCondition
            ' An existing entry is returned unchanged, and none of its settings are
            ' overwritten by this call.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                ' The Operand argument is not used on this path. A second call with another
                ' operand returns the condition made by the first call, with the first call's
                ' operand.
                join = Me._joinparameter.JoinConditions(key)

            Else
                ' A new condition is registered on the shared JoinParameter before it is
                ' returned, so the caller receives an object that the query already holds.
                join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Only a condition built on this call is added. The existing-key branch adds
                ' nothing, so repeated calls with one key leave a single entry in JoinConditions.
                Me._joinparameter.AddJoinCondition(join)

            End If

            Return join
        End Function


        ''' <summary>
        ''' Read on first use from the tear-off and cached, so later reads return the same
        ''' JoinCondition object. Obra_conv and NumContrato_conv below follow the same rule.
        ''' </summary>
        Public ReadOnly Property Empresa_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Reading any of these properties goes through TearOff, so the first such read
                ' also creates the shared TearOffJoinParameter if no earlier call has created it.
                If Me._Empresa_conv_J Is Nothing Then
                    Me._Empresa_conv_J = TearOff.Empresa_conv
                End If
                Return Me._Empresa_conv_J
            End Get
        End Property


        Public ReadOnly Property Obra_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' After ClearJoinConditions sets _Obra_conv_J to Nothing, the next read fetches a
                ' condition from the tear-off instead of returning the one removed from
                ' JoinConditions.
                If Me._Obra_conv_J Is Nothing Then
                    Me._Obra_conv_J = TearOff.Obra_conv
                End If
                Return Me._Obra_conv_J
            End Get
        End Property


        ''' <summary>
        ''' A caller that stored the result before ClearJoinConditions still holds an object the
        ''' JoinParameter no longer lists. Reading this property again is how to get the condition
        ''' now in use.
        ''' </summary>
        Public ReadOnly Property NumContrato_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumContrato_conv_J Is Nothing Then
                    Me._NumContrato_conv_J = TearOff.NumContrato_conv
                End If
                Return Me._NumContrato_conv_J
            End Get
        End Property

        ''' <summary>
        ''' These fields start as Nothing and are filled by the matching property on first read.
        ''' </summary>
        Private _Empresa_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumContrato_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumHist_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodCli_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataInicio_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataFim_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodTipoCon_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodTipoEst_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Objeto_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obs_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EnderEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _SetorEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CidadeEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UfEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CepEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ReferEntrega_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Situacao_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAssinatura_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataVencimento_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataIniObra_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataPrestConta_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PrazoProrrog_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCm_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumContrOrgao_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodPesProp_Conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusPrestConta_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AdmCarteira_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _OcultarCustasAdm_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UtilizarCodServicoFiscal_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MunicipioPorAcomp_conv_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' This join parameter is shared with the tear-off and holds all conditions and result
        ''' columns of this join.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' The TearOff property fills this field, and ClearJoinConditions leaves it in place. The
        ''' same tear-off therefore keeps serving this clause after its conditions are cleared.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

End Class
