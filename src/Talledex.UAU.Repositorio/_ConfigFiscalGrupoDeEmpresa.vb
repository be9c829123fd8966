' Maps one table, named by QuerySource, onto a base entity that holds loaded rows and a
' current-row cursor. Typed properties reach the current row through GetField with a MyFields slot
' and a ColumnNames constant, and s_ properties convert those values to and from text. Where and
' Aggregate register parameters on the base Query as their properties are read, and Joins hands
' one JoinsProxy list to Query.SetJoins. The insert, update and delete commands draw their
' parameters from Parameters, whose names minus @ double as column names. AddNew, Insert and Alter
' validate an info object first, Delete also drops the key from the loaded rows, and GetInfoData
' copies the current row out.
#Region " Imports "
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

''' <summary>
''' Entity for one tax-settings row per company group, keyed by CodGrpEmp_cfge. It holds the typed
''' and string views of each column, the SQL for insert, update and delete, and the where, aggregate
''' and join helpers.
''' </summary>
Public MustInherit Class _ConfigFiscalGrupoDeEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity. GetField receives the slot for a column together with its name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' The where clause, aggregate clause and joins proxy start as Nothing and are created on first
    ''' access to Where, Aggregate and Joins.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Besides caching the proxy, Joins registers it with Query.SetJoins at the moment it is
    ''' created, so assigning this field anywhere else would leave the query holding the earlier
    ''' list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The class is MustInherit, so this runs only inside a derived constructor. QuerySource is set
    ''' before any Where, Aggregate or Joins helper exists, so each helper sees the table name from
    ''' its first use.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used in every SQL text built here and in each registered
        ' where parameter.
        Me.QuerySource = "ConfigFiscalGrupoDeEmpresa"
    End Sub

    ''' <summary>
    ''' Adds an empty row with no validation. The overload that takes an info object validates
    ''' first.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' No key search happens on this path. The info overload calls FindByPrimaryKey and may
        ' reuse a loaded row with the same key instead of adding one.
        MyBase.AddNew()
    End Sub

#Region " Where Clause "
    ''' <summary>
    ''' Owns the per-column WhereParameter cache for one entity. It does not build or register
    ''' anything itself; that is left to TearOffWhereParameter, and this class keeps only the first
    ''' result for each column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region " TearOff's class "
        ''' <summary>
        ''' Uncached builder behind WhereClause. As a nested class it can read the clause's private
        ''' _entity, and each getter pairs a ColumnNames constant with a fresh Parameters entry and
        ''' the Equal operand.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter
            Sub New(ByVal clause As WhereClause)
                ' Only the clause is stored. The entity, its Query and QuerySource are looked up
                ' again on every read, so none of them is held here.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a new WhereParameter and registers it on the query. Reading this
            ''' twice adds two conditions on the same column, for example a lower and an upper
            ''' bound.
            ''' </summary>
            Public ReadOnly Property CodGrpEmp_cfge() As WhereParameter
                Get
                    ' The column constant and the Parameters entry name the same column only
                    ' because Parameters puts @ in front of the same text. Renaming one without
                    ' the other would split a condition from its column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge, WhereParameter.Operand.Equal)
                    ' QuerySource travels with the parameter so the condition is tied to this
                    ' entity's own table, the name set in New.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the object just passed to AddWhereParemeter, which lets
                    ' WhereClause cache and return that same registered condition.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As WhereParameter
                Get
                    ' Built on the same TinyInt definition that insert and update bind for this
                    ' column, so the condition and the saved value use one SQL type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoTerItensDuplicadoNota_cfge, Parameters.NaoTerItensDuplicadoNota_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As WhereParameter
                Get
                    ' Another TinyInt flag condition. Like every getter in this tear-off, it
                    ' starts with Equal as its operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoVincularMesmoDocFiscal_cfge, Parameters.NaoVincularMesmoDocFiscal_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As WhereParameter
                Get
                    ' Condition on a TinyInt flag, built the same way as the other Byte columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DesconsiderarZeroAEsquerda_cfge, Parameters.DesconsiderarZeroAEsquerda_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegimeTributario_cfge() As WhereParameter
                Get
                    ' RegimeTributario compares as TinyInt, which matches its Byte typed property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegimeTributario_cfge, Parameters.RegimeTributario_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliquotaSimples_cfge() As WhereParameter
                Get
                    ' AliquotaSimples is bound as adDouble with the 18 and 6 arguments from
                    ' Parameters, so an equality condition compares Double values.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliquotaSimples_cfge, Parameters.AliquotaSimples_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OpcaoSimples_cfge() As WhereParameter
                Get
                    ' OpcaoSimples compares as TinyInt. It is one of the Byte columns that AddNew
                    ' and GetInfoData null-check.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OpcaoSimples_cfge, Parameters.OpcaoSimples_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInclusaoSimples_cfge() As WhereParameter
                Get
                    ' DataInclusaoSimples compares as SQL DateTime. With Equal as the starting
                    ' operand, a row matches only when the full stored date and time are equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInclusaoSimples_cfge, Parameters.DataInclusaoSimples_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinINSS_cfge() As WhereParameter
                Get
                    ' First of the seven ValMin columns. Each one is bound as adDouble with 18 and
                    ' 6.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinINSS_cfge, Parameters.ValMinINSS_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinIRRF_cfge() As WhereParameter
                Get
                    ' Same adDouble shape as ValMinINSS_cfge.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinIRRF_cfge, Parameters.ValMinIRRF_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinPIS_cfge() As WhereParameter
                Get
                    ' Same adDouble shape as the other ValMin conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinPIS_cfge, Parameters.ValMinPIS_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCOFINS_cfge() As WhereParameter
                Get
                    ' ValMinCOFINS is one of the Double columns, with the same parameter shape as
                    ' the others.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinCOFINS_cfge, Parameters.ValMinCOFINS_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCSLL_cfge() As WhereParameter
                Get
                    ' ValMinCSLL compares as adDouble, like the other ValMin columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinCSLL_cfge, Parameters.ValMinCSLL_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinISS_cfge() As WhereParameter
                Get
                    ' ValMinISS compares as adDouble, like the other ValMin columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinISS_cfge, Parameters.ValMinISS_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCSRF_cfge() As WhereParameter
                Get
                    ' ValMinCSRF is the last of the seven adDouble ValMin conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinCSRF_cfge, Parameters.ValMinCSRF_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Provisionamento_cfge() As WhereParameter
                Get
                    ' Provisionamento is a TinyInt flag, compared as a Byte.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Provisionamento_cfge, Parameters.Provisionamento_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntrada_cfge() As WhereParameter
                Get
                    ' First of the four SmallInt counters. A value given for this condition has to
                    ' lie in the Short range that the typed property uses.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApiEntrada_cfge, Parameters.NumApiEntrada_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaida_cfge() As WhereParameter
                Get
                    ' SmallInt condition, built the same way as NumApiEntrada_cfge.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApiSaida_cfge, Parameters.NumApiSaida_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntradaServ_cfge() As WhereParameter
                Get
                    ' SmallInt counter condition, like the other NumApi columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApiEntradaServ_cfge, Parameters.NumApiEntradaServ_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaidaServ_cfge() As WhereParameter
                Get
                    ' Last of the four SmallInt counter conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApiSaidaServ_cfge, Parameters.NumApiSaidaServ_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_cfge() As WhereParameter
                Get
                    ' TipoContribuinteICMS compares as TinyInt. It is one of the Byte columns that
                    ' AddNew and GetInfoData null-check.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoContribuinteICMS_cfge, Parameters.TipoContribuinteICMS_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoArb_cfge() As WhereParameter
                Get
                    ' CodigoArb is the only text column besides the key. Its condition uses the
                    ' VarChar parameter of width 8 from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoArb_cfge, Parameters.CodigoArb_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalculoICMSDesonerado_cfge() As WhereParameter
                Get
                    ' Last column. The getters follow the same column order as ColumnNames and
                    ' CreateParameters, so the blocks line up one for one.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalculoICMSDesonerado_cfge, Parameters.CalculoICMSDesonerado_cfge, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced, so every getter of one tear-off
            ''' registers on the same entity's Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the condition through TearOff and caches it. Later reads return
        ''' the same object, so this property adds the condition only once until WhereClauseReset
        ''' runs.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_cfge() As WhereParameter
            Get
                ' The cache belongs to one WhereClause, and Where keeps one WhereClause per
                ' entity. Through this property, each entity therefore registers one key condition
                ' between resets.
                If _CodGrpEmp_cfge_W Is Nothing Then
                    ' Going through TearOff means the registration happens during this first read,
                    ' before the caller sets anything on the returned object.
                    _CodGrpEmp_cfge_W = TearOff.CodGrpEmp_cfge
                End If
                ' A second condition on the same column, such as the other end of a range, has to
                ' come from TearOff directly, because this property keeps returning the first one.
                Return _CodGrpEmp_cfge_W
            End Get
        End Property

        Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As WhereParameter
            Get
                If _NaoTerItensDuplicadoNota_cfge_W Is Nothing Then
                    ' The cached flag condition is the same object on every read, so a value set
                    ' on it through one read is what later reads see.
                    _NaoTerItensDuplicadoNota_cfge_W = TearOff.NaoTerItensDuplicadoNota_cfge
                End If
                Return _NaoTerItensDuplicadoNota_cfge_W
            End Get
        End Property

        Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As WhereParameter
            Get
                If _NaoVincularMesmoDocFiscal_cfge_W Is Nothing Then
                    ' Cached like the key condition. Only WhereClauseReset sets this slot back to
                    ' Nothing.
                    _NaoVincularMesmoDocFiscal_cfge_W = TearOff.NaoVincularMesmoDocFiscal_cfge
                End If
                Return _NaoVincularMesmoDocFiscal_cfge_W
            End Get
        End Property

        Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As WhereParameter
            Get
                If _DesconsiderarZeroAEsquerda_cfge_W Is Nothing Then
                    ' The TearOff getter runs at most once per reset for this flag.
                    _DesconsiderarZeroAEsquerda_cfge_W = TearOff.DesconsiderarZeroAEsquerda_cfge
                End If
                Return _DesconsiderarZeroAEsquerda_cfge_W
            End Get
        End Property

        Public ReadOnly Property RegimeTributario_cfge() As WhereParameter
            Get
                If _RegimeTributario_cfge_W Is Nothing Then
                    ' RegimeTributario is cached in its own slot, separate from the raw condition
                    ' the tear-off builds.
                    _RegimeTributario_cfge_W = TearOff.RegimeTributario_cfge
                End If
                Return _RegimeTributario_cfge_W
            End Get
        End Property

        Public ReadOnly Property AliquotaSimples_cfge() As WhereParameter
            Get
                If _AliquotaSimples_cfge_W Is Nothing Then
                    ' The cached AliquotaSimples condition keeps whatever value and operand were
                    ' last set on it, since later reads return the same object.
                    _AliquotaSimples_cfge_W = TearOff.AliquotaSimples_cfge
                End If
                Return _AliquotaSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property OpcaoSimples_cfge() As WhereParameter
            Get
                If _OpcaoSimples_cfge_W Is Nothing Then
                    ' Cached flag condition; reading it again never adds a second OpcaoSimples
                    ' condition to the query.
                    _OpcaoSimples_cfge_W = TearOff.OpcaoSimples_cfge
                End If
                Return _OpcaoSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property DataInclusaoSimples_cfge() As WhereParameter
            Get
                If _DataInclusaoSimples_cfge_W Is Nothing Then
                    ' A date range on this column needs two conditions, so the second one must
                    ' come from TearOff, since this property returns the first one again.
                    _DataInclusaoSimples_cfge_W = TearOff.DataInclusaoSimples_cfge
                End If
                Return _DataInclusaoSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinINSS_cfge() As WhereParameter
            Get
                If _ValMinINSS_cfge_W Is Nothing Then
                    ' First ValMin cache slot. The other six follow the same pattern.
                    _ValMinINSS_cfge_W = TearOff.ValMinINSS_cfge
                End If
                Return _ValMinINSS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinIRRF_cfge() As WhereParameter
            Get
                If _ValMinIRRF_cfge_W Is Nothing Then
                    ' Cached Double condition; later reads do not touch the query.
                    _ValMinIRRF_cfge_W = TearOff.ValMinIRRF_cfge
                End If
                Return _ValMinIRRF_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinPIS_cfge() As WhereParameter
            Get
                If _ValMinPIS_cfge_W Is Nothing Then
                    ' Cached until WhereClauseReset, like every column in this clause.
                    _ValMinPIS_cfge_W = TearOff.ValMinPIS_cfge
                End If
                Return _ValMinPIS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCOFINS_cfge() As WhereParameter
            Get
                If _ValMinCOFINS_cfge_W Is Nothing Then
                    ' Same caching as the other ValMin conditions.
                    _ValMinCOFINS_cfge_W = TearOff.ValMinCOFINS_cfge
                End If
                Return _ValMinCOFINS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCSLL_cfge() As WhereParameter
            Get
                If _ValMinCSLL_cfge_W Is Nothing Then
                    ' Same caching as the other ValMin conditions.
                    _ValMinCSLL_cfge_W = TearOff.ValMinCSLL_cfge
                End If
                Return _ValMinCSLL_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinISS_cfge() As WhereParameter
            Get
                If _ValMinISS_cfge_W Is Nothing Then
                    ' Same caching as the other ValMin conditions.
                    _ValMinISS_cfge_W = TearOff.ValMinISS_cfge
                End If
                Return _ValMinISS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCSRF_cfge() As WhereParameter
            Get
                If _ValMinCSRF_cfge_W Is Nothing Then
                    ' Last ValMin cache slot.
                    _ValMinCSRF_cfge_W = TearOff.ValMinCSRF_cfge
                End If
                Return _ValMinCSRF_cfge_W
            End Get
        End Property

        Public ReadOnly Property Provisionamento_cfge() As WhereParameter
            Get
                If _Provisionamento_cfge_W Is Nothing Then
                    ' Provisionamento is cached in its own slot and cleared by WhereClauseReset.
                    _Provisionamento_cfge_W = TearOff.Provisionamento_cfge
                End If
                Return _Provisionamento_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_cfge() As WhereParameter
            Get
                If _NumApiEntrada_cfge_W Is Nothing Then
                    ' First of the four SmallInt counter caches.
                    _NumApiEntrada_cfge_W = TearOff.NumApiEntrada_cfge
                End If
                Return _NumApiEntrada_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_cfge() As WhereParameter
            Get
                If _NumApiSaida_cfge_W Is Nothing Then
                    ' Cached counter condition; only the first read registers.
                    _NumApiSaida_cfge_W = TearOff.NumApiSaida_cfge
                End If
                Return _NumApiSaida_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_cfge() As WhereParameter
            Get
                If _NumApiEntradaServ_cfge_W Is Nothing Then
                    ' Cached counter condition, cleared by WhereClauseReset.
                    _NumApiEntradaServ_cfge_W = TearOff.NumApiEntradaServ_cfge
                End If
                Return _NumApiEntradaServ_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_cfge() As WhereParameter
            Get
                If _NumApiSaidaServ_cfge_W Is Nothing Then
                    ' Last of the four counter caches.
                    _NumApiSaidaServ_cfge_W = TearOff.NumApiSaidaServ_cfge
                End If
                Return _NumApiSaidaServ_cfge_W
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_cfge() As WhereParameter
            Get
                If _TipoContribuinteICMS_cfge_W Is Nothing Then
                    ' Cached TinyInt condition for TipoContribuinteICMS.
                    _TipoContribuinteICMS_cfge_W = TearOff.TipoContribuinteICMS_cfge
                End If
                Return _TipoContribuinteICMS_cfge_W
            End Get
        End Property

        Public ReadOnly Property CodigoArb_cfge() As WhereParameter
            Get
                If _CodigoArb_cfge_W Is Nothing Then
                    ' CodigoArb's cached condition is a VarChar one and holds a single text value.
                    _CodigoArb_cfge_W = TearOff.CodigoArb_cfge
                End If
                Return _CodigoArb_cfge_W
            End Get
        End Property

        Public ReadOnly Property CalculoICMSDesonerado_cfge() As WhereParameter
            Get
                If _CalculoICMSDesonerado_cfge_W Is Nothing Then
                    ' Last cached where property. Its slot is also the last one cleared in
                    ' WhereClauseReset.
                    _CalculoICMSDesonerado_cfge_W = TearOff.CalculoICMSDesonerado_cfge
                End If
                Return _CalculoICMSDesonerado_cfge_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot for each property above. WhereClauseReset sets all 23 back to Nothing,
        ''' and nothing else clears them.
        ''' </summary>
        Private _CodGrpEmp_cfge_W as WhereParameter = Nothing
        Private _NaoTerItensDuplicadoNota_cfge_W as WhereParameter = Nothing
        Private _NaoVincularMesmoDocFiscal_cfge_W as WhereParameter = Nothing
        Private _DesconsiderarZeroAEsquerda_cfge_W as WhereParameter = Nothing
        Private _RegimeTributario_cfge_W as WhereParameter = Nothing
        Private _AliquotaSimples_cfge_W as WhereParameter = Nothing
        Private _OpcaoSimples_cfge_W as WhereParameter = Nothing
        Private _DataInclusaoSimples_cfge_W as WhereParameter = Nothing
        Private _ValMinINSS_cfge_W as WhereParameter = Nothing
        Private _ValMinIRRF_cfge_W as WhereParameter = Nothing
        Private _ValMinPIS_cfge_W as WhereParameter = Nothing
        Private _ValMinCOFINS_cfge_W as WhereParameter = Nothing
        Private _ValMinCSLL_cfge_W as WhereParameter = Nothing
        Private _ValMinISS_cfge_W as WhereParameter = Nothing
        Private _ValMinCSRF_cfge_W as WhereParameter = Nothing
        Private _Provisionamento_cfge_W as WhereParameter = Nothing
        Private _NumApiEntrada_cfge_W as WhereParameter = Nothing
        Private _NumApiSaida_cfge_W as WhereParameter = Nothing
        Private _NumApiEntradaServ_cfge_W as WhereParameter = Nothing
        Private _NumApiSaidaServ_cfge_W as WhereParameter = Nothing
        Private _TipoContribuinteICMS_cfge_W as WhereParameter = Nothing
        Private _CodigoArb_cfge_W as WhereParameter = Nothing
        Private _CalculoICMSDesonerado_cfge_W as WhereParameter = Nothing
        ''' <summary>
        ''' Clears the cached conditions so the next property read registers a new one. It also
        ''' flushes the query's where parameters, so old conditions are not sent with the next
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Clearing only the cache would leave old conditions on the query. Flushing only the query
        ' would leave these properties returning conditions that are no longer registered. This
        ' method does both. Conditions added straight through TearOff have no slot to clear, so
        ' only the flush reaches them.
        _CodGrpEmp_cfge_W = Nothing
        _NaoTerItensDuplicadoNota_cfge_W = Nothing
        _NaoVincularMesmoDocFiscal_cfge_W = Nothing
        _DesconsiderarZeroAEsquerda_cfge_W = Nothing
        _RegimeTributario_cfge_W = Nothing
        _AliquotaSimples_cfge_W = Nothing
        _OpcaoSimples_cfge_W = Nothing
        _DataInclusaoSimples_cfge_W = Nothing
        _ValMinINSS_cfge_W = Nothing
        _ValMinIRRF_cfge_W = Nothing
        _ValMinPIS_cfge_W = Nothing
        _ValMinCOFINS_cfge_W = Nothing
        _ValMinCSLL_cfge_W = Nothing
        _ValMinISS_cfge_W = Nothing
        _ValMinCSRF_cfge_W = Nothing
        _Provisionamento_cfge_W = Nothing
        _NumApiEntrada_cfge_W = Nothing
        _NumApiSaida_cfge_W = Nothing
        _NumApiEntradaServ_cfge_W = Nothing
        _NumApiSaidaServ_cfge_W = Nothing
        _TipoContribuinteICMS_cfge_W = Nothing
        _CodigoArb_cfge_W = Nothing
        _CalculoICMSDesonerado_cfge_W = Nothing
            ' Without this flush, the parameters already registered would stay on the query even
            ' though the cached fields are cleared.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor with the owning entity, passed in by the Where property. The
        ''' tear-off reads Query and QuerySource through it.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per where clause, created on first use.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off holds only a reference to this clause, so one shared instance serves every
        ''' read. Each of its getters still builds a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class

