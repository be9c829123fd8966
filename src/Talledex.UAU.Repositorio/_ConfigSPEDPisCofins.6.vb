' Builds query helpers for the _ConfigSPEDPisCofins entity, which derives from SqlClientEntity:
' one set filters rows by column value, the other supplies per-column aggregate parameters. Inside
' WhereClause, each TearOffWhereParameter property creates an equality WhereParameter for one
' column, bound to that column's entry in Parameters. It registers the parameter on the owning
' entity's Query against its QuerySource and then returns it, so reading the property is itself
' the act of adding a filter. AggregateClause holds a BusinessEntity and exposes one
' AggregateParameter per column. Each is obtained through a single lazily built
' TearOffAggregateParameter and then cached, so reads after the first return the same object. The
' two clauses behave differently on repeated reads: a where-property registers a new parameter
' every time, while an aggregate property asks its tear-off only once per clause instance.
#Region "Includes"

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _ConfigSPEDPisCofins
    Inherits SqlClientEntity

#Region "Where Clause"

    Partial Public Class WhereClause

#Region "TearOff's"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The entity is reached through _clause._entity, so this tear-off only works when its
            ''' clause already holds an entity. Each Get builds a new WhereParameter and passes it
            ''' to AddWhereParemeter. Reading the property twice therefore hands the Query two
            ''' separate equality conditions on BuscarReceita_cspc.
            ''' </summary>
            Public ReadOnly Property BuscarReceita_cspc() As WhereParameter
                Get
                    ' Every property in this tear-off follows the same three-part call: the column
                    ' name as a string, the matching Parameters member, and Operand.Equal. Only
                    ' the column-specific pieces differ from one property to the next.
                    Dim where As WhereParameter = New WhereParameter("BuscarReceita_cspc", Parameters.BuscarReceita_cspc, WhereParameter.Operand.Equal)
                    ' Registration happens before the return. By the time the caller receives the
                    ' object it has already been given to the Query, so ignoring the return value
                    ' does not keep the condition out.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the same instance that was just passed to AddWhereParemeter,
                    ' not a new one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because the side effect lives in a property getter, anything that evaluates
            ''' AtividadePreponderante_cspc also adds a condition to the entity's Query. That
            ''' includes a debugger watch or a stray expression.
            ''' </summary>
            Public ReadOnly Property AtividadePreponderante_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtividadePreponderante_cspc", Parameters.AtividadePreponderante_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing here checks whether a condition on IncidenciaTributaria_cspc is already
            ''' registered. Code that builds filters in a loop must read the property exactly once
            ''' per condition it wants.
            ''' </summary>
            Public ReadOnly Property IncidenciaTributaria_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IncidenciaTributaria_cspc", Parameters.IncidenciaTributaria_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as the properties above: a new equality parameter for
            ''' IndicadorSituacao_cspc is created and added to the Query on every read.
            ''' </summary>
            Public ReadOnly Property IndicadorSituacao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndicadorSituacao_cspc", Parameters.IndicadorSituacao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The comparison is fixed to Equal inside the getter. Any other operand for
            ''' ApropriacaoCreditos_cspc has to be arranged on the returned object or outside this
            ''' tear-off.
            ''' </summary>
            Public ReadOnly Property ApropriacaoCreditos_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ApropriacaoCreditos_cspc", Parameters.ApropriacaoCreditos_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NaturezaJuridica_cspc is registered against QuerySource, the same source every
            ''' property in this tear-off uses.
            ''' </summary>
            Public ReadOnly Property NaturezaJuridica_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NaturezaJuridica_cspc", Parameters.NaturezaJuridica_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuicao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoContribuicao_cspc", Parameters.TipoContribuicao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Several properties may be read one after another to combine filters. Each read adds
            ''' its own parameter to the same Query, in the order the properties are read.
            ''' </summary>
            Public ReadOnly Property PossuiParceiro_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PossuiParceiro_cspc", Parameters.PossuiParceiro_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaReceita_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ParticipaReceita_cspc", Parameters.ParticipaReceita_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaDespesa_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ParticipaDespesa_cspc", Parameters.ParticipaDespesa_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcParceria_cspc gets an equality test like every other column here. The getter
            ''' applies no range or tolerance handling.
            ''' </summary>
            Public ReadOnly Property PorcParceria_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcParceria_cspc", Parameters.PorcParceria_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarReceitaFutura_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GerarReceitaFutura_cspc", Parameters.GerarReceitaFutura_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApuracaoReceitaBruta_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ApuracaoReceitaBruta_cspc", Parameters.ApuracaoReceitaBruta_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column name string for CodigoReceita_cspc and the member
            ''' Parameters.CodigoReceita_cspc are written separately. Changing one without the other
            ''' would make the pair point at different columns.
            ''' </summary>
            Public ReadOnly Property CodigoReceita_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoReceita_cspc", Parameters.CodigoReceita_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInat_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtivoInat_cspc", Parameters.AtivoInat_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_cspc follows the same equality pattern. This getter does no special date
            ''' handling before registration.
            ''' </summary>
            Public ReadOnly Property DataCad_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_cspc", Parameters.DataCad_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_cspc", Parameters.UsrCad_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_cspc", Parameters.Anexos_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading PeriodoApuracao_cspc both creates and registers the parameter, just as the
            ''' earlier properties do.
            ''' </summary>
            Public ReadOnly Property PeriodoApuracao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PeriodoApuracao_cspc", Parameters.PeriodoApuracao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercentualCisao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PercentualCisao_cspc", Parameters.PercentualCisao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSituacaoEspecial_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSituacaoEspecial_cspc", Parameters.DataSituacaoEspecial_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EstimativaLucroRealAnual_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EstimativaLucroRealAnual_cspc", Parameters.EstimativaLucroRealAnual_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqIRPJ_cspc is matched with Operand.Equal, like the other columns in this
            ''' tear-off.
            ''' </summary>
            Public ReadOnly Property PorcAliqIRPJ_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqIRPJ_cspc", Parameters.PorcAliqIRPJ_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqCSLL_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqCSLL_cspc", Parameters.PorcAliqCSLL_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLimiteAdicIRPJ_cspc", Parameters.ValLimiteAdicIRPJ_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqAdicIRPJ_cspc", Parameters.PorcAliqAdicIRPJ_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of CodigoCmf_cspc yields a distinct WhereParameter object. Two reads never
            ''' return the same instance, unlike the cached properties in AggregateClause below.
            ''' </summary>
            Public ReadOnly Property CodigoCmf_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoCmf_cspc", Parameters.CodigoCmf_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Padrao_cspc", Parameters.Padrao_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRRFRetido_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapIRRFRetido_cspc", Parameters.CapIRRFRetido_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRPJTotal_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapIRPJTotal_cspc", Parameters.CapIRPJTotal_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapIRPJCredito_cspc registers through the same _clause._entity path, so it shares
            ''' the entity's single Query with all other filters.
            ''' </summary>
            Public ReadOnly Property CapIRPJCredito_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapIRPJCredito_cspc", Parameters.CapIRPJCredito_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLRetida_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLRetida_cspc", Parameters.CapCSLLRetida_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLTotal_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLTotal_cspc", Parameters.CapCSLLTotal_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapCSLLCredito_cspc is the last column in this tear-off and behaves like the rest:
            ''' build, register, return.
            ''' </summary>
            Public ReadOnly Property CapCSLLCredito_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLCredito_cspc", Parameters.CapCSLLCredito_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region

    End Class