#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. It caches one AggregateParameter per column on top of
    ''' TearOffAggregateParameter and adds them to the same entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region " TearOff's class "

        ''' <summary>
        ''' Builds aggregate parameters without an operand, unlike the where tear-off. It adds each
        ''' one through AddAggregateParameter, which takes no table name.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a new AggregateParameter and adds it to the query. Reading this
            ''' twice adds the column twice.
            ''' </summary>
            Public ReadOnly Property CodGrpEmp_cfge() As AggregateParameter
                Get
                    ' AggregateParameter gets only the column constant and its Parameters entry.
                    ' There is no operand argument, unlike WhereParameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge)
                    ' Unlike AddWhereParemeter, this call passes no QuerySource, so nothing here
                    ' names the table.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The object returned is the one just added, which is what AggregateClause
                    ' caches.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As AggregateParameter
                Get
                    ' Aggregate over a TinyInt flag, built from the same Parameters entry the
                    ' commands use.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoTerItensDuplicadoNota_cfge, Parameters.NaoTerItensDuplicadoNota_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoVincularMesmoDocFiscal_cfge, Parameters.NaoVincularMesmoDocFiscal_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DesconsiderarZeroAEsquerda_cfge, Parameters.DesconsiderarZeroAEsquerda_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegimeTributario_cfge() As AggregateParameter
                Get
                    ' RegimeTributario aggregate, built like the other Byte columns.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegimeTributario_cfge, Parameters.RegimeTributario_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliquotaSimples_cfge() As AggregateParameter
                Get
                    ' Aggregate over the Double AliquotaSimples column, with the adDouble
                    ' parameter from Parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliquotaSimples_cfge, Parameters.AliquotaSimples_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OpcaoSimples_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OpcaoSimples_cfge, Parameters.OpcaoSimples_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInclusaoSimples_cfge() As AggregateParameter
                Get
                    ' Aggregate over the DateTime column, built the same way as the numeric ones.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInclusaoSimples_cfge, Parameters.DataInclusaoSimples_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinINSS_cfge() As AggregateParameter
                Get
                    ' First of the seven adDouble ValMin aggregates. Each one reads this getter's
                    ' pattern.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinINSS_cfge, Parameters.ValMinINSS_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinIRRF_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinIRRF_cfge, Parameters.ValMinIRRF_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinPIS_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinPIS_cfge, Parameters.ValMinPIS_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCOFINS_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinCOFINS_cfge, Parameters.ValMinCOFINS_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCSLL_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinCSLL_cfge, Parameters.ValMinCSLL_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinISS_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinISS_cfge, Parameters.ValMinISS_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMinCSRF_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinCSRF_cfge, Parameters.ValMinCSRF_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Provisionamento_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Provisionamento_cfge, Parameters.Provisionamento_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntrada_cfge() As AggregateParameter
                Get
                    ' First of the four SmallInt counter aggregates.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApiEntrada_cfge, Parameters.NumApiEntrada_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaida_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApiSaida_cfge, Parameters.NumApiSaida_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiEntradaServ_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApiEntradaServ_cfge, Parameters.NumApiEntradaServ_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApiSaidaServ_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApiSaidaServ_cfge, Parameters.NumApiSaidaServ_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_cfge() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContribuinteICMS_cfge, Parameters.TipoContribuinteICMS_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoArb_cfge() As AggregateParameter
                Get
                    ' Aggregate over the VarChar CodigoArb column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoArb_cfge, Parameters.CodigoArb_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalculoICMSDesonerado_cfge() As AggregateParameter
                Get
                    ' Last aggregate getter. Its order matches ColumnNames.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalculoICMSDesonerado_cfge, Parameters.CalculoICMSDesonerado_cfge)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor, so all aggregates from one tear-off go to the same
            ''' entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read adds the aggregate through TearOff and caches it. Later reads return the
        ''' same object until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_cfge() As AggregateParameter
            Get
                ' The cache belongs to one AggregateClause, and Aggregate keeps one per entity.
                ' Through this property, the key column is added once until AggregateClauseReset.
                If _CodGrpEmp_cfge_W Is Nothing Then
                    _CodGrpEmp_cfge_W = TearOff.CodGrpEmp_cfge
                End If
                Return _CodGrpEmp_cfge_W
            End Get
        End Property

        Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As AggregateParameter
            Get
                If _NaoTerItensDuplicadoNota_cfge_W Is Nothing Then
                    ' Cached flag aggregate; a second read adds nothing to the query.
                    _NaoTerItensDuplicadoNota_cfge_W = TearOff.NaoTerItensDuplicadoNota_cfge
                End If
                Return _NaoTerItensDuplicadoNota_cfge_W
            End Get
        End Property

        Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As AggregateParameter
            Get
                If _NaoVincularMesmoDocFiscal_cfge_W Is Nothing Then
                    _NaoVincularMesmoDocFiscal_cfge_W = TearOff.NaoVincularMesmoDocFiscal_cfge
                End If
                Return _NaoVincularMesmoDocFiscal_cfge_W
            End Get
        End Property

        Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As AggregateParameter
            Get
                If _DesconsiderarZeroAEsquerda_cfge_W Is Nothing Then
                    _DesconsiderarZeroAEsquerda_cfge_W = TearOff.DesconsiderarZeroAEsquerda_cfge
                End If
                Return _DesconsiderarZeroAEsquerda_cfge_W
            End Get
        End Property

        Public ReadOnly Property RegimeTributario_cfge() As AggregateParameter
            Get
                If _RegimeTributario_cfge_W Is Nothing Then
                    _RegimeTributario_cfge_W = TearOff.RegimeTributario_cfge
                End If
                Return _RegimeTributario_cfge_W
            End Get
        End Property

        Public ReadOnly Property AliquotaSimples_cfge() As AggregateParameter
            Get
                If _AliquotaSimples_cfge_W Is Nothing Then
                    ' Cached Double aggregate, returned as the same object until reset.
                    _AliquotaSimples_cfge_W = TearOff.AliquotaSimples_cfge
                End If
                Return _AliquotaSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property OpcaoSimples_cfge() As AggregateParameter
            Get
                If _OpcaoSimples_cfge_W Is Nothing Then
                    _OpcaoSimples_cfge_W = TearOff.OpcaoSimples_cfge
                End If
                Return _OpcaoSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property DataInclusaoSimples_cfge() As AggregateParameter
            Get
                If _DataInclusaoSimples_cfge_W Is Nothing Then
                    ' Cached date aggregate. Only AggregateClauseReset clears this slot.
                    _DataInclusaoSimples_cfge_W = TearOff.DataInclusaoSimples_cfge
                End If
                Return _DataInclusaoSimples_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinINSS_cfge() As AggregateParameter
            Get
                If _ValMinINSS_cfge_W Is Nothing Then
                    ' First cached ValMin aggregate; the other six behave the same.
                    _ValMinINSS_cfge_W = TearOff.ValMinINSS_cfge
                End If
                Return _ValMinINSS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinIRRF_cfge() As AggregateParameter
            Get
                If _ValMinIRRF_cfge_W Is Nothing Then
                    _ValMinIRRF_cfge_W = TearOff.ValMinIRRF_cfge
                End If
                Return _ValMinIRRF_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinPIS_cfge() As AggregateParameter
            Get
                If _ValMinPIS_cfge_W Is Nothing Then
                    _ValMinPIS_cfge_W = TearOff.ValMinPIS_cfge
                End If
                Return _ValMinPIS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCOFINS_cfge() As AggregateParameter
            Get
                If _ValMinCOFINS_cfge_W Is Nothing Then
                    _ValMinCOFINS_cfge_W = TearOff.ValMinCOFINS_cfge
                End If
                Return _ValMinCOFINS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCSLL_cfge() As AggregateParameter
            Get
                If _ValMinCSLL_cfge_W Is Nothing Then
                    _ValMinCSLL_cfge_W = TearOff.ValMinCSLL_cfge
                End If
                Return _ValMinCSLL_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinISS_cfge() As AggregateParameter
            Get
                If _ValMinISS_cfge_W Is Nothing Then
                    _ValMinISS_cfge_W = TearOff.ValMinISS_cfge
                End If
                Return _ValMinISS_cfge_W
            End Get
        End Property

        Public ReadOnly Property ValMinCSRF_cfge() As AggregateParameter
            Get
                If _ValMinCSRF_cfge_W Is Nothing Then
                    _ValMinCSRF_cfge_W = TearOff.ValMinCSRF_cfge
                End If
                Return _ValMinCSRF_cfge_W
            End Get
        End Property

        Public ReadOnly Property Provisionamento_cfge() As AggregateParameter
            Get
                If _Provisionamento_cfge_W Is Nothing Then
                    _Provisionamento_cfge_W = TearOff.Provisionamento_cfge
                End If
                Return _Provisionamento_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_cfge() As AggregateParameter
            Get
                If _NumApiEntrada_cfge_W Is Nothing Then
                    ' First cached SmallInt counter aggregate.
                    _NumApiEntrada_cfge_W = TearOff.NumApiEntrada_cfge
                End If
                Return _NumApiEntrada_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_cfge() As AggregateParameter
            Get
                If _NumApiSaida_cfge_W Is Nothing Then
                    _NumApiSaida_cfge_W = TearOff.NumApiSaida_cfge
                End If
                Return _NumApiSaida_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_cfge() As AggregateParameter
            Get
                If _NumApiEntradaServ_cfge_W Is Nothing Then
                    _NumApiEntradaServ_cfge_W = TearOff.NumApiEntradaServ_cfge
                End If
                Return _NumApiEntradaServ_cfge_W
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_cfge() As AggregateParameter
            Get
                If _NumApiSaidaServ_cfge_W Is Nothing Then
                    _NumApiSaidaServ_cfge_W = TearOff.NumApiSaidaServ_cfge
                End If
                Return _NumApiSaidaServ_cfge_W
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_cfge() As AggregateParameter
            Get
                If _TipoContribuinteICMS_cfge_W Is Nothing Then
                    _TipoContribuinteICMS_cfge_W = TearOff.TipoContribuinteICMS_cfge
                End If
                Return _TipoContribuinteICMS_cfge_W
            End Get
        End Property

        Public ReadOnly Property CodigoArb_cfge() As AggregateParameter
            Get
                If _CodigoArb_cfge_W Is Nothing Then
                    ' Cached VarChar aggregate for CodigoArb.
                    _CodigoArb_cfge_W = TearOff.CodigoArb_cfge
                End If
                Return _CodigoArb_cfge_W
            End Get
        End Property

        Public ReadOnly Property CalculoICMSDesonerado_cfge() As AggregateParameter
            Get
                If _CalculoICMSDesonerado_cfge_W Is Nothing Then
                    ' Last cached aggregate property.
                    _CalculoICMSDesonerado_cfge_W = TearOff.CalculoICMSDesonerado_cfge
                End If
                Return _CalculoICMSDesonerado_cfge_W
            End Get
        End Property

        ''' <summary>
        ''' 23 slots, one for each property above. AggregateClauseReset clears all of them.
        ''' </summary>
        Private _CodGrpEmp_cfge_W as AggregateParameter = Nothing
        Private _NaoTerItensDuplicadoNota_cfge_W as AggregateParameter = Nothing
        Private _NaoVincularMesmoDocFiscal_cfge_W as AggregateParameter = Nothing
        Private _DesconsiderarZeroAEsquerda_cfge_W as AggregateParameter = Nothing
        Private _RegimeTributario_cfge_W as AggregateParameter = Nothing
        Private _AliquotaSimples_cfge_W as AggregateParameter = Nothing
        Private _OpcaoSimples_cfge_W as AggregateParameter = Nothing
        Private _DataInclusaoSimples_cfge_W as AggregateParameter = Nothing
        Private _ValMinINSS_cfge_W as AggregateParameter = Nothing
        Private _ValMinIRRF_cfge_W as AggregateParameter = Nothing
        Private _ValMinPIS_cfge_W as AggregateParameter = Nothing
        Private _ValMinCOFINS_cfge_W as AggregateParameter = Nothing
        Private _ValMinCSLL_cfge_W as AggregateParameter = Nothing
        Private _ValMinISS_cfge_W as AggregateParameter = Nothing
        Private _ValMinCSRF_cfge_W as AggregateParameter = Nothing
        Private _Provisionamento_cfge_W as AggregateParameter = Nothing
        Private _NumApiEntrada_cfge_W as AggregateParameter = Nothing
        Private _NumApiSaida_cfge_W as AggregateParameter = Nothing
        Private _NumApiEntradaServ_cfge_W as AggregateParameter = Nothing
        Private _NumApiSaidaServ_cfge_W as AggregateParameter = Nothing
        Private _TipoContribuinteICMS_cfge_W as AggregateParameter = Nothing
        Private _CodigoArb_cfge_W as AggregateParameter = Nothing
        Private _CalculoICMSDesonerado_cfge_W as AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, so the next property read
        ''' starts from an empty aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Same two-part reset as WhereClauseReset. Clearing the cache and flushing the query each
        ' need the other, or the properties and the query would disagree.
        _CodGrpEmp_cfge_W = Nothing
        _NaoTerItensDuplicadoNota_cfge_W = Nothing
        _NaoVincularMesmoDocFiscal_cfge_W = Nothing
        _DesconsiderarZeroAEsquerda_cfge_W = Nothing
        _RegimeTributario_cfge_W = Nothing
        _AliquotaSimples_cfge_W = Nothing
        _OpcaoSimples_cfge_W = Nothing
        _DataInclusaoSimples_cfge_W = Nothing
        _ValMinINSS_cfge_W = Nothing
        _ValMinIRRF_cfge_W = Nothing
        _ValMinPIS_cfge_W = Nothing
        _ValMinCOFINS_cfge_W = Nothing
        _ValMinCSLL_cfge_W = Nothing
        _ValMinISS_cfge_W = Nothing
        _ValMinCSRF_cfge_W = Nothing
        _Provisionamento_cfge_W = Nothing
        _NumApiEntrada_cfge_W = Nothing
        _NumApiSaida_cfge_W = Nothing
        _NumApiEntradaServ_cfge_W = Nothing
        _NumApiSaidaServ_cfge_W = Nothing
        _TipoContribuinteICMS_cfge_W = Nothing
        _CodigoArb_cfge_W = Nothing
        _CalculoICMSDesonerado_cfge_W = Nothing
            ' Without this flush, aggregates added before the reset would stay on the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        ''' <summary>
        ''' Receives the owning entity from the Aggregate property, which passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use through TearOff and never cleared, not even by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' One tear-off per aggregate clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The tear-off stores only this clause, so keeping it across resets carries no
                ' stale aggregates.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#Region " Where Clause Property "
	''' <summary>
	''' Created once per entity, so cached conditions survive between reads of Where until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' Passing Me gives the clause the entity whose Query its tear-off writes to.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
		Return _whereClause
		End Get
	End Property
#End Region

#Region " Aggregate Clause Property "
	''' <summary>
	''' Created once per entity, so cached aggregates survive between reads of Aggregate until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Me goes to the clause as its entity, the same pattern Where uses.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
		Return _aggregateClause
		End Get
	End Property
#End Region

#Region " Save & Hydrate "

    ''' <summary>
    ''' Builds a parameterized INSERT over all 23 columns. No values are set here, only the
    ''' parameter objects and the matching text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd as Command
        ' Command is the interface type and CommandClass the creatable class behind it, the usual
        ' pairing in a COM interop assembly.
        cmd = New CommandClass

        Dim strSQLFieldList As System.Text.StringBuilder
        Dim strNameParams As System.Text.StringBuilder
        strSQLFieldList = new System.Text.StringBuilder
        strNameParams = new System.Text.StringBuilder
        ' adCmdText makes the provider treat CommandText as SQL text rather than as a table or
        ' procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop below. With an empty collection both builders stay empty, and
        ' ToString(0, Length - 1) becomes ToString(0, -1), which throws
        ' ArgumentOutOfRangeException.
        CreateParameters(cmd)
        Dim param As Parameter

		' The column list and the "?" markers are built in the same loop, so their count and order
		' always match. For example, parameters @A and @B give "[A],[B]" and "?,?".
		For Each param In cmd.Parameters
			' Square brackets around each name let a column that matches a reserved word still
			' parse as a column.
			strSQLFieldList.Append("[")
			' The "@" prefix is stripped so the parameter name doubles as the column name. A
			' parameter whose name is not exactly a column name would put a wrong column into the
			' INSERT.
			strSQLFieldList.Append(param.Name.Replace("@", ""))
			strSQLFieldList.Append("],")
			' One ? per parameter. ADO fills positional markers in collection order, so the Nth ?
			' takes the Nth parameter appended by CreateParameters.
			strNameParams.Append("?,")
		Next
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends 23
        ' parameters, so neither builder is empty here. The result is INSERT INTO
        ' [ConfigFiscalGrupoDeEmpresa] ([CodGrpEmp_cfge],...) VALUES (?,...,?) with 23 markers.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLFieldList.ToString(0, strSQLFieldList.Length - 1), strNameParams.ToString(0, strNameParams.Length - 1))
        ' The command leaves with its 23 parameters and text.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same CreateParameters list as the insert, so both statements cover the same columns
    ''' in the same order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    	Dim cmd as Command
	    cmd = new CommandClass
	    cmd.CommandType = CommandTypeEnum.adCmdText

        ' The key parameter is appended first here, the same position it holds in the INSERT.
        CreateParameters(cmd)

    	' GetSQLUpdate receives all 23 parameters, the key included.
    	cmd.CommandText = me.GetSQLUpdate(cmd.Parameters)
	    Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key only; the other 22 columns play no part in this command.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd as Command
        cmd = new CommandClass
        ' Text command, as in insert and update, so the declaration text and the DELETE run as one
        ' SQL batch.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is bound, which matches the single-column key in
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.CodGrpEmp_cfge)
        ' The text from CriaDeclaracaoParametros comes first, and the DELETE is appended after it
        ' in the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            ' GetWherePrimaryKey comes from the base class. The key list it can draw on is the
            ' one-element array from GetPrimaryKeyFields, which matches the single parameter
            ' appended above.
            cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		' The returned command carries exactly one parameter, the key.
		Return cmd
    End Function

    ''' <summary>
    ''' Insert and update both take their parameter list from here. A column left out of this list
    ''' is never written by either statement.
    ''' </summary>
    Private sub CreateParameters( cmd as Command )

            ' Key first, so it leads both the INSERT column list and the parameter list passed to
            ' GetSQLUpdate.
            cmd.Parameters.Append(Parameters.CodGrpEmp_cfge)

            ' Three TinyInt flags and RegimeTributario follow. This order is also the INSERT
            ' column order.
            cmd.Parameters.Append(Parameters.NaoTerItensDuplicadoNota_cfge)

            cmd.Parameters.Append(Parameters.NaoVincularMesmoDocFiscal_cfge)

            cmd.Parameters.Append(Parameters.DesconsiderarZeroAEsquerda_cfge)

            cmd.Parameters.Append(Parameters.RegimeTributario_cfge)

            ' The Double and date columns come next. Moving a line within this list moves its
            ' column in the INSERT text too, so both stay aligned.
            cmd.Parameters.Append(Parameters.AliquotaSimples_cfge)

            cmd.Parameters.Append(Parameters.OpcaoSimples_cfge)

            cmd.Parameters.Append(Parameters.DataInclusaoSimples_cfge)

            ' The seven adDouble ValMin parameters follow one after another.
            cmd.Parameters.Append(Parameters.ValMinINSS_cfge)

            cmd.Parameters.Append(Parameters.ValMinIRRF_cfge)

            cmd.Parameters.Append(Parameters.ValMinPIS_cfge)

            cmd.Parameters.Append(Parameters.ValMinCOFINS_cfge)

            cmd.Parameters.Append(Parameters.ValMinCSLL_cfge)

            cmd.Parameters.Append(Parameters.ValMinISS_cfge)

            cmd.Parameters.Append(Parameters.ValMinCSRF_cfge)

            ' Provisionamento sits between the ValMin doubles and the SmallInt counters.
            cmd.Parameters.Append(Parameters.Provisionamento_cfge)

            ' The four SmallInt counters follow in a block.
            cmd.Parameters.Append(Parameters.NumApiEntrada_cfge)

            cmd.Parameters.Append(Parameters.NumApiSaida_cfge)

            cmd.Parameters.Append(Parameters.NumApiEntradaServ_cfge)

            cmd.Parameters.Append(Parameters.NumApiSaidaServ_cfge)

            cmd.Parameters.Append(Parameters.TipoContribuinteICMS_cfge)

            cmd.Parameters.Append(Parameters.CodigoArb_cfge)

            ' Last of the 23 appends. A new column needs a line here as well as a ColumnNames
            ' constant, a Parameters entry and properties, or insert and update will never write
            ' it.
            cmd.Parameters.Append(Parameters.CalculoICMSDesonerado_cfge)


    End Sub

    ''' <summary>
    ''' The key has a single column. LoadByPrimaryKey, Delete and the delete command all take only
    ''' this value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' LoadByPrimaryKey, both Delete overloads and GetDeleteCommand each handle exactly one key
        ' value, so adding a column here needs matching changes in all of them.
        Return New String() {ColumnNames.CodGrpEmp_cfge}
    End Function

    ''' <summary>
    ''' String view of the key. A null reads as "", and "" writes a null.
    ''' </summary>
    Public Overridable Property s_CodGrpEmp_cfge As String

            Get
                ' IsColumnNull is tested first, so GetStringAsString is never handed a null field.
                If Me.IsColumnNull(ColumnNames.CodGrpEmp_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString( Me.GetField(fields.CodGrpEmp_cfge, ColumnNames.CodGrpEmp_cfge) )
                End If
            End Get

            Set(Value As string)
                ' An empty string stores null, so "" can never be saved as the key through this
                ' property. The getter turns a null back into "".
                If String.Empty = value Then

                    ' This branch is also taken when value is Nothing, because VB's = treats a
                    ' Nothing string as equal to String.Empty.
                    Me.SetColumnNull( ColumnNames.CodGrpEmp_cfge )

                Else
                    ' Writes through the Overridable CodGrpEmp_cfge setter, so a derived class
                    ' that overrides the typed key property also sees text assignments.
                    CodGrpEmp_cfge =  MyBase.SetStringAsString( value )
                End If

            End Set
    End Property

    ''' <summary>
    ''' String view of a byte column, with the same rule: null reads as "" and "" writes a null. Any
    ''' other text goes through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_NaoTerItensDuplicadoNota_cfge As String

            Get
                ' The byte getters use the same null-first check as the key.
                If Me.IsColumnNull(ColumnNames.NaoTerItensDuplicadoNota_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString( Me.GetField(fields.NaoTerItensDuplicadoNota_cfge, ColumnNames.NaoTerItensDuplicadoNota_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    ' As with every s_ setter, Nothing counts as empty here under VB string
                    ' comparison, so it also stores a null.
                    Me.SetColumnNull( ColumnNames.NaoTerItensDuplicadoNota_cfge )

                Else
                    ' SetByteAsString converts the text. How text outside 0 to 255 is handled
                    ' belongs to that base method, not to this property.
                    NaoTerItensDuplicadoNota_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_NaoVincularMesmoDocFiscal_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.NaoVincularMesmoDocFiscal_cfge) Then
                    Return String.Empty
                Else
                    ' Reads the flag as text only when the column is not null.
                    Return MyBase.GetByteAsString( Me.GetField(fields.NaoVincularMesmoDocFiscal_cfge, ColumnNames.NaoVincularMesmoDocFiscal_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.NaoVincularMesmoDocFiscal_cfge )

                Else
                    ' Goes through the Overridable typed setter, as every s_ setter does.
                    NaoVincularMesmoDocFiscal_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_DesconsiderarZeroAEsquerda_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.DesconsiderarZeroAEsquerda_cfge) Then
                    Return String.Empty
                Else
                    ' Same null-first read as the other byte views.
                    Return MyBase.GetByteAsString( Me.GetField(fields.DesconsiderarZeroAEsquerda_cfge, ColumnNames.DesconsiderarZeroAEsquerda_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.DesconsiderarZeroAEsquerda_cfge )

                Else
                    ' Stored through the Byte typed property after conversion.
                    DesconsiderarZeroAEsquerda_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_RegimeTributario_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.RegimeTributario_cfge) Then
                    Return String.Empty
                Else
                    ' RegimeTributario's text comes from GetByteAsString.
                    Return MyBase.GetByteAsString( Me.GetField(fields.RegimeTributario_cfge, ColumnNames.RegimeTributario_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.RegimeTributario_cfge )

                Else
                    ' Converted text goes through the RegimeTributario_cfge setter.
                    RegimeTributario_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    ''' <summary>
    ''' String view of a double column. Null reads as "", "" writes a null, and other text goes
    ''' through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_AliquotaSimples_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.AliquotaSimples_cfge) Then
                    Return String.Empty
                Else
                    ' GetDoubleAsString sets the text format of the number, so the text read here
                    ' is shaped by the base class.
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.AliquotaSimples_cfge, ColumnNames.AliquotaSimples_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.AliquotaSimples_cfge )

                Else
                    ' Parsed by SetDoubleAsString, then stored through the Double typed property.
                    AliquotaSimples_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_OpcaoSimples_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.OpcaoSimples_cfge) Then
                    Return String.Empty
                Else
                    ' Byte view for OpcaoSimples, with the same null rule.
                    Return MyBase.GetByteAsString( Me.GetField(fields.OpcaoSimples_cfge, ColumnNames.OpcaoSimples_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.OpcaoSimples_cfge )

                Else
                    ' Stored through the OpcaoSimples_cfge setter.
                    OpcaoSimples_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    ''' <summary>
    ''' String view of the date column. Null reads as "", "" writes a null, and other text goes
    ''' through SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataInclusaoSimples_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.DataInclusaoSimples_cfge) Then
                    Return String.Empty
                Else
                    ' The date's text format comes from GetDateTimeAsString in the base class, and
                    ' the setter parses it back through SetDateTimeAsString.
                    Return MyBase.GetDateTimeAsString( Me.GetField(fields.DataInclusaoSimples_cfge, ColumnNames.DataInclusaoSimples_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.DataInclusaoSimples_cfge )

                Else
                    ' Stored through the DateTime typed property after parsing.
                    DataInclusaoSimples_cfge =  MyBase.SetDateTimeAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinINSS_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinINSS_cfge) Then
                    Return String.Empty
                Else
                    ' Same Double text view as AliquotaSimples.
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinINSS_cfge, ColumnNames.ValMinINSS_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinINSS_cfge )

                Else
                    ' Same text-to-Double path as s_AliquotaSimples_cfge.
                    ValMinINSS_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinIRRF_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinIRRF_cfge) Then
                    Return String.Empty
                Else
                    ' Double text view, null reading as "".
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinIRRF_cfge, ColumnNames.ValMinIRRF_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinIRRF_cfge )

                Else
                    ' Parsed and stored like the other ValMin views.
                    ValMinIRRF_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinPIS_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinPIS_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinPIS_cfge, ColumnNames.ValMinPIS_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinPIS_cfge )

                Else
                    ' Parsed as Double and written through ValMinPIS_cfge.
                    ValMinPIS_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinCOFINS_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinCOFINS_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinCOFINS_cfge, ColumnNames.ValMinCOFINS_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinCOFINS_cfge )

                Else
                    ' Parsed as Double and written through ValMinCOFINS_cfge.
                    ValMinCOFINS_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinCSLL_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinCSLL_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinCSLL_cfge, ColumnNames.ValMinCSLL_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinCSLL_cfge )

                Else
                    ' Parsed as Double and written through ValMinCSLL_cfge.
                    ValMinCSLL_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinISS_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinISS_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinISS_cfge, ColumnNames.ValMinISS_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinISS_cfge )

                Else
                    ' Parsed as Double and written through ValMinISS_cfge.
                    ValMinISS_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_ValMinCSRF_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.ValMinCSRF_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString( Me.GetField(fields.ValMinCSRF_cfge, ColumnNames.ValMinCSRF_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.ValMinCSRF_cfge )

                Else
                    ' Last of the Double views; parsed and written through ValMinCSRF_cfge.
                    ValMinCSRF_cfge =  MyBase.SetDoubleAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_Provisionamento_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.Provisionamento_cfge) Then
                    Return String.Empty
                Else
                    ' Byte view for Provisionamento.
                    Return MyBase.GetByteAsString( Me.GetField(fields.Provisionamento_cfge, ColumnNames.Provisionamento_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.Provisionamento_cfge )

                Else
                    ' Stored through the Provisionamento_cfge setter.
                    Provisionamento_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    ''' <summary>
    ''' String view of a short counter. Null reads as "", "" writes a null, and other text goes
    ''' through SetShortAsString.
    ''' </summary>
    Public Overridable Property s_NumApiEntrada_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.NumApiEntrada_cfge) Then
                    Return String.Empty
                Else
                    ' GetShortAsString gives the text of the counter.
                    Return MyBase.GetShortAsString( Me.GetField(fields.NumApiEntrada_cfge, ColumnNames.NumApiEntrada_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.NumApiEntrada_cfge )

                Else
                    ' SetShortAsString turns the text into a Short, which is stored through the
                    ' typed counter property.
                    NumApiEntrada_cfge =  MyBase.SetShortAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_NumApiSaida_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.NumApiSaida_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString( Me.GetField(fields.NumApiSaida_cfge, ColumnNames.NumApiSaida_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.NumApiSaida_cfge )

                Else
                    ' Same Short path as NumApiEntrada.
                    NumApiSaida_cfge =  MyBase.SetShortAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_NumApiEntradaServ_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.NumApiEntradaServ_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString( Me.GetField(fields.NumApiEntradaServ_cfge, ColumnNames.NumApiEntradaServ_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.NumApiEntradaServ_cfge )

                Else
                    ' Same Short path as the other counters.
                    NumApiEntradaServ_cfge =  MyBase.SetShortAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_NumApiSaidaServ_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.NumApiSaidaServ_cfge) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString( Me.GetField(fields.NumApiSaidaServ_cfge, ColumnNames.NumApiSaidaServ_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.NumApiSaidaServ_cfge )

                Else
                    ' Last counter view; written through NumApiSaidaServ_cfge.
                    NumApiSaidaServ_cfge =  MyBase.SetShortAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_TipoContribuinteICMS_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.TipoContribuinteICMS_cfge) Then
                    Return String.Empty
                Else
                    ' Byte view for TipoContribuinteICMS.
                    Return MyBase.GetByteAsString( Me.GetField(fields.TipoContribuinteICMS_cfge, ColumnNames.TipoContribuinteICMS_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.TipoContribuinteICMS_cfge )

                Else
                    ' Stored through the TipoContribuinteICMS_cfge setter.
                    TipoContribuinteICMS_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property

    ''' <summary>
    ''' String view of CodigoArb, with the same null and "" rule as the key.
    ''' </summary>
    Public Overridable Property s_CodigoArb_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.CodigoArb_cfge) Then
                    Return String.Empty
                Else
                    ' Text read as it is, with no conversion beyond GetStringAsString.
                    Return MyBase.GetStringAsString( Me.GetField(fields.CodigoArb_cfge, ColumnNames.CodigoArb_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.CodigoArb_cfge )

                Else
                    ' Stored through the Overridable CodigoArb_cfge setter, the String property
                    ' sent as VarChar of width 8.
                    CodigoArb_cfge =  MyBase.SetStringAsString( value )
                End If

            End Set
    End Property

    Public Overridable Property s_CalculoICMSDesonerado_cfge As String

            Get
                If Me.IsColumnNull(ColumnNames.CalculoICMSDesonerado_cfge) Then
                    Return String.Empty
                Else
                    ' Byte view for the last column.
                    Return MyBase.GetByteAsString( Me.GetField(fields.CalculoICMSDesonerado_cfge, ColumnNames.CalculoICMSDesonerado_cfge) )
                End If
            End Get

            Set(Value As string)
                If String.Empty = value Then

                    Me.SetColumnNull( ColumnNames.CalculoICMSDesonerado_cfge )

                Else
                    ' Stored through the CalculoICMSDesonerado_cfge setter.
                    CalculoICMSDesonerado_cfge =  MyBase.SetByteAsString( value )
                End If

            End Set
    End Property


#End Region

#Region " Index "
    ''' <summary>
    ''' Slots for each column's field, one per column, passed to GetField with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. No code in this class assigns it, so any value arrives
        ''' through the setter below.
        ''' </summary>
        Private _CodGrpEmp_cfge As UAUADODB.Field
        Private _NaoTerItensDuplicadoNota_cfge As UAUADODB.Field
        Private _NaoVincularMesmoDocFiscal_cfge As UAUADODB.Field
        Private _DesconsiderarZeroAEsquerda_cfge As UAUADODB.Field
        Private _RegimeTributario_cfge As UAUADODB.Field
        Private _AliquotaSimples_cfge As UAUADODB.Field
        Private _OpcaoSimples_cfge As UAUADODB.Field
        Private _DataInclusaoSimples_cfge As UAUADODB.Field
        Private _ValMinINSS_cfge As UAUADODB.Field
        Private _ValMinIRRF_cfge As UAUADODB.Field
        Private _ValMinPIS_cfge As UAUADODB.Field
        Private _ValMinCOFINS_cfge As UAUADODB.Field
        Private _ValMinCSLL_cfge As UAUADODB.Field
        Private _ValMinISS_cfge As UAUADODB.Field
        Private _ValMinCSRF_cfge As UAUADODB.Field
        Private _Provisionamento_cfge As UAUADODB.Field
        Private _NumApiEntrada_cfge As UAUADODB.Field
        Private _NumApiSaida_cfge As UAUADODB.Field
        Private _NumApiEntradaServ_cfge As UAUADODB.Field
        Private _NumApiSaidaServ_cfge As UAUADODB.Field
        Private _TipoContribuinteICMS_cfge As UAUADODB.Field
        Private _CodigoArb_cfge As UAUADODB.Field
        Private _CalculoICMSDesonerado_cfge As UAUADODB.Field

        ''' <summary>
        ''' Plain get and set over _CodGrpEmp_cfge. Every typed and s_ accessor of the key passes
        ''' this property to GetField.
        ''' </summary>
        Public Property CodGrpEmp_cfge As UAUADODB.Field
            Get
                Return _CodGrpEmp_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodGrpEmp_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Same plain get and set; the NaoTerItensDuplicadoNota accessors pass it to GetField.
        ''' </summary>
        Public Property NaoTerItensDuplicadoNota_cfge As UAUADODB.Field
            Get
                Return _NaoTerItensDuplicadoNota_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NaoTerItensDuplicadoNota_cfge = Value
            End Set
        End Property

        Public Property NaoVincularMesmoDocFiscal_cfge As UAUADODB.Field
            Get
                Return _NaoVincularMesmoDocFiscal_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NaoVincularMesmoDocFiscal_cfge = Value
            End Set
        End Property

        Public Property DesconsiderarZeroAEsquerda_cfge As UAUADODB.Field
            Get
                Return _DesconsiderarZeroAEsquerda_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DesconsiderarZeroAEsquerda_cfge = Value
            End Set
        End Property

        Public Property RegimeTributario_cfge As UAUADODB.Field
            Get
                Return _RegimeTributario_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _RegimeTributario_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Slot used by the Double AliquotaSimples accessors.
        ''' </summary>
        Public Property AliquotaSimples_cfge As UAUADODB.Field
            Get
                Return _AliquotaSimples_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AliquotaSimples_cfge = Value
            End Set
        End Property

        Public Property OpcaoSimples_cfge As UAUADODB.Field
            Get
                Return _OpcaoSimples_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _OpcaoSimples_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Slot used by the DateTime accessors.
        ''' </summary>
        Public Property DataInclusaoSimples_cfge As UAUADODB.Field
            Get
                Return _DataInclusaoSimples_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataInclusaoSimples_cfge = Value
            End Set
        End Property

        Public Property ValMinINSS_cfge As UAUADODB.Field
            Get
                Return _ValMinINSS_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinINSS_cfge = Value
            End Set
        End Property

        Public Property ValMinIRRF_cfge As UAUADODB.Field
            Get
                Return _ValMinIRRF_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinIRRF_cfge = Value
            End Set
        End Property

        Public Property ValMinPIS_cfge As UAUADODB.Field
            Get
                Return _ValMinPIS_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinPIS_cfge = Value
            End Set
        End Property

        Public Property ValMinCOFINS_cfge As UAUADODB.Field
            Get
                Return _ValMinCOFINS_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinCOFINS_cfge = Value
            End Set
        End Property

        Public Property ValMinCSLL_cfge As UAUADODB.Field
            Get
                Return _ValMinCSLL_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinCSLL_cfge = Value
            End Set
        End Property

        Public Property ValMinISS_cfge As UAUADODB.Field
            Get
                Return _ValMinISS_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinISS_cfge = Value
            End Set
        End Property

        Public Property ValMinCSRF_cfge As UAUADODB.Field
            Get
                Return _ValMinCSRF_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValMinCSRF_cfge = Value
            End Set
        End Property

        Public Property Provisionamento_cfge As UAUADODB.Field
            Get
                Return _Provisionamento_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Provisionamento_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Slot used by the Short NumApiEntrada accessors.
        ''' </summary>
        Public Property NumApiEntrada_cfge As UAUADODB.Field
            Get
                Return _NumApiEntrada_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumApiEntrada_cfge = Value
            End Set
        End Property

        Public Property NumApiSaida_cfge As UAUADODB.Field
            Get
                Return _NumApiSaida_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumApiSaida_cfge = Value
            End Set
        End Property

        Public Property NumApiEntradaServ_cfge As UAUADODB.Field
            Get
                Return _NumApiEntradaServ_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumApiEntradaServ_cfge = Value
            End Set
        End Property

        Public Property NumApiSaidaServ_cfge As UAUADODB.Field
            Get
                Return _NumApiSaidaServ_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumApiSaidaServ_cfge = Value
            End Set
        End Property

        Public Property TipoContribuinteICMS_cfge As UAUADODB.Field
            Get
                Return _TipoContribuinteICMS_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoContribuinteICMS_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Slot used by the CodigoArb accessors.
        ''' </summary>
        Public Property CodigoArb_cfge As UAUADODB.Field
            Get
                Return _CodigoArb_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodigoArb_cfge = Value
            End Set
        End Property

        ''' <summary>
        ''' Last slot, used by the CalculoICMSDesonerado accessors.
        ''' </summary>
        Public Property CalculoICMSDesonerado_cfge As UAUADODB.Field
            Get
                Return _CalculoICMSDesonerado_cfge
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CalculoICMSDesonerado_cfge = Value
            End Set
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' Hidden from COM. COM callers use ConfigFiscalGrupoDeEmpresaColumnNames, whose strings
    ''' duplicate these.
    ''' </summary>
    <ComVisible(false)>
    Public class ColumnNames
	        ''' <summary>
	        ''' These constants are used in SQL text, null checks and join lookups, so each must
	        ''' equal the table's column name exactly.
	        ''' </summary>
	        Public Const CodGrpEmp_cfge as string = "CodGrpEmp_cfge"
	        ''' <summary>
	        ''' Parameters repeats this text after @ as a literal, not through the constant, so the
	        ''' two must be kept equal by hand.
	        ''' </summary>
	        Public Const NaoTerItensDuplicadoNota_cfge as string = "NaoTerItensDuplicadoNota_cfge"
	        Public Const NaoVincularMesmoDocFiscal_cfge as string = "NaoVincularMesmoDocFiscal_cfge"
	        Public Const DesconsiderarZeroAEsquerda_cfge as string = "DesconsiderarZeroAEsquerda_cfge"
	        Public Const RegimeTributario_cfge as string = "RegimeTributario_cfge"
	        ''' <summary>
	        ''' GetInfoData also tests nulls with literal strings such as this one, another copy to
	        ''' keep in step.
	        ''' </summary>
	        Public Const AliquotaSimples_cfge as string = "AliquotaSimples_cfge"
	        Public Const OpcaoSimples_cfge as string = "OpcaoSimples_cfge"
	        Public Const DataInclusaoSimples_cfge as string = "DataInclusaoSimples_cfge"
	        Public Const ValMinINSS_cfge as string = "ValMinINSS_cfge"
	        Public Const ValMinIRRF_cfge as string = "ValMinIRRF_cfge"
	        Public Const ValMinPIS_cfge as string = "ValMinPIS_cfge"
	        Public Const ValMinCOFINS_cfge as string = "ValMinCOFINS_cfge"
	        Public Const ValMinCSLL_cfge as string = "ValMinCSLL_cfge"
	        Public Const ValMinISS_cfge as string = "ValMinISS_cfge"
	        Public Const ValMinCSRF_cfge as string = "ValMinCSRF_cfge"
	        Public Const Provisionamento_cfge as string = "Provisionamento_cfge"
	        Public Const NumApiEntrada_cfge as string = "NumApiEntrada_cfge"
	        Public Const NumApiSaida_cfge as string = "NumApiSaida_cfge"
	        Public Const NumApiEntradaServ_cfge as string = "NumApiEntradaServ_cfge"
	        Public Const NumApiSaidaServ_cfge as string = "NumApiSaidaServ_cfge"
	        Public Const TipoContribuinteICMS_cfge as string = "TipoContribuinteICMS_cfge"
	        Public Const CodigoArb_cfge as string = "CodigoArb_cfge"
	        ''' <summary>
	        ''' Last constant; the 23 constants match the 23 Parameters entries one for one.
	        ''' </summary>
	        Public Const CalculoICMSDesonerado_cfge as string = "CalculoICMSDesonerado_cfge"

    End Class
#End Region

#Region "Column Names COM"
    ''' <summary>
    ''' COM-exposed copy of ColumnNames, which is hidden from COM. Each string repeats a constant
    ''' there, so the two must change together.
    ''' </summary>
    <ComClass()>
    Public Class ConfigFiscalGrupoDeEmpresaColumnNames

        ''' <summary>
        ''' Returns a literal rather than ColumnNames.CodGrpEmp_cfge, so renaming the constant does
        ''' not change what COM callers see.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_cfge() As String
            Get
                Return "CodGrpEmp_cfge"
            End Get
        End Property

        Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As String
            Get
                Return "NaoTerItensDuplicadoNota_cfge"
            End Get
        End Property

        Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As String
            Get
                Return "NaoVincularMesmoDocFiscal_cfge"
            End Get
        End Property

        Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As String
            Get
                Return "DesconsiderarZeroAEsquerda_cfge"
            End Get
        End Property

        Public ReadOnly Property RegimeTributario_cfge() As String
            Get
                Return "RegimeTributario_cfge"
            End Get
        End Property

        Public ReadOnly Property AliquotaSimples_cfge() As String
            Get
                Return "AliquotaSimples_cfge"
            End Get
        End Property

        Public ReadOnly Property OpcaoSimples_cfge() As String
            Get
                Return "OpcaoSimples_cfge"
            End Get
        End Property

        Public ReadOnly Property DataInclusaoSimples_cfge() As String
            Get
                Return "DataInclusaoSimples_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinINSS_cfge() As String
            Get
                Return "ValMinINSS_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinIRRF_cfge() As String
            Get
                Return "ValMinIRRF_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinPIS_cfge() As String
            Get
                Return "ValMinPIS_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinCOFINS_cfge() As String
            Get
                Return "ValMinCOFINS_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinCSLL_cfge() As String
            Get
                Return "ValMinCSLL_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinISS_cfge() As String
            Get
                Return "ValMinISS_cfge"
            End Get
        End Property

        Public ReadOnly Property ValMinCSRF_cfge() As String
            Get
                Return "ValMinCSRF_cfge"
            End Get
        End Property

        Public ReadOnly Property Provisionamento_cfge() As String
            Get
                Return "Provisionamento_cfge"
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_cfge() As String
            Get
                Return "NumApiEntrada_cfge"
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_cfge() As String
            Get
                Return "NumApiSaida_cfge"
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_cfge() As String
            Get
                Return "NumApiEntradaServ_cfge"
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_cfge() As String
            Get
                Return "NumApiSaidaServ_cfge"
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_cfge() As String
            Get
                Return "TipoContribuinteICMS_cfge"
            End Get
        End Property

        Public ReadOnly Property CodigoArb_cfge() As String
            Get
                Return "CodigoArb_cfge"
            End Get
        End Property

        Public ReadOnly Property CalculoICMSDesonerado_cfge() As String
            Get
                ' Last COM property; a column added to ColumnNames needs a property here as well
                ' to be visible to COM.
                Return "CalculoICMSDesonerado_cfge"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A Static local in an instance method gives one object per entity, created on the first call
    ''' and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigFiscalGrupoDeEmpresaColumnNames
        Static objColumnNames As ConfigFiscalGrupoDeEmpresaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ConfigFiscalGrupoDeEmpresaColumnNames
        End If
        Return objColumnNames
    End Function
#End Region


#Region "Property Names"
    ''' <summary>
    ''' Hidden from COM. Its Shared properties are the single definition of each column's @ name,
    ''' SQL type and size, used by commands, where and aggregate parameters, and join conditions.
    ''' </summary>
    <ComVisible(false)>
    Public class Parameters
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again, so every command, condition and aggregate
        ''' gets its own parameter. Width 30 is the length of the key as sent.
        ''' </summary>
        Public Shared ReadOnly Property CodGrpEmp_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "CodGrpEmp_cfge", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NaoTerItensDuplicadoNota_cfge As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte properties, so flag values range from 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NaoTerItensDuplicadoNota_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoVincularMesmoDocFiscal_cfge As UAUADODB.Parameter
            Get
                ' Same TinyInt shape as the flag above, with 0 passed as the size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NaoVincularMesmoDocFiscal_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DesconsiderarZeroAEsquerda_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "DesconsiderarZeroAEsquerda_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RegimeTributario_cfge As UAUADODB.Parameter
            Get
                ' RegimeTributario uses the same TinyInt shape.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "RegimeTributario_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AliquotaSimples_cfge As UAUADODB.Parameter
            Get
                ' The 18 and 6 go with adDouble for the double columns, while the other columns
                ' pass SqlDbType values.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "AliquotaSimples_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OpcaoSimples_cfge As UAUADODB.Parameter
            Get
                ' TinyInt, like the other Byte columns.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "OpcaoSimples_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInclusaoSimples_cfge As UAUADODB.Parameter
            Get
                ' The date parameter carries the DateTime property of the same column.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "DataInclusaoSimples_cfge", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinINSS_cfge As UAUADODB.Parameter
            Get
                ' Same adDouble call with 18 and 6 as AliquotaSimples_cfge; all seven ValMin
                ' columns share it.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinINSS_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinIRRF_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinIRRF_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinPIS_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinPIS_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinCOFINS_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinCOFINS_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinCSLL_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinCSLL_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinISS_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinISS_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMinCSRF_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "ValMinCSRF_cfge", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Provisionamento_cfge As UAUADODB.Parameter
            Get
                ' Provisionamento uses the TinyInt shape.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "Provisionamento_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiEntrada_cfge As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short counter properties, range -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NumApiEntrada_cfge", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiSaida_cfge As UAUADODB.Parameter
            Get
                ' SmallInt, like the other counters.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NumApiSaida_cfge", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiEntradaServ_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NumApiEntradaServ_cfge", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiSaidaServ_cfge As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & "NumApiSaidaServ_cfge", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContribuinteICMS_cfge As UAUADODB.Parameter
            Get
                ' TipoContribuinteICMS uses the TinyInt shape.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "TipoContribuinteICMS_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoArb_cfge As UAUADODB.Parameter
            Get
                ' CodigoArb is sent as VarChar of width 8.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "CodigoArb_cfge", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CalculoICMSDesonerado_cfge As UAUADODB.Parameter
            Get
                ' Last TinyInt flag. Its @ name must still match the ColumnNames text for the
                ' INSERT list to name the right column.
                Return UAUADODBUtil.CriaADODBAParameter("@" & "CalculoICMSDesonerado_cfge", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Properties"
        ''' <summary>
        ''' Typed key. The string view s_CodGrpEmp_cfge writes through this setter.
        ''' </summary>
        Public Overridable Property CodGrpEmp_cfge As String
             Get
                ' Reads from whichever row the cursor is on, so the result changes after Item,
                ' LoadByPrimaryKey or FindByPrimaryKey moves the cursor.
                Return Me.GetString( Me.GetField(fields.CodGrpEmp_cfge, ColumnNames.CodGrpEmp_cfge) )
             End Get
             Set(Value As String)
                ' SetString only changes the loaded row here; the SQL text that saves it is built
                ' separately in the Save region.
                Me.SetString( Me.GetField(fields.CodGrpEmp_cfge, ColumnNames.CodGrpEmp_cfge), value)
            End Set
        End Property

        ''' <summary>
        ''' Byte flag read and written as-is. A null column is not converted here; use the s_ view
        ''' or IsColumnNull for that.
        ''' </summary>
        Public Overridable Property NaoTerItensDuplicadoNota_cfge As Byte
             Get
                Return Me.GetByte( Me.GetField(fields.NaoTerItensDuplicadoNota_cfge, ColumnNames.NaoTerItensDuplicadoNota_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.NaoTerItensDuplicadoNota_cfge, ColumnNames.NaoTerItensDuplicadoNota_cfge), value)
            End Set
        End Property

        Public Overridable Property NaoVincularMesmoDocFiscal_cfge As Byte
             Get
                ' Read and written as a Byte, like the other flags.
                Return Me.GetByte( Me.GetField(fields.NaoVincularMesmoDocFiscal_cfge, ColumnNames.NaoVincularMesmoDocFiscal_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.NaoVincularMesmoDocFiscal_cfge, ColumnNames.NaoVincularMesmoDocFiscal_cfge), value)
            End Set
        End Property

        Public Overridable Property DesconsiderarZeroAEsquerda_cfge As Byte
             Get
                Return Me.GetByte( Me.GetField(fields.DesconsiderarZeroAEsquerda_cfge, ColumnNames.DesconsiderarZeroAEsquerda_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.DesconsiderarZeroAEsquerda_cfge, ColumnNames.DesconsiderarZeroAEsquerda_cfge), value)
            End Set
        End Property

        Public Overridable Property RegimeTributario_cfge As Byte
             Get
                Return Me.GetByte( Me.GetField(fields.RegimeTributario_cfge, ColumnNames.RegimeTributario_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.RegimeTributario_cfge, ColumnNames.RegimeTributario_cfge), value)
            End Set
        End Property

        ''' <summary>
        ''' Double read and written as-is. The s_ view maps it to and from text.
        ''' </summary>
        Public Overridable Property AliquotaSimples_cfge As Double
             Get
                ' GetInfoData calls this getter only after IsColumnNull is false, so on that path
                ' a null never reaches the info object.
                Return Me.GetDouble( Me.GetField(fields.AliquotaSimples_cfge, ColumnNames.AliquotaSimples_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.AliquotaSimples_cfge, ColumnNames.AliquotaSimples_cfge), value)
            End Set
        End Property

        Public Overridable Property OpcaoSimples_cfge As Byte
             Get
                Return Me.GetByte( Me.GetField(fields.OpcaoSimples_cfge, ColumnNames.OpcaoSimples_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.OpcaoSimples_cfge, ColumnNames.OpcaoSimples_cfge), value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime read and written as-is. The s_ view maps it to and from text.
        ''' </summary>
        Public Overridable Property DataInclusaoSimples_cfge As DateTime
             Get
                ' GetInfoData reads this only when the column is not null.
                Return Me.GetDateTime( Me.GetField(fields.DataInclusaoSimples_cfge, ColumnNames.DataInclusaoSimples_cfge) )
             End Get
             Set(Value As DateTime)
                ' AddNew calls this setter only when the info object's date is not null.
                Me.SetDateTime( Me.GetField(fields.DataInclusaoSimples_cfge, ColumnNames.DataInclusaoSimples_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinINSS_cfge As Double
             Get
                ' Same Double accessors as AliquotaSimples.
                Return Me.GetDouble( Me.GetField(fields.ValMinINSS_cfge, ColumnNames.ValMinINSS_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinINSS_cfge, ColumnNames.ValMinINSS_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinIRRF_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinIRRF_cfge, ColumnNames.ValMinIRRF_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinIRRF_cfge, ColumnNames.ValMinIRRF_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinPIS_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinPIS_cfge, ColumnNames.ValMinPIS_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinPIS_cfge, ColumnNames.ValMinPIS_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinCOFINS_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinCOFINS_cfge, ColumnNames.ValMinCOFINS_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinCOFINS_cfge, ColumnNames.ValMinCOFINS_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinCSLL_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinCSLL_cfge, ColumnNames.ValMinCSLL_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinCSLL_cfge, ColumnNames.ValMinCSLL_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinISS_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinISS_cfge, ColumnNames.ValMinISS_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinISS_cfge, ColumnNames.ValMinISS_cfge), value)
            End Set
        End Property

        Public Overridable Property ValMinCSRF_cfge As Double
             Get
                Return Me.GetDouble( Me.GetField(fields.ValMinCSRF_cfge, ColumnNames.ValMinCSRF_cfge) )
             End Get
             Set(Value As Double)
                Me.SetDouble( Me.GetField(fields.ValMinCSRF_cfge, ColumnNames.ValMinCSRF_cfge), value)
            End Set
        End Property

        Public Overridable Property Provisionamento_cfge As Byte
             Get
                ' GetInfoData reads Provisionamento without a null check, so whatever GetByte
                ' returns for a null column is what the info object receives.
                Return Me.GetByte( Me.GetField(fields.Provisionamento_cfge, ColumnNames.Provisionamento_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.Provisionamento_cfge, ColumnNames.Provisionamento_cfge), value)
            End Set
        End Property

        ''' <summary>
        ''' Short counter read and written as-is. Its range matches the SmallInt parameter.
        ''' </summary>
        Public Overridable Property NumApiEntrada_cfge As Short
             Get
                Return Me.GetShort( Me.GetField(fields.NumApiEntrada_cfge, ColumnNames.NumApiEntrada_cfge) )
             End Get
             Set(Value As Short)
                Me.SetShort( Me.GetField(fields.NumApiEntrada_cfge, ColumnNames.NumApiEntrada_cfge), value)
            End Set
        End Property

        Public Overridable Property NumApiSaida_cfge As Short
             Get
                ' Short accessors, like the other counters.
                Return Me.GetShort( Me.GetField(fields.NumApiSaida_cfge, ColumnNames.NumApiSaida_cfge) )
             End Get
             Set(Value As Short)
                Me.SetShort( Me.GetField(fields.NumApiSaida_cfge, ColumnNames.NumApiSaida_cfge), value)
            End Set
        End Property

        Public Overridable Property NumApiEntradaServ_cfge As Short
             Get
                Return Me.GetShort( Me.GetField(fields.NumApiEntradaServ_cfge, ColumnNames.NumApiEntradaServ_cfge) )
             End Get
             Set(Value As Short)
                Me.SetShort( Me.GetField(fields.NumApiEntradaServ_cfge, ColumnNames.NumApiEntradaServ_cfge), value)
            End Set
        End Property

        Public Overridable Property NumApiSaidaServ_cfge As Short
             Get
                Return Me.GetShort( Me.GetField(fields.NumApiSaidaServ_cfge, ColumnNames.NumApiSaidaServ_cfge) )
             End Get
             Set(Value As Short)
                Me.SetShort( Me.GetField(fields.NumApiSaidaServ_cfge, ColumnNames.NumApiSaidaServ_cfge), value)
            End Set
        End Property

        Public Overridable Property TipoContribuinteICMS_cfge As Byte
             Get
                ' TipoContribuinteICMS is null-checked in AddNew and GetInfoData, unlike the other
                ' Byte flags.
                Return Me.GetByte( Me.GetField(fields.TipoContribuinteICMS_cfge, ColumnNames.TipoContribuinteICMS_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.TipoContribuinteICMS_cfge, ColumnNames.TipoContribuinteICMS_cfge), value)
            End Set
        End Property

        Public Overridable Property CodigoArb_cfge As String
             Get
                ' String accessors, like the key.
                Return Me.GetString( Me.GetField(fields.CodigoArb_cfge, ColumnNames.CodigoArb_cfge) )
             End Get
             Set(Value As String)
                Me.SetString( Me.GetField(fields.CodigoArb_cfge, ColumnNames.CodigoArb_cfge), value)
            End Set
        End Property

        Public Overridable Property CalculoICMSDesonerado_cfge As Byte
             Get
                ' Copied without a null check in both AddNew and GetInfoData.
                Return Me.GetByte( Me.GetField(fields.CalculoICMSDesonerado_cfge, ColumnNames.CalculoICMSDesonerado_cfge) )
             End Get
             Set(Value As Byte)
                Me.SetByte( Me.GetField(fields.CalculoICMSDesonerado_cfge, ColumnNames.CalculoICMSDesonerado_cfge), value)
            End Set
        End Property

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Builds join conditions and result columns for one joined alias, over a JoinParameter held by
    ''' the joins list.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region " TearOff's class "
        ''' <summary>
        ''' Looks up or creates one JoinCondition per column in the wrapped JoinParameter's
        ''' JoinConditions dictionary, so repeated reads and both builder paths end at one entry per
        ''' name.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                ' Holds the JoinParameter itself, not a JoinClause, so every JoinClause over the
                ' same JoinParameter reaches the same conditions.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-off, an existing condition for this column is returned. Join
            ''' conditions are keyed by column name, and reading this twice never adds a second one.
            ''' </summary>
            Public ReadOnly Property CodGrpEmp_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    ' The lookup uses the bare column name, the same key AddJoinCondition builds
                    ' when FromJoinClause is Nothing, so both routes share one entry.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.CodGrpEmp_cfge)
                    Else
                        ' The last argument repeats the table name set as QuerySource in New.
                        jParam = New JoinCondition(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        ' Added only on the miss path, so this getter never puts a second entry
                        ' under the same name.
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    ' Either the existing condition or the one just added; the caller cannot tell
                    ' which.
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NaoTerItensDuplicadoNota_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NaoTerItensDuplicadoNota_cfge)
                    Else
                        ' Built with Equal and the table-name literal, like every join condition
                        ' in this tear-off.
                        jParam = New JoinCondition(ColumnNames.NaoTerItensDuplicadoNota_cfge, Parameters.NaoTerItensDuplicadoNota_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NaoVincularMesmoDocFiscal_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NaoVincularMesmoDocFiscal_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.NaoVincularMesmoDocFiscal_cfge, Parameters.NaoVincularMesmoDocFiscal_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DesconsiderarZeroAEsquerda_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.DesconsiderarZeroAEsquerda_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.DesconsiderarZeroAEsquerda_cfge, Parameters.DesconsiderarZeroAEsquerda_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property RegimeTributario_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RegimeTributario_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.RegimeTributario_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.RegimeTributario_cfge, Parameters.RegimeTributario_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property AliquotaSimples_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AliquotaSimples_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.AliquotaSimples_cfge)
                    Else
                        ' The Double column's condition uses the adDouble parameter from
                        ' Parameters.
                        jParam = New JoinCondition(ColumnNames.AliquotaSimples_cfge, Parameters.AliquotaSimples_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property OpcaoSimples_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.OpcaoSimples_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.OpcaoSimples_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.OpcaoSimples_cfge, Parameters.OpcaoSimples_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property DataInclusaoSimples_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInclusaoSimples_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.DataInclusaoSimples_cfge)
                    Else
                        ' The date column's condition uses the DateTime parameter.
                        jParam = New JoinCondition(ColumnNames.DataInclusaoSimples_cfge, Parameters.DataInclusaoSimples_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinINSS_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinINSS_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinINSS_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinINSS_cfge, Parameters.ValMinINSS_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinIRRF_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinIRRF_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinIRRF_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinIRRF_cfge, Parameters.ValMinIRRF_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinPIS_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinPIS_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinPIS_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinPIS_cfge, Parameters.ValMinPIS_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinCOFINS_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinCOFINS_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinCOFINS_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinCOFINS_cfge, Parameters.ValMinCOFINS_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinCSLL_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinCSLL_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinCSLL_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinCSLL_cfge, Parameters.ValMinCSLL_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinISS_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinISS_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinISS_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinISS_cfge, Parameters.ValMinISS_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property ValMinCSRF_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValMinCSRF_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.ValMinCSRF_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.ValMinCSRF_cfge, Parameters.ValMinCSRF_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property Provisionamento_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Provisionamento_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.Provisionamento_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.Provisionamento_cfge, Parameters.Provisionamento_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NumApiEntrada_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumApiEntrada_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NumApiEntrada_cfge)
                    Else
                        ' Counter condition on the SmallInt parameter.
                        jParam = New JoinCondition(ColumnNames.NumApiEntrada_cfge, Parameters.NumApiEntrada_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NumApiSaida_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumApiSaida_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NumApiSaida_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.NumApiSaida_cfge, Parameters.NumApiSaida_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NumApiEntradaServ_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumApiEntradaServ_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NumApiEntradaServ_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.NumApiEntradaServ_cfge, Parameters.NumApiEntradaServ_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property NumApiSaidaServ_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumApiSaidaServ_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.NumApiSaidaServ_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.NumApiSaidaServ_cfge, Parameters.NumApiSaidaServ_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoContribuinteICMS_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.TipoContribuinteICMS_cfge)
                    Else
                        jParam = New JoinCondition(ColumnNames.TipoContribuinteICMS_cfge, Parameters.TipoContribuinteICMS_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property CodigoArb_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoArb_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.CodigoArb_cfge)
                    Else
                        ' CodigoArb's condition uses the VarChar parameter of width 8.
                        jParam = New JoinCondition(ColumnNames.CodigoArb_cfge, Parameters.CodigoArb_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            Public ReadOnly Property CalculoICMSDesonerado_cfge() As JoinCondition
                Get
                    Dim jParam As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CalculoICMSDesonerado_cfge) Then
                        jParam = Me._clause.JoinConditions(ColumnNames.CalculoICMSDesonerado_cfge)
                    Else
                        ' Last join getter, built the same way as the others.
                        jParam = New JoinCondition(ColumnNames.CalculoICMSDesonerado_cfge, Parameters.CalculoICMSDesonerado_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFiscalGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jParam)
                    End If
                    Return jParam
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor; the getters never reassign it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Every condition and result column added through this clause goes into the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public sub New( JParameter as JoinParameter )
            ' The JoinParameter comes from JoinsProxy.Item, which builds a JoinClause over the
            ' list entry for one alias.
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' One tear-off per JoinClause instance, created on first use and bound to the same
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes the JoinParameter, not Me, so the tear-off's lookups go straight to
                    ' the shared dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The call goes to the JoinParameter, so nothing about the column is stored on this
            ' JoinClause object.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Only result columns are targeted here; join conditions are removed separately by
            ' ClearJoinConditions.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The dictionary is shared by every JoinClause over this JoinParameter, but only this
            ' instance's _J caches are reset below. Other instances for the same alias keep their
            ' own.
            Me._joinparameter.JoinConditions.Clear()
            ' Without these resets, the cached properties here would return conditions that are no
            ' longer in the dictionary.
            Me._CodGrpEmp_cfge_J = Nothing
            Me._NaoTerItensDuplicadoNota_cfge_J = Nothing
            Me._NaoVincularMesmoDocFiscal_cfge_J = Nothing
            Me._DesconsiderarZeroAEsquerda_cfge_J = Nothing
            Me._RegimeTributario_cfge_J = Nothing
            Me._AliquotaSimples_cfge_J = Nothing
            Me._OpcaoSimples_cfge_J = Nothing
            Me._DataInclusaoSimples_cfge_J = Nothing
            Me._ValMinINSS_cfge_J = Nothing
            Me._ValMinIRRF_cfge_J = Nothing
            Me._ValMinPIS_cfge_J = Nothing
            Me._ValMinCOFINS_cfge_J = Nothing
            Me._ValMinCSLL_cfge_J = Nothing
            Me._ValMinISS_cfge_J = Nothing
            Me._ValMinCSRF_cfge_J = Nothing
            Me._Provisionamento_cfge_J = Nothing
            Me._NumApiEntrada_cfge_J = Nothing
            Me._NumApiSaida_cfge_J = Nothing
            Me._NumApiEntradaServ_cfge_J = Nothing
            Me._NumApiSaidaServ_cfge_J = Nothing
            Me._TipoContribuinteICMS_cfge_J = Nothing
            Me._CodigoArb_cfge_J = Nothing
            Me._CalculoICMSDesonerado_cfge_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition whose column either stands alone or is qualified by another join's
        ''' alias. A name already present returns that entry.
        ''' </summary>
        Public Function AddJoinCondition( FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        	Dim jParam As JoinCondition
        	Dim colName as String
            if FromJoinClause is nothing then
                ' With no FromJoinClause the name is the bare column: @CodGrpEmp_cfge gives
                ' CodGrpEmp_cfge, the same key the tear-off uses.
                colName = ColumnParameter.Name.Replace("@","")
            else
                ' With a FromJoinClause whose alias is E, @CodGrpEmp_cfge gives
                ' [E].[CodGrpEmp_cfge], a key that no tear-off property produces.
                colName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            end if
        	' A name already in the dictionary returns the existing condition, and the Operand
        	' passed in this call is not applied to it.
        	if Me._joinparameter.JoinConditions.ContainsKey(colName) then
        		' The entry found may have come from the tear-off or from an earlier call here.
        		jParam = Me._joinparameter.JoinConditions(colName)
        	else
	            ' A condition added here gets the caller's Operand, which defaults to Equal.
	            jParam = New JoinCondition(colName, ColumnParameter , String.Empty, Operand, False, Nothing, Nothing)
	            ' The last JoinCondition argument is Nothing here, where the tear-off passes the
	            ' table-name literal.
	            Me._joinparameter.AddJoinCondition(jParam)
	        end if
            ' The returned condition is the one now held under colName.
            Return jParam
        End Function


        ''' <summary>
        ''' Caches the condition for this JoinClause instance. A JoinClause fetched again through
        ''' JoinsProxy starts with an empty cache but gets the same condition from the dictionary.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_cfge() As JoinCondition
            Get
                If _CodGrpEmp_cfge_J Is Nothing Then
                    ' TearOff checks the dictionary first, so this can return a condition created
                    ' earlier through another JoinClause or through AddJoinCondition.
                    _CodGrpEmp_cfge_J = TearOff.CodGrpEmp_cfge
                End If
                Return _CodGrpEmp_cfge_J
            End Get
        End Property

        Public ReadOnly Property NaoTerItensDuplicadoNota_cfge() As JoinCondition
            Get
                If _NaoTerItensDuplicadoNota_cfge_J Is Nothing Then
                    ' Cached on this JoinClause only; a JoinClause fetched again starts with this
                    ' slot empty.
                    _NaoTerItensDuplicadoNota_cfge_J = TearOff.NaoTerItensDuplicadoNota_cfge
                End If
                Return _NaoTerItensDuplicadoNota_cfge_J
            End Get
        End Property

        Public ReadOnly Property NaoVincularMesmoDocFiscal_cfge() As JoinCondition
            Get
                If _NaoVincularMesmoDocFiscal_cfge_J Is Nothing Then
                    _NaoVincularMesmoDocFiscal_cfge_J = TearOff.NaoVincularMesmoDocFiscal_cfge
                End If
                Return _NaoVincularMesmoDocFiscal_cfge_J
            End Get
        End Property

        Public ReadOnly Property DesconsiderarZeroAEsquerda_cfge() As JoinCondition
            Get
                If _DesconsiderarZeroAEsquerda_cfge_J Is Nothing Then
                    _DesconsiderarZeroAEsquerda_cfge_J = TearOff.DesconsiderarZeroAEsquerda_cfge
                End If
                Return _DesconsiderarZeroAEsquerda_cfge_J
            End Get
        End Property

        Public ReadOnly Property RegimeTributario_cfge() As JoinCondition
            Get
                If _RegimeTributario_cfge_J Is Nothing Then
                    _RegimeTributario_cfge_J = TearOff.RegimeTributario_cfge
                End If
                Return _RegimeTributario_cfge_J
            End Get
        End Property

        Public ReadOnly Property AliquotaSimples_cfge() As JoinCondition
            Get
                If _AliquotaSimples_cfge_J Is Nothing Then
                    ' Cached per instance like the key condition.
                    _AliquotaSimples_cfge_J = TearOff.AliquotaSimples_cfge
                End If
                Return _AliquotaSimples_cfge_J
            End Get
        End Property

        Public ReadOnly Property OpcaoSimples_cfge() As JoinCondition
            Get
                If _OpcaoSimples_cfge_J Is Nothing Then
                    _OpcaoSimples_cfge_J = TearOff.OpcaoSimples_cfge
                End If
                Return _OpcaoSimples_cfge_J
            End Get
        End Property

        Public ReadOnly Property DataInclusaoSimples_cfge() As JoinCondition
            Get
                If _DataInclusaoSimples_cfge_J Is Nothing Then
                    ' Cached per instance; the date condition is looked up in the dictionary on
                    ' first read.
                    _DataInclusaoSimples_cfge_J = TearOff.DataInclusaoSimples_cfge
                End If
                Return _DataInclusaoSimples_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinINSS_cfge() As JoinCondition
            Get
                If _ValMinINSS_cfge_J Is Nothing Then
                    _ValMinINSS_cfge_J = TearOff.ValMinINSS_cfge
                End If
                Return _ValMinINSS_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinIRRF_cfge() As JoinCondition
            Get
                If _ValMinIRRF_cfge_J Is Nothing Then
                    _ValMinIRRF_cfge_J = TearOff.ValMinIRRF_cfge
                End If
                Return _ValMinIRRF_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinPIS_cfge() As JoinCondition
            Get
                If _ValMinPIS_cfge_J Is Nothing Then
                    _ValMinPIS_cfge_J = TearOff.ValMinPIS_cfge
                End If
                Return _ValMinPIS_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinCOFINS_cfge() As JoinCondition
            Get
                If _ValMinCOFINS_cfge_J Is Nothing Then
                    _ValMinCOFINS_cfge_J = TearOff.ValMinCOFINS_cfge
                End If
                Return _ValMinCOFINS_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinCSLL_cfge() As JoinCondition
            Get
                If _ValMinCSLL_cfge_J Is Nothing Then
                    _ValMinCSLL_cfge_J = TearOff.ValMinCSLL_cfge
                End If
                Return _ValMinCSLL_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinISS_cfge() As JoinCondition
            Get
                If _ValMinISS_cfge_J Is Nothing Then
                    _ValMinISS_cfge_J = TearOff.ValMinISS_cfge
                End If
                Return _ValMinISS_cfge_J
            End Get
        End Property

        Public ReadOnly Property ValMinCSRF_cfge() As JoinCondition
            Get
                If _ValMinCSRF_cfge_J Is Nothing Then
                    _ValMinCSRF_cfge_J = TearOff.ValMinCSRF_cfge
                End If
                Return _ValMinCSRF_cfge_J
            End Get
        End Property

        Public ReadOnly Property Provisionamento_cfge() As JoinCondition
            Get
                If _Provisionamento_cfge_J Is Nothing Then
                    _Provisionamento_cfge_J = TearOff.Provisionamento_cfge
                End If
                Return _Provisionamento_cfge_J
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_cfge() As JoinCondition
            Get
                If _NumApiEntrada_cfge_J Is Nothing Then
                    ' Cached per instance, like the other counters.
                    _NumApiEntrada_cfge_J = TearOff.NumApiEntrada_cfge
                End If
                Return _NumApiEntrada_cfge_J
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_cfge() As JoinCondition
            Get
                If _NumApiSaida_cfge_J Is Nothing Then
                    _NumApiSaida_cfge_J = TearOff.NumApiSaida_cfge
                End If
                Return _NumApiSaida_cfge_J
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_cfge() As JoinCondition
            Get
                If _NumApiEntradaServ_cfge_J Is Nothing Then
                    _NumApiEntradaServ_cfge_J = TearOff.NumApiEntradaServ_cfge
                End If
                Return _NumApiEntradaServ_cfge_J
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_cfge() As JoinCondition
            Get
                If _NumApiSaidaServ_cfge_J Is Nothing Then
                    _NumApiSaidaServ_cfge_J = TearOff.NumApiSaidaServ_cfge
                End If
                Return _NumApiSaidaServ_cfge_J
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_cfge() As JoinCondition
            Get
                If _TipoContribuinteICMS_cfge_J Is Nothing Then
                    _TipoContribuinteICMS_cfge_J = TearOff.TipoContribuinteICMS_cfge
                End If
                Return _TipoContribuinteICMS_cfge_J
            End Get
        End Property

        Public ReadOnly Property CodigoArb_cfge() As JoinCondition
            Get
                If _CodigoArb_cfge_J Is Nothing Then
                    ' Cached per instance for CodigoArb.
                    _CodigoArb_cfge_J = TearOff.CodigoArb_cfge
                End If
                Return _CodigoArb_cfge_J
            End Get
        End Property

        Public ReadOnly Property CalculoICMSDesonerado_cfge() As JoinCondition
            Get
                If _CalculoICMSDesonerado_cfge_J Is Nothing Then
                    ' Last cached join property.
                    _CalculoICMSDesonerado_cfge_J = TearOff.CalculoICMSDesonerado_cfge
                End If
                Return _CalculoICMSDesonerado_cfge_J
            End Get
        End Property


        ''' <summary>
        ''' 23 per-instance caches, all set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _CodGrpEmp_cfge_J as JoinCondition = Nothing
        Private _NaoTerItensDuplicadoNota_cfge_J as JoinCondition = Nothing
        Private _NaoVincularMesmoDocFiscal_cfge_J as JoinCondition = Nothing
        Private _DesconsiderarZeroAEsquerda_cfge_J as JoinCondition = Nothing
        Private _RegimeTributario_cfge_J as JoinCondition = Nothing
        Private _AliquotaSimples_cfge_J as JoinCondition = Nothing
        Private _OpcaoSimples_cfge_J as JoinCondition = Nothing
        Private _DataInclusaoSimples_cfge_J as JoinCondition = Nothing
        Private _ValMinINSS_cfge_J as JoinCondition = Nothing
        Private _ValMinIRRF_cfge_J as JoinCondition = Nothing
        Private _ValMinPIS_cfge_J as JoinCondition = Nothing
        Private _ValMinCOFINS_cfge_J as JoinCondition = Nothing
        Private _ValMinCSLL_cfge_J as JoinCondition = Nothing
        Private _ValMinISS_cfge_J as JoinCondition = Nothing
        Private _ValMinCSRF_cfge_J as JoinCondition = Nothing
        Private _Provisionamento_cfge_J as JoinCondition = Nothing
        Private _NumApiEntrada_cfge_J as JoinCondition = Nothing
        Private _NumApiSaida_cfge_J as JoinCondition = Nothing
        Private _NumApiEntradaServ_cfge_J as JoinCondition = Nothing
        Private _NumApiSaidaServ_cfge_J as JoinCondition = Nothing
        Private _TipoContribuinteICMS_cfge_J as JoinCondition = Nothing
        Private _CodigoArb_cfge_J as JoinCondition = Nothing
        Private _CalculoICMSDesonerado_cfge_J as JoinCondition = Nothing
        ''' <summary>
        ''' The only link to the joined alias. Every tear-off, result-column call and condition goes
        ''' through it.
        ''' </summary>
        Private _joinparameter as JoinParameter

    End Class
#End Region

#Region "Join Property"
	''' <summary>
	''' A ListJoinsParameter with a string indexer that wraps each entry in a JoinClause for this
	''' entity's columns.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every access, so its cached _J fields and tear-off do not
		''' carry over between accesses. The tear-off's dictionary lookup still finds conditions
		''' already added under that alias. An alias not in the list returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item( JoinedAlias as String ) as JoinClause
			Get
			    ' The Contains check keeps an unknown alias from reaching MyBase.Item and returns
			    ' Nothing instead.
			    if MyBase.Contains(JoinedAlias) then
				    ' A new JoinClause on each call, so reading Joins("X").CodGrpEmp_cfge twice
				    ' builds two clauses yet finds one condition, the second time through the
				    ' dictionary.
				    Return new JoinClause(MyBase.Item( JoinedAlias ))
			    end if
			    return Nothing
			End Get
		End Property
	End Class
#End Region

#Region "Joins Property"
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only on first access. Later accesses
	''' return the same list, so joins added through it stay registered with the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				' Starts empty; aliases appear only as entries are added through the
				' ListJoinsParameter base.
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins( _joins )
			End If
		Return _joins
		End Get
	End Property
#End Region

#Region "Load by primary key"
    ''' <summary>
    ''' Loads the rows whose key equals the given value. The Boolean comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
            ByVal CodGrpEmp_cfge as String  _
            ) As Boolean

        ' Pairs the key parameter with its value for the declaration text and the load.
        Dim objParametros As New System.Collections.Specialized.ListDictionary
        Dim strWhere As String = ""

        ' The parameter object is the dictionary key and the caller's string is its value, sent as
        ' VarChar of width 30.
        objParametros.Add(Parameters.CodGrpEmp_cfge, CodGrpEmp_cfge)

        ' The declaration text built from objParametros leads the statement, the same pattern
        ' GetDeleteCommand uses.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(objParametros)
        ' strWhere is still empty at this point, so this text ends with "WHERE ". The key
        ' condition is read on the next line and appended only in the LoadFromSql call. Moving
        ' that append ahead of the assignment would send a statement with no condition after
        ' WHERE.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' Example: for key G1, strSQL ends in WHERE and this line supplies the key condition.
        ' LoadFromSql receives the two joined, with objParametros pairing @CodGrpEmp_cfge with G1.
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL & strWhere, objParametros, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Load all"
    ''' <summary>
    ''' Loads every row with no condition. The Where helpers do not appear in this statement text.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim objParametros As System.Collections.Specialized.ListDictionary = Nothing

        ' The statement has no markers, so Nothing is passed as the parameter list.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, objParametros, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "Item"
    ''' <summary>
    ''' Moves the cursor to a zero-based row. Indexes out of range are clamped to the first or last
    ''' row instead of failing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount walks RowCount - 1 steps from the first row, leaving the
        ' cursor on the last row. For example, with 3 rows, Item(5) calls MoveNext 2 times.
        If Index >= MyBase.RowCount Then
            ' With no rows loaded, Index 0 lands in this branch and the loop 0 To -2 runs zero
            ' times, so only Rewind happens.
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            MyBase.Rewind()
        Else
            ' Starts from the first row on every call, so the cursor's earlier position does not
            ' matter.
            MyBase.Rewind()
            ' Index steps from the first row reach the zero-based position Index. For example,
            ' with 3 rows, Item(2) moves twice and lands on the third row. Every call starts over
            ' from Rewind, so the cost grows with Index.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Valida dados"
    ''' <summary>
    ''' Checks only the not-null rule. It runs before AddNew, Insert and Alter pass the info object
    ''' on.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)
        ' Analisando campos not null
        Try
            ' AddNew, Insert and Alter reach validation only through this call, so a rule placed
            ' here applies to all three.
            Me.ValidaDadosNotNull(objConfigFiscalGrupoDeEmpresaInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodGrpEmp_cfge As String )
    End Sub

    ''' <summary>
    ''' CodGrpEmp_cfge is the only column checked, so every other column may arrive as null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)
    ' Collects failing column names so that one exception can report them all.
    Dim strColunas As String = ""

        Try
            ' Only Nothing fails this check; an empty string passes.
            If objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge Is Nothing Then
                strColunas = strColunas & "CodGrpEmp_cfge,"
            End If

            ' Aqui valida se existe alguma coluna fora do padrão
            If strColunas <> "" Then
                ' Each failing column name is followed by a comma, so the list for a missing key
                ' is "CodGrpEmp_cfge,".
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If
        Catch ex As Exception
            ' The ExceptionValoresInvalidos thrown above is caught by this same Try and rethrown
            ' unchanged. So is any other exception, such as the one from reading CodGrpEmp_cfge on
            ' a Nothing info object.
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Writes one info object into the loaded rows, reusing the row with the same key when one is
    ''' loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)

        Try
            ' Validation runs before any row is found or added, so a missing key throws and leaves
            ' the loaded rows untouched.
            Me.ValidaDados(objConfigFiscalGrupoDeEmpresaInfo)

                ' RowCount is tested as a number, so any loaded row makes this true. If a loaded
                ' row already has this key, that row is reused and overwritten below; no second
                ' row with the same key is added to the loaded set.
                If MyBase.RowCount Then
                    ' Example: with keys A and B loaded and an info key of B, the cursor lands on
                    ' B and the assignments below overwrite it. With key C the search reaches EOF
                    ' and a new row is added.
                    MyBase.FindByPrimaryKey(objConfigFiscalGrupoDeEmpresaInfo)
                    ' EOF after the search means no loaded row has this key, so only then is a new
                    ' row added.
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    ' With no rows loaded there is nothing to search, and a new row is always
                    ' added.
                    MyBase.AddNew()
                End If


            ' The key, the three flags, RegimeTributario, Provisionamento and
            ' CalculoICMSDesonerado are copied without a null check. Every other column is tested
            ' below so that a null stays a null.
            Me.CodGrpEmp_cfge =  objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge
            ' Copied as a Byte with no null test, unlike OpcaoSimples and TipoContribuinteICMS
            ' further down.
            Me.NaoTerItensDuplicadoNota_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NaoTerItensDuplicadoNota_cfge
            Me.NaoVincularMesmoDocFiscal_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NaoVincularMesmoDocFiscal_cfge
            Me.DesconsiderarZeroAEsquerda_cfge =  objConfigFiscalGrupoDeEmpresaInfo.DesconsiderarZeroAEsquerda_cfge
            Me.RegimeTributario_cfge =  objConfigFiscalGrupoDeEmpresaInfo.RegimeTributario_cfge

            ' A null on the info object becomes a null on this row, not the default value of the
            ' typed property.
            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.AliquotaSimples_cfge) Then
                ' The column name comes from the info object's ColumnNames, so its text must equal
                ' this entity's column name for the right field to be nulled.
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.AliquotaSimples_cfge)
            Else
                Me.AliquotaSimples_cfge =  objConfigFiscalGrupoDeEmpresaInfo.AliquotaSimples_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.OpcaoSimples_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.OpcaoSimples_cfge)
            Else
                Me.OpcaoSimples_cfge =  objConfigFiscalGrupoDeEmpresaInfo.OpcaoSimples_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.DataInclusaoSimples_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.DataInclusaoSimples_cfge)
            Else
                ' A non-null date is copied through the DateTime typed property.
                Me.DataInclusaoSimples_cfge =  objConfigFiscalGrupoDeEmpresaInfo.DataInclusaoSimples_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinINSS_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinINSS_cfge)
            Else
                ' Same null-preserving copy for each ValMin column.
                Me.ValMinINSS_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinINSS_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinIRRF_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinIRRF_cfge)
            Else
                Me.ValMinIRRF_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinIRRF_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinPIS_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinPIS_cfge)
            Else
                Me.ValMinPIS_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinPIS_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCOFINS_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCOFINS_cfge)
            Else
                Me.ValMinCOFINS_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinCOFINS_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCSLL_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCSLL_cfge)
            Else
                Me.ValMinCSLL_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinCSLL_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinISS_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinISS_cfge)
            Else
                Me.ValMinISS_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinISS_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCSRF_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.ValMinCSRF_cfge)
            Else
                Me.ValMinCSRF_cfge =  objConfigFiscalGrupoDeEmpresaInfo.ValMinCSRF_cfge
            End If

            ' Provisionamento sits between the checked ValMin and NumApi blocks but is copied
            ' without a null test.
            Me.Provisionamento_cfge =  objConfigFiscalGrupoDeEmpresaInfo.Provisionamento_cfge

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiEntrada_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiEntrada_cfge)
            Else
                ' The counters are null-checked one by one.
                Me.NumApiEntrada_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NumApiEntrada_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiSaida_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiSaida_cfge)
            Else
                Me.NumApiSaida_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NumApiSaida_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiEntradaServ_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiEntradaServ_cfge)
            Else
                Me.NumApiEntradaServ_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NumApiEntradaServ_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiSaidaServ_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.NumApiSaidaServ_cfge)
            Else
                Me.NumApiSaidaServ_cfge =  objConfigFiscalGrupoDeEmpresaInfo.NumApiSaidaServ_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.TipoContribuinteICMS_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.TipoContribuinteICMS_cfge)
            Else
                Me.TipoContribuinteICMS_cfge =  objConfigFiscalGrupoDeEmpresaInfo.TipoContribuinteICMS_cfge
            End If

            If objConfigFiscalGrupoDeEmpresaInfo.IsColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.CodigoArb_cfge) Then
                MyBase.SetColumnNull(objConfigFiscalGrupoDeEmpresaInfo.ColumnNames.CodigoArb_cfge)
            Else
                ' CodigoArb is null-checked; the key is not.
                Me.CodigoArb_cfge =  objConfigFiscalGrupoDeEmpresaInfo.CodigoArb_cfge
            End If

            ' Last column, copied without a null test like the key and the other unchecked flags.
            Me.CalculoICMSDesonerado_cfge =  objConfigFiscalGrupoDeEmpresaInfo.CalculoICMSDesonerado_cfge

        Catch
            ' Any exception from validation, the search or the assignments leaves through here
            ' unchanged. Rows already changed are not restored in this method.
            Throw
        End Try

    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Validates the info object before the base insert, so a missing key throws before any SQL is
    ''' built.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)

        Try
            Me.ValidaDados(objConfigFiscalGrupoDeEmpresaInfo)
            ' The base Insert receives the info object as given. Nothing here copies it into the
            ' loaded rows, unlike AddNew.
            MyBase.Insert(objConfigFiscalGrupoDeEmpresaInfo)
        Catch
            ' A validation failure or a base failure leaves through here unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object before the base alter, with the same not-null rule as Insert.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)

        Try
            Me.ValidaDados(objConfigFiscalGrupoDeEmpresaInfo)
            ' As with Insert, the info object goes to the base Alter without this method touching
            ' the loaded rows.
            MyBase.Alter(objConfigFiscalGrupoDeEmpresaInfo)
        Catch
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes by key alone. The info object built here carries only CodGrpEmp_cfge.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodGrpEmp_cfge As String )

        Try
            Me.ValidaDELETE(CodGrpEmp_cfge)
            Dim objConfigFiscalGrupoDeEmpresaInfo As New ConfigFiscalGrupoDeEmpresaInfo
            objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge =  CodGrpEmp_cfge
            ' Overload resolution picks the info version below, so this path also removes the key
            ' from the loaded rows.
            Me.Delete(objConfigFiscalGrupoDeEmpresaInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row with the key on the info object, then drops it from the loaded rows if they
    ''' hold it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objConfigFiscalGrupoDeEmpresaInfo As ConfigFiscalGrupoDeEmpresaInfo)
    Dim objConfigFiscalGrupoDeEmpresa As New ConfigFiscalGrupoDeEmpresa

        Try
            Me.ValidaDELETE(objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge)
            ' The row is removed through the base class first. The block below then drops the same
            ' key from the rows already loaded here.
            MyBase.Delete(objConfigFiscalGrupoDeEmpresaInfo)

                ' This block runs only when rows are loaded. Position and filter are saved first
                ' so the search below does not leave the caller on another row or filter.
                If MyBase.RowCount Then
                    MyBase.ArmazenarPosicaoEFiltro()
                    ' A fresh info object holding only the key is used for the search, rather than
                    ' the caller's object.
                    Dim objConfigFiscalGrupoDeEmpresaInfoPK As New ConfigFiscalGrupoDeEmpresaInfo
                    objConfigFiscalGrupoDeEmpresaInfoPK.CodGrpEmp_cfge =  objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge

                    ' Moves the cursor, which is why the position and filter were stored just
                    ' before.
                    MyBase.FindByPrimaryKey(objConfigFiscalGrupoDeEmpresaInfoPK)
                    ' A key that was never loaded leaves the loaded rows unchanged.
                    If Not Me.DefaultView.EOF Then
                        ' Only the current row, the one found by key, is deleted and accepted.
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        ' Applies to the current row only, the one just deleted in the view.
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    ' Restored whether or not a match was found, so the caller's position and
                    ' filter come back on both paths.
                    MyBase.RestaurarPosicaoFiltro()
                End If

        Catch
            ' Failures from the base delete or the local cleanup leave through here unchanged.
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new info object on each call. Changing the result does not
    ''' touch the loaded rows.
    ''' </summary>
    Public Function GetInfoData() As ConfigFiscalGrupoDeEmpresaInfo
    Dim objConfigFiscalGrupoDeEmpresaInfo As New ConfigFiscalGrupoDeEmpresaInfo

            ' EOF or BOF means the view has no current row. In that case the info object is
            ' returned with its starting values.
            If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) then
                ' The key, the three flags, RegimeTributario, Provisionamento and
                ' CalculoICMSDesonerado are copied without a null check.
                objConfigFiscalGrupoDeEmpresaInfo.CodGrpEmp_cfge =  Me.CodGrpEmp_cfge
                ' Byte flags copied with no null test, the same unchecked set as in AddNew.
                objConfigFiscalGrupoDeEmpresaInfo.NaoTerItensDuplicadoNota_cfge =  Me.NaoTerItensDuplicadoNota_cfge
                objConfigFiscalGrupoDeEmpresaInfo.NaoVincularMesmoDocFiscal_cfge =  Me.NaoVincularMesmoDocFiscal_cfge
                objConfigFiscalGrupoDeEmpresaInfo.DesconsiderarZeroAEsquerda_cfge =  Me.DesconsiderarZeroAEsquerda_cfge
                objConfigFiscalGrupoDeEmpresaInfo.RegimeTributario_cfge =  Me.RegimeTributario_cfge

                ' A null column leaves the matching info member unassigned, so it keeps whatever
                ' value a new ConfigFiscalGrupoDeEmpresaInfo starts with.
                If Not Me.IsColumnNull("AliquotaSimples_cfge") Then
                    ' The literal AliquotaSimples_cfge in the test must equal
                    ' ColumnNames.AliquotaSimples_cfge, since nothing in the code links the two.
                    objConfigFiscalGrupoDeEmpresaInfo.AliquotaSimples_cfge =  Me.AliquotaSimples_cfge
                End If

                If Not Me.IsColumnNull("OpcaoSimples_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.OpcaoSimples_cfge =  Me.OpcaoSimples_cfge
                End If

                If Not Me.IsColumnNull("DataInclusaoSimples_cfge") Then
                    ' The date is copied only when present.
                    objConfigFiscalGrupoDeEmpresaInfo.DataInclusaoSimples_cfge =  Me.DataInclusaoSimples_cfge
                End If

                If Not Me.IsColumnNull("ValMinINSS_cfge") Then
                    ' Each ValMin value is copied only when its column is not null.
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinINSS_cfge =  Me.ValMinINSS_cfge
                End If

                If Not Me.IsColumnNull("ValMinIRRF_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinIRRF_cfge =  Me.ValMinIRRF_cfge
                End If

                If Not Me.IsColumnNull("ValMinPIS_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinPIS_cfge =  Me.ValMinPIS_cfge
                End If

                If Not Me.IsColumnNull("ValMinCOFINS_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinCOFINS_cfge =  Me.ValMinCOFINS_cfge
                End If

                If Not Me.IsColumnNull("ValMinCSLL_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinCSLL_cfge =  Me.ValMinCSLL_cfge
                End If

                If Not Me.IsColumnNull("ValMinISS_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinISS_cfge =  Me.ValMinISS_cfge
                End If

                If Not Me.IsColumnNull("ValMinCSRF_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.ValMinCSRF_cfge =  Me.ValMinCSRF_cfge
                End If

                ' Provisionamento is copied without a null test.
                objConfigFiscalGrupoDeEmpresaInfo.Provisionamento_cfge =  Me.Provisionamento_cfge

                If Not Me.IsColumnNull("NumApiEntrada_cfge") Then
                    ' The counters are copied only when not null.
                    objConfigFiscalGrupoDeEmpresaInfo.NumApiEntrada_cfge =  Me.NumApiEntrada_cfge
                End If

                If Not Me.IsColumnNull("NumApiSaida_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.NumApiSaida_cfge =  Me.NumApiSaida_cfge
                End If

                If Not Me.IsColumnNull("NumApiEntradaServ_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.NumApiEntradaServ_cfge =  Me.NumApiEntradaServ_cfge
                End If

                If Not Me.IsColumnNull("NumApiSaidaServ_cfge") Then
                    objConfigFiscalGrupoDeEmpresaInfo.NumApiSaidaServ_cfge =  Me.NumApiSaidaServ_cfge
                End If

                If Not Me.IsColumnNull("TipoContribuinteICMS_cfge") Then
                    ' TipoContribuinteICMS is null-checked here, as in AddNew.
                    objConfigFiscalGrupoDeEmpresaInfo.TipoContribuinteICMS_cfge =  Me.TipoContribuinteICMS_cfge
                End If

                If Not Me.IsColumnNull("CodigoArb_cfge") Then
                    ' CodigoArb is copied only when not null.
                    objConfigFiscalGrupoDeEmpresaInfo.CodigoArb_cfge =  Me.CodigoArb_cfge
                End If

                ' CalculoICMSDesonerado is copied without a null test.
                objConfigFiscalGrupoDeEmpresaInfo.CalculoICMSDesonerado_cfge =  Me.CalculoICMSDesonerado_cfge
            End If

        ' With no current row, this is the info object exactly as it was constructed.
        Return objConfigFiscalGrupoDeEmpresaInfo
    End Function
#End Region

End Class