#End Region 'Where Clause

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The constructor only stores the entity. The tear-off is not created here but on the
        ''' first read of TearOff, so building an AggregateClause has no other side effect.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Builds at most one TearOffAggregateParameter per clause while _tearOff stays set, and
        ''' every column property below goes through it. It is handed Me, the clause, rather than
        ''' _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The first read finds _tearOff empty and creates the instance. Later reads skip
                ' this branch and reuse it.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read stores the tear-off's Num_cspc result in _Num_cspc_W, and later reads
        ''' return that field. For example, reading Num_cspc three times calls TearOff.Num_cspc once
        ''' and returns the same object three times.
        ''' </summary>
        Public ReadOnly Property Num_cspc() As AggregateParameter
            Get
                ' If the tear-off ever returned Nothing, this test would stay true. The tear-off
                ' would then be asked again on the next read instead of the Nothing being cached.
                If _Num_cspc_W Is Nothing Then
                    _Num_cspc_W = Me.TearOff.Num_cspc
                End If
                Return _Num_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as Num_cspc, held in _Descricao_cspc_W for the life of this clause
        ''' instance.
        ''' </summary>
        Public ReadOnly Property Descricao_cspc() As AggregateParameter
            Get
                If _Descricao_cspc_W Is Nothing Then
                    _Descricao_cspc_W = Me.TearOff.Descricao_cspc
                End If
                Return _Descricao_cspc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaEscr_cspc() As AggregateParameter
            Get
                If _EmpresaEscr_cspc_W Is Nothing Then
                    _EmpresaEscr_cspc_W = Me.TearOff.EmpresaEscr_cspc
                End If
                Return _EmpresaEscr_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Any work TearOff.Tributacao_cspc does when producing its parameter happens only on the
        ''' first read through this clause.
        ''' </summary>
        Public ReadOnly Property Tributacao_cspc() As AggregateParameter
            Get
                If _Tributacao_cspc_W Is Nothing Then
                    _Tributacao_cspc_W = Me.TearOff.Tributacao_cspc
                End If
                Return _Tributacao_cspc_W
            End Get
        End Property

        Public ReadOnly Property Escrituracao_cspc() As AggregateParameter
            Get
                If _Escrituracao_cspc_W Is Nothing Then
                    _Escrituracao_cspc_W = Me.TearOff.Escrituracao_cspc
                End If
                Return _Escrituracao_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where-property of the same name, BuscarReceita_cspc here returns one cached
        ''' AggregateParameter no matter how often it is read.
        ''' </summary>
        Public ReadOnly Property BuscarReceita_cspc() As AggregateParameter
            Get
                If _BuscarReceita_cspc_W Is Nothing Then
                    _BuscarReceita_cspc_W = Me.TearOff.BuscarReceita_cspc
                End If
                Return _BuscarReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property AtividadePreponderante_cspc() As AggregateParameter
            Get
                If _AtividadePreponderante_cspc_W Is Nothing Then
                    _AtividadePreponderante_cspc_W = Me.TearOff.AtividadePreponderante_cspc
                End If
                Return _AtividadePreponderante_cspc_W
            End Get
        End Property

        Public ReadOnly Property IncidenciaTributaria_cspc() As AggregateParameter
            Get
                If _IncidenciaTributaria_cspc_W Is Nothing Then
                    _IncidenciaTributaria_cspc_W = Me.TearOff.IncidenciaTributaria_cspc
                End If
                Return _IncidenciaTributaria_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' The cached value in _IndicadorSituacao_cspc_W is never cleared by the code shown, so it
        ''' persists as long as the clause does.
        ''' </summary>
        Public ReadOnly Property IndicadorSituacao_cspc() As AggregateParameter
            Get
                If _IndicadorSituacao_cspc_W Is Nothing Then
                    _IndicadorSituacao_cspc_W = Me.TearOff.IndicadorSituacao_cspc
                End If
                Return _IndicadorSituacao_cspc_W
            End Get
        End Property

        Public ReadOnly Property ApropriacaoCreditos_cspc() As AggregateParameter
            Get
                If _ApropriacaoCreditos_cspc_W Is Nothing Then
                    _ApropriacaoCreditos_cspc_W = Me.TearOff.ApropriacaoCreditos_cspc
                End If
                Return _ApropriacaoCreditos_cspc_W
            End Get
        End Property

        Public ReadOnly Property NaturezaJuridica_cspc() As AggregateParameter
            Get
                If _NaturezaJuridica_cspc_W Is Nothing Then
                    _NaturezaJuridica_cspc_W = Me.TearOff.NaturezaJuridica_cspc
                End If
                Return _NaturezaJuridica_cspc_W
            End Get
        End Property

        Public ReadOnly Property TipoContribuicao_cspc() As AggregateParameter
            Get
                If _TipoContribuicao_cspc_W Is Nothing Then
                    _TipoContribuicao_cspc_W = Me.TearOff.TipoContribuicao_cspc
                End If
                Return _TipoContribuicao_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' PossuiParceiro_cspc follows the check-then-assign cache pattern, using the TearOff
        ''' property, which is itself lazily created.
        ''' </summary>
        Public ReadOnly Property PossuiParceiro_cspc() As AggregateParameter
            Get
                If _PossuiParceiro_cspc_W Is Nothing Then
                    _PossuiParceiro_cspc_W = Me.TearOff.PossuiParceiro_cspc
                End If
                Return _PossuiParceiro_cspc_W
            End Get
        End Property

        Public ReadOnly Property ParticipaReceita_cspc() As AggregateParameter
            Get
                If _ParticipaReceita_cspc_W Is Nothing Then
                    _ParticipaReceita_cspc_W = Me.TearOff.ParticipaReceita_cspc
                End If
                Return _ParticipaReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property ParticipaDespesa_cspc() As AggregateParameter
            Get
                If _ParticipaDespesa_cspc_W Is Nothing Then
                    _ParticipaDespesa_cspc_W = Me.TearOff.ParticipaDespesa_cspc
                End If
                Return _ParticipaDespesa_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading PorcParceria_cspc forces the tear-off into existence if no earlier property has
        ''' done so.
        ''' </summary>
        Public ReadOnly Property PorcParceria_cspc() As AggregateParameter
            Get
                If _PorcParceria_cspc_W Is Nothing Then
                    _PorcParceria_cspc_W = Me.TearOff.PorcParceria_cspc
                End If
                Return _PorcParceria_cspc_W
            End Get
        End Property

        Public ReadOnly Property GerarReceitaFutura_cspc() As AggregateParameter
            Get
                If _GerarReceitaFutura_cspc_W Is Nothing Then
                    _GerarReceitaFutura_cspc_W = Me.TearOff.GerarReceitaFutura_cspc
                End If
                Return _GerarReceitaFutura_cspc_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoReceitaBruta_cspc() As AggregateParameter
            Get
                If _ApuracaoReceitaBruta_cspc_W Is Nothing Then
                    _ApuracaoReceitaBruta_cspc_W = Me.TearOff.ApuracaoReceitaBruta_cspc
                End If
                Return _ApuracaoReceitaBruta_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as Num_cspc: TearOff.CodigoReceita_cspc is consulted once per clause
        ''' instance, then _CodigoReceita_cspc_W is returned.
        ''' </summary>
        Public ReadOnly Property CodigoReceita_cspc() As AggregateParameter
            Get
                If _CodigoReceita_cspc_W Is Nothing Then
                    _CodigoReceita_cspc_W = Me.TearOff.CodigoReceita_cspc
                End If
                Return _CodigoReceita_cspc_W
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cspc() As AggregateParameter
            Get
                If _AtivoInat_cspc_W Is Nothing Then
                    _AtivoInat_cspc_W = Me.TearOff.AtivoInat_cspc
                End If
                Return _AtivoInat_cspc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cspc() As AggregateParameter
            Get
                If _DataCad_cspc_W Is Nothing Then
                    _DataCad_cspc_W = Me.TearOff.DataCad_cspc
                End If
                Return _DataCad_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_cspc returns whatever object the tear-off produced first, so changes made to it
        ''' through one reference are seen by every later reader.
        ''' </summary>
        Public ReadOnly Property UsrCad_cspc() As AggregateParameter
            Get
                If _UsrCad_cspc_W Is Nothing Then
                    _UsrCad_cspc_W = Me.TearOff.UsrCad_cspc
                End If
                Return _UsrCad_cspc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cspc() As AggregateParameter
            Get
                If _Anexos_cspc_W Is Nothing Then
                    _Anexos_cspc_W = Me.TearOff.Anexos_cspc
                End If
                Return _Anexos_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' PeriodoApuracao_cspc is the last cached property shown and uses the same
        ''' first-read-then-reuse logic.
        ''' </summary>
        Public ReadOnly Property PeriodoApuracao_cspc() As AggregateParameter
            Get
                If _PeriodoApuracao_cspc_W Is Nothing Then
                    _PeriodoApuracao_cspc_W = Me.TearOff.PeriodoApuracao_cspc
                End If
                Return _PeriodoApuracao_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Each _W field caches the AggregateParameter for one column. It holds Nothing until the
        ''' matching property is first read, and that Nothing is what triggers the lazy fetch from
        ''' the tear-off.
        ''' </summary>
        Private _Num_cspc_W As AggregateParameter = Nothing
        Private _Descricao_cspc_W As AggregateParameter = Nothing
        Private _EmpresaEscr_cspc_W As AggregateParameter = Nothing
        Private _Tributacao_cspc_W As AggregateParameter = Nothing
        Private _Escrituracao_cspc_W As AggregateParameter = Nothing
        Private _BuscarReceita_cspc_W As AggregateParameter = Nothing
        Private _AtividadePreponderante_cspc_W As AggregateParameter = Nothing
        Private _IncidenciaTributaria_cspc_W As AggregateParameter = Nothing
        Private _IndicadorSituacao_cspc_W As AggregateParameter = Nothing
        Private _ApropriacaoCreditos_cspc_W As AggregateParameter = Nothing
        Private _NaturezaJuridica_cspc_W As AggregateParameter = Nothing
        Private _TipoContribuicao_cspc_W As AggregateParameter = Nothing
        Private _PossuiParceiro_cspc_W As AggregateParameter = Nothing
        Private _ParticipaReceita_cspc_W As AggregateParameter = Nothing
        Private _ParticipaDespesa_cspc_W As AggregateParameter = Nothing
        Private _PorcParceria_cspc_W As AggregateParameter = Nothing
        Private _GerarReceitaFutura_cspc_W As AggregateParameter = Nothing
        Private _ApuracaoReceitaBruta_cspc_W As AggregateParameter = Nothing
        Private _CodigoReceita_cspc_W As AggregateParameter = Nothing
        Private _AtivoInat_cspc_W As AggregateParameter = Nothing
        Private _DataCad_cspc_W As AggregateParameter = Nothing
        Private _UsrCad_cspc_W As AggregateParameter = Nothing
        Private _Anexos_cspc_W As AggregateParameter = Nothing
        Private _PeriodoApuracao_cspc_W As AggregateParameter = Nothing
        Private _PercentualCisao_cspc_W As AggregateParameter = Nothing
        Private _DataSituacaoEspecial_cspc_W As AggregateParameter = Nothing
        Private _EstimativaLucroRealAnual_cspc_W As AggregateParameter = Nothing
        Private _PorcAliqIRPJ_cspc_W As AggregateParameter = Nothing
        Private _PorcAliqCSLL_cspc_W As AggregateParameter = Nothing
        Private _ValLimiteAdicIRPJ_cspc_W As AggregateParameter = Nothing
        Private _PorcAliqAdicIRPJ_cspc_W As AggregateParameter = Nothing
        Private _CodigoCmf_cspc_W As AggregateParameter = Nothing
        Private _Padrao_cspc_W As AggregateParameter = Nothing
        Private _CapIRRFRetido_cspc_W As AggregateParameter = Nothing
        Private _CapIRPJTotal_cspc_W As AggregateParameter = Nothing
        Private _CapIRPJCredito_cspc_W As AggregateParameter = Nothing
        Private _CapCSLLRetida_cspc_W As AggregateParameter = Nothing
        Private _CapCSLLTotal_cspc_W As AggregateParameter = Nothing
        Private _CapCSLLCredito_cspc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Assigned once by the constructor from its argument, and not reassigned anywhere in this
        ''' class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on demand by the TearOff property and shared by every cached column property of
        ''' this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

End Class
