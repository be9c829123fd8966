' Lets callers pick columns of an entity's query as aggregate parameters, each column added once
' per pick. A column property on AggregateClause, on first read, goes through TearOff to the
' matching member of TearOffAggregateParameter. That member builds an AggregateParameter from the
' column text and the Parameters member, adds it to the entity's Query and returns it, and the
' clause keeps it in that column's slot. Both classes reach the same Query: the clause through its
' stored entity, the tear-off through the clause it was built with. AggregateClauseReset clears
' every slot and then flushes the query's aggregate parameters, while the tear-off instance is
' kept.
#Region "Using"
#Region "Imports"
'                    DOMÍNIO
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.SqlClient
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.Common
Imports System


#End Region
#End Region

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits SqlClientEntity

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause
        ''' <summary>
        ''' One cache slot per column. Each stays Nothing until its property on this class is
        ''' first read, then holds the parameter that read added to the entity's query.
        ''' AggregateClauseReset puts every slot back to Nothing.
        ''' </summary>
        Private _Num_pfhr_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each slot is named after its column, with a leading underscore and a _W suffix. Each one
        ''' is paired by name with its cached property and with its line in AggregateClauseReset, so
        ''' renaming a column means renaming it in the slot, the property and the reset list
        ''' together.
        ''' </summary>
        Private _NumPfh_pfhr_W As AggregateParameter = Nothing
        Private _DhiPen_pfhr_W As AggregateParameter = Nothing
        Private _TipTit_pfhr_W As AggregateParameter = Nothing
        Private _CodFor_pfhr_W As AggregateParameter = Nothing
        Private _CodRat_pfhr_W As AggregateParameter = Nothing
        Private _CodCcu_pfhr_W As AggregateParameter = Nothing
        Private _CodPrj_pfhr_W As AggregateParameter = Nothing
        Private _CodFas_pfhr_W As AggregateParameter = Nothing
        Private _CodRed_pfhr_W As AggregateParameter = Nothing
        Private _CtaFin_pfhr_W As AggregateParameter = Nothing
        Private _TipTis_pfhr_W As AggregateParameter = Nothing
        Private _CodCif_pfhr_W As AggregateParameter = Nothing
        Private _CodTrs_pfhr_W As AggregateParameter = Nothing
        Private _SerNfi_pfhr_W As AggregateParameter = Nothing
        Private _VncTit_pfhr_W As AggregateParameter = Nothing
        Private _TipCol_pfhr_W As AggregateParameter = Nothing
        Private _NumCad_pfhr_W As AggregateParameter = Nothing
        Private _CodCal_pfhr_W As AggregateParameter = Nothing
        Private _IniPer_pfhr_W As AggregateParameter = Nothing
        Private _IniFer_pfhr_W As AggregateParameter = Nothing
        Private _DatDem_pfhr_W As AggregateParameter = Nothing
        Private _CodDep_pfhr_W As AggregateParameter = Nothing
        Private _CodSin_pfhr_W As AggregateParameter = Nothing
        Private _RatGps_pfhr_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The rest of the slots are declared further down, after the properties that use these.
        ''' Position in the class does not matter to the compiler, and the reset list covers both
        ''' groups.
        ''' </summary>
        Private _StsOpr_pfhr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity is stored without a check. Every column property later reaches its Query,
        ''' so passing Nothing fails only at the first property read, with a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Nothing here replaces the entity afterwards, so every parameter this clause or its
            ' tear-off adds goes to this one entity's Query for the clause's whole life.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause on first read and reused after that. Reading this property
        ''' adds nothing to the query; only reading one of its column members does.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' No column state lives in the tear-off, so one instance can serve every
                ' column and survive a reset.
                If _tearOff Is Nothing Then
                    ' Me is passed so the tear-off uses this clause's _entity. A tear-off built
                    ' with a different clause would add its parameters to that clause's entity
                    ' instead.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Added to control the backing store for the TearOff property, type AggregateParameter
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each member reaches that clause's entity and adds to
            ''' the same query that the cached properties use.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' No check is made here. A Nothing clause only fails at the first member read,
                ' when _clause._entity is reached.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read builds a new parameter and adds it to the query; nothing is cached
            ''' here. Two reads of this member add two parameters for the same column, so
            ''' callers that want one parameter per column should use the cached property of the
            ''' same name on AggregateClause.
            ''' </summary>
            Public ReadOnly Property Num_pfhr() As AggregateParameter
                Get
                    ' The text and the Parameters member name are the same for every column in
                    ' this class. Keep them paired when a column is added.
                    Dim where As AggregateParameter = New AggregateParameter("Num_pfhr", Parameters.Num_pfhr)
                    ' The add happens before the return, so the query gains the column even when
                    ' the caller discards the returned parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the instance that was just added, which is what lets
                    ' AggregateClause store it in a slot and hand back that same object on later
                    ' reads.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as Num_pfhr: build with the column text, add to the clause's
            ''' entity's Query, then return. Each tear-off member below repeats them with its own
            ''' text and Parameters member.
            ''' </summary>
            Public ReadOnly Property NumPfh_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPfh_pfhr", Parameters.NumPfh_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DhiPen_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DhiPen_pfhr", Parameters.DhiPen_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipTit_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipTit_pfhr", Parameters.TipTit_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodFor_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodFor_pfhr", Parameters.CodFor_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: read AggregateClause.CodRat_pfhr once and then this member once, and the
            ''' query holds two CodRat_pfhr parameters. The clause slot still holds the first, so
            ''' later cached reads never return the second.
            ''' </summary>
            Public ReadOnly Property CodRat_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodRat_pfhr", Parameters.CodRat_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCcu_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCcu_pfhr", Parameters.CodCcu_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPrj_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPrj_pfhr", Parameters.CodPrj_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' where is only a local variable. After the return the tear-off keeps no
                    ' reference to the parameter it built, so it cannot hand the same one back on
                    ' a later read.
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodFas_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodFas_pfhr", Parameters.CodFas_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRed_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodRed_pfhr", Parameters.CodRed_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CtaFin_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CtaFin_pfhr", Parameters.CtaFin_pfhr)
                    ' Each read goes through _clause._entity.Query again rather than through a
                    ' stored query reference, so it targets whatever Query the entity returns at
                    ' the moment of the read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipTis_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipTis_pfhr", Parameters.TipTis_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCif_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCif_pfhr", Parameters.CodCif_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTrs_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodTrs_pfhr", Parameters.CodTrs_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SerNfi_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SerNfi_pfhr", Parameters.SerNfi_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VncTit_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VncTit_pfhr", Parameters.VncTit_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: read TearOff.TipCol_pfhr twice and then AggregateClause.TipCol_pfhr once,
            ''' and three TipCol_pfhr parameters are left. The cached property's slot was still
            ''' Nothing when it was read, so it added its own.
            ''' </summary>
            Public ReadOnly Property TipCol_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipCol_pfhr", Parameters.TipCol_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCad_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCad_pfhr", Parameters.NumCad_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCal_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCal_pfhr", Parameters.CodCal_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: three reads of this member after an AggregateClauseReset leave three
            ''' IniPer_pfhr parameters. The reset empties the query, but nothing in the tear-off
            ''' stops later reads from adding again.
            ''' </summary>
            Public ReadOnly Property IniPer_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IniPer_pfhr", Parameters.IniPer_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IniFer_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IniFer_pfhr", Parameters.IniFer_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DatDem_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DatDem_pfhr", Parameters.DatDem_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDep_pfhr", Parameters.CodDep_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSin_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodSin_pfhr", Parameters.CodSin_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RatGps_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RatGps_pfhr", Parameters.RatGps_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last member of this group. Each cached property on AggregateClause calls the
            ''' tear-off member of the same name, so a column needs a member in the tear-off as well
            ''' as a slot and a cached property.
            ''' </summary>
            Public ReadOnly Property StsOpr_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StsOpr_pfhr", Parameters.StsOpr_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose entity's query receives every parameter built here.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached access: the first read goes through TearOff, which adds one parameter, and
        ''' stores it; later reads return the stored one and add nothing. Example: reading this
        ''' property three times leaves one Num_pfhr parameter in the query, while reading
        ''' TearOff.Num_pfhr three times leaves three.
        ''' </summary>
        Public ReadOnly Property Num_pfhr() As AggregateParameter
            Get
                ' This Nothing test is what keeps a column from being added twice. It only
                ' looks at this slot, so a parameter added earlier straight through TearOff is
                ' not seen and a second one is still added here.
                If _Num_pfhr_W Is Nothing Then
                    ' Reading TearOff here also builds the tear-off if no column has been read
                    ' yet, so the first column read of a clause creates the tear-off and adds one
                    ' parameter in one step.
                    _Num_pfhr_W = TearOff.Num_pfhr
                End If
                ' Callers get the same instance on every read until AggregateClauseReset, so
                ' settings made on it by one caller are seen by the next.
                Return _Num_pfhr_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as Num_pfhr: the slot is filled once from the tear-off and then returned
        ''' unchanged until a reset. Every cached property below follows it, each with its own slot
        ''' and tear-off member.
        ''' </summary>
        Public ReadOnly Property NumPfh_pfhr() As AggregateParameter
            Get
                If _NumPfh_pfhr_W Is Nothing Then
                    _NumPfh_pfhr_W = TearOff.NumPfh_pfhr
                End If
                Return _NumPfh_pfhr_W
            End Get
        End Property

        Public ReadOnly Property DhiPen_pfhr() As AggregateParameter
            Get
                If _DhiPen_pfhr_W Is Nothing Then
                    _DhiPen_pfhr_W = TearOff.DhiPen_pfhr
                End If
                Return _DhiPen_pfhr_W
            End Get
        End Property

        Public ReadOnly Property TipTit_pfhr() As AggregateParameter
            Get
                If _TipTit_pfhr_W Is Nothing Then
                    _TipTit_pfhr_W = TearOff.TipTit_pfhr
                End If
                Return _TipTit_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodFor_pfhr() As AggregateParameter
            Get
                ' Once this slot is filled, reads skip the tear-off until AggregateClauseReset
                ' sets it back to Nothing, so between resets this property adds CodFor_pfhr at
                ' most once.
                If _CodFor_pfhr_W Is Nothing Then
                    _CodFor_pfhr_W = TearOff.CodFor_pfhr
                End If
                Return _CodFor_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodRat_pfhr() As AggregateParameter
            Get
                If _CodRat_pfhr_W Is Nothing Then
                    _CodRat_pfhr_W = TearOff.CodRat_pfhr
                End If
                Return _CodRat_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodCcu_pfhr() As AggregateParameter
            Get
                If _CodCcu_pfhr_W Is Nothing Then
                    ' Example: read CodCcu_pfhr, call AggregateClauseReset, then read CodCcu_pfhr
                    ' again. The query ends with one CodCcu_pfhr parameter, and it is a different
                    ' instance from the one the first read returned.
                    _CodCcu_pfhr_W = TearOff.CodCcu_pfhr
                End If
                Return _CodCcu_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodPrj_pfhr() As AggregateParameter
            Get
                If _CodPrj_pfhr_W Is Nothing Then
                    _CodPrj_pfhr_W = TearOff.CodPrj_pfhr
                End If
                Return _CodPrj_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodFas_pfhr() As AggregateParameter
            Get
                If _CodFas_pfhr_W Is Nothing Then
                    _CodFas_pfhr_W = TearOff.CodFas_pfhr
                End If
                Return _CodFas_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodRed_pfhr() As AggregateParameter
            Get
                If _CodRed_pfhr_W Is Nothing Then
                    _CodRed_pfhr_W = TearOff.CodRed_pfhr
                End If
                Return _CodRed_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CtaFin_pfhr() As AggregateParameter
            Get
                If _CtaFin_pfhr_W Is Nothing Then
                    ' A caller that keeps the returned parameter across a reset keeps an instance
                    ' the flushed query no longer holds. It has to read the property again to get
                    ' the one now in use.
                    _CtaFin_pfhr_W = TearOff.CtaFin_pfhr
                End If
                Return _CtaFin_pfhr_W
            End Get
        End Property

        Public ReadOnly Property TipTis_pfhr() As AggregateParameter
            Get
                If _TipTis_pfhr_W Is Nothing Then
                    _TipTis_pfhr_W = TearOff.TipTis_pfhr
                End If
                Return _TipTis_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodCif_pfhr() As AggregateParameter
            Get
                If _CodCif_pfhr_W Is Nothing Then
                    _CodCif_pfhr_W = TearOff.CodCif_pfhr
                End If
                Return _CodCif_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodTrs_pfhr() As AggregateParameter
            Get
                If _CodTrs_pfhr_W Is Nothing Then
                    _CodTrs_pfhr_W = TearOff.CodTrs_pfhr
                End If
                Return _CodTrs_pfhr_W
            End Get
        End Property

        Public ReadOnly Property SerNfi_pfhr() As AggregateParameter
            Get
                If _SerNfi_pfhr_W Is Nothing Then
                    ' Columns are added one at a time, at the moment of each first read. Which
                    ' columns the query holds therefore depends on which properties were read, not
                    ' on the order they are declared in.
                    _SerNfi_pfhr_W = TearOff.SerNfi_pfhr
                End If
                Return _SerNfi_pfhr_W
            End Get
        End Property

        Public ReadOnly Property VncTit_pfhr() As AggregateParameter
            Get
                If _VncTit_pfhr_W Is Nothing Then
                    _VncTit_pfhr_W = TearOff.VncTit_pfhr
                End If
                Return _VncTit_pfhr_W
            End Get
        End Property

        Public ReadOnly Property TipCol_pfhr() As AggregateParameter
            Get
                If _TipCol_pfhr_W Is Nothing Then
                    ' Returning the slot rather than calling the tear-off again keeps repeat reads
                    ' from touching the query at all. Only the first read reaches the entity.
                    _TipCol_pfhr_W = TearOff.TipCol_pfhr
                End If
                Return _TipCol_pfhr_W
            End Get
        End Property

        Public ReadOnly Property NumCad_pfhr() As AggregateParameter
            Get
                If _NumCad_pfhr_W Is Nothing Then
                    _NumCad_pfhr_W = TearOff.NumCad_pfhr
                End If
                Return _NumCad_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodCal_pfhr() As AggregateParameter
            Get
                If _CodCal_pfhr_W Is Nothing Then
                    _CodCal_pfhr_W = TearOff.CodCal_pfhr
                End If
                Return _CodCal_pfhr_W
            End Get
        End Property

        Public ReadOnly Property IniPer_pfhr() As AggregateParameter
            Get
                If _IniPer_pfhr_W Is Nothing Then
                    _IniPer_pfhr_W = TearOff.IniPer_pfhr
                End If
                Return _IniPer_pfhr_W
            End Get
        End Property

        Public ReadOnly Property IniFer_pfhr() As AggregateParameter
            Get
                If _IniFer_pfhr_W Is Nothing Then
                    ' Two clauses built for the same entity keep separate slots. Reading
                    ' IniFer_pfhr on each one adds two parameters to that single query.
                    _IniFer_pfhr_W = TearOff.IniFer_pfhr
                End If
                Return _IniFer_pfhr_W
            End Get
        End Property

        Public ReadOnly Property DatDem_pfhr() As AggregateParameter
            Get
                If _DatDem_pfhr_W Is Nothing Then
                    _DatDem_pfhr_W = TearOff.DatDem_pfhr
                End If
                Return _DatDem_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodDep_pfhr() As AggregateParameter
            Get
                If _CodDep_pfhr_W Is Nothing Then
                    _CodDep_pfhr_W = TearOff.CodDep_pfhr
                End If
                Return _CodDep_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodSin_pfhr() As AggregateParameter
            Get
                If _CodSin_pfhr_W Is Nothing Then
                    _CodSin_pfhr_W = TearOff.CodSin_pfhr
                End If
                Return _CodSin_pfhr_W
            End Get
        End Property

        Public ReadOnly Property RatGps_pfhr() As AggregateParameter
            Get
                If _RatGps_pfhr_W Is Nothing Then
                    _RatGps_pfhr_W = TearOff.RatGps_pfhr
                End If
                Return _RatGps_pfhr_W
            End Get
        End Property

        ''' <summary>
        ''' Last property of the first group. The columns declared after it follow the same rule,
        ''' using the second group of slots.
        ''' </summary>
        Public ReadOnly Property StsOpr_pfhr() As AggregateParameter
            Get
                If _StsOpr_pfhr_W Is Nothing Then
                    _StsOpr_pfhr_W = TearOff.StsOpr_pfhr
                End If
                Return _StsOpr_pfhr_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the remaining columns. They follow the same rule as the first group,
        ''' and AggregateClauseReset clears them with it, so any slot added here must also be
        ''' set to Nothing there.
        ''' </summary>
        Private _TipAgr_pfhr_W As AggregateParameter = Nothing
        Private _CodNtg_pfhr_W As AggregateParameter = Nothing
        Private _ValRat_pfhr_W As AggregateParameter = Nothing
        Private _NumTit_pfhr_W As AggregateParameter = Nothing
        Private _OriGps_pfhr_W As AggregateParameter = Nothing
        Private _CodOem_pfhr_W As AggregateParameter = Nothing
        Private _DatEnt_pfhr_W As AggregateParameter = Nothing
        Private _DatEmi_pfhr_W As AggregateParameter = Nothing
        Private _ModPag_pfhr_W As AggregateParameter = Nothing
        Private _FilSap_pfhr_W As AggregateParameter = Nothing
        Private _TipCif_pfhr_W As AggregateParameter = Nothing
        Private _CodUsu_pfhr_W As AggregateParameter = Nothing
        Private _UsrCad_pfhr_W As AggregateParameter = Nothing
        Private _DtCad_pfhr_W As AggregateParameter = Nothing
        Private _Status_pfhr_W As AggregateParameter = Nothing
        Private _LogErros_pfhr_W As AggregateParameter = Nothing
        Private _Anexos_pfhr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same first-read rule as the columns above: one parameter added on the first read,
        ''' the stored one returned after that.
        ''' </summary>
        Public ReadOnly Property TipAgr_pfhr() As AggregateParameter
            Get
                If _TipAgr_pfhr_W Is Nothing Then
                    ' Example: reading TipAgr_pfhr right after construction creates the tear-off,
                    ' adds one TipAgr_pfhr parameter and fills this slot. A second read returns
                    ' that slot and leaves the query unchanged.
                    _TipAgr_pfhr_W = TearOff.TipAgr_pfhr
                End If
                Return _TipAgr_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodNtg_pfhr() As AggregateParameter
            Get
                If _CodNtg_pfhr_W Is Nothing Then
                    ' Example: reading CodNtg_pfhr and ValRat_pfhr twice each adds two parameters
                    ' in total, one per column. The second read of each only returns its slot.
                    _CodNtg_pfhr_W = TearOff.CodNtg_pfhr
                End If
                Return _CodNtg_pfhr_W
            End Get
        End Property

        Public ReadOnly Property ValRat_pfhr() As AggregateParameter
            Get
                If _ValRat_pfhr_W Is Nothing Then
                    _ValRat_pfhr_W = TearOff.ValRat_pfhr
                End If
                Return _ValRat_pfhr_W
            End Get
        End Property

        Public ReadOnly Property NumTit_pfhr() As AggregateParameter
            Get
                If _NumTit_pfhr_W Is Nothing Then
                    _NumTit_pfhr_W = TearOff.NumTit_pfhr
                End If
                Return _NumTit_pfhr_W
            End Get
        End Property

        Public ReadOnly Property OriGps_pfhr() As AggregateParameter
            Get
                If _OriGps_pfhr_W Is Nothing Then
                    _OriGps_pfhr_W = TearOff.OriGps_pfhr
                End If
                Return _OriGps_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodOem_pfhr() As AggregateParameter
            Get
                If _CodOem_pfhr_W Is Nothing Then
                    _CodOem_pfhr_W = TearOff.CodOem_pfhr
                End If
                Return _CodOem_pfhr_W
            End Get
        End Property

        Public ReadOnly Property DatEnt_pfhr() As AggregateParameter
            Get
                If _DatEnt_pfhr_W Is Nothing Then
                    _DatEnt_pfhr_W = TearOff.DatEnt_pfhr
                End If
                Return _DatEnt_pfhr_W
            End Get
        End Property

        Public ReadOnly Property DatEmi_pfhr() As AggregateParameter
            Get
                If _DatEmi_pfhr_W Is Nothing Then
                    _DatEmi_pfhr_W = TearOff.DatEmi_pfhr
                End If
                Return _DatEmi_pfhr_W
            End Get
        End Property

        Public ReadOnly Property ModPag_pfhr() As AggregateParameter
            Get
                If _ModPag_pfhr_W Is Nothing Then
                    _ModPag_pfhr_W = TearOff.ModPag_pfhr
                End If
                Return _ModPag_pfhr_W
            End Get
        End Property

        Public ReadOnly Property FilSap_pfhr() As AggregateParameter
            Get
                If _FilSap_pfhr_W Is Nothing Then
                    _FilSap_pfhr_W = TearOff.FilSap_pfhr
                End If
                Return _FilSap_pfhr_W
            End Get
        End Property

        Public ReadOnly Property TipCif_pfhr() As AggregateParameter
            Get
                If _TipCif_pfhr_W Is Nothing Then
                    _TipCif_pfhr_W = TearOff.TipCif_pfhr
                End If
                Return _TipCif_pfhr_W
            End Get
        End Property

        Public ReadOnly Property CodUsu_pfhr() As AggregateParameter
            Get
                If _CodUsu_pfhr_W Is Nothing Then
                    _CodUsu_pfhr_W = TearOff.CodUsu_pfhr
                End If
                Return _CodUsu_pfhr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pfhr() As AggregateParameter
            Get
                If _UsrCad_pfhr_W Is Nothing Then
                    _UsrCad_pfhr_W = TearOff.UsrCad_pfhr
                End If
                Return _UsrCad_pfhr_W
            End Get
        End Property

        Public ReadOnly Property DtCad_pfhr() As AggregateParameter
            Get
                If _DtCad_pfhr_W Is Nothing Then
                    ' If the tear-off member throws, the assignment never happens and the slot
                    ' stays Nothing, so the next read tries to add the column again.
                    _DtCad_pfhr_W = TearOff.DtCad_pfhr
                End If
                Return _DtCad_pfhr_W
            End Get
        End Property

        Public ReadOnly Property Status_pfhr() As AggregateParameter
            Get
                If _Status_pfhr_W Is Nothing Then
                    _Status_pfhr_W = TearOff.Status_pfhr
                End If
                Return _Status_pfhr_W
            End Get
        End Property

        Public ReadOnly Property LogErros_pfhr() As AggregateParameter
            Get
                If _LogErros_pfhr_W Is Nothing Then
                    _LogErros_pfhr_W = TearOff.LogErros_pfhr
                End If
                Return _LogErros_pfhr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pfhr() As AggregateParameter
            Get
                If _Anexos_pfhr_W Is Nothing Then
                    ' Anexos_pfhr is the last column. Its slot is also the last one cleared in
                    ' AggregateClauseReset, which keeps the reset list in the same order as the
                    ' declarations.
                    _Anexos_pfhr_W = TearOff.Anexos_pfhr
                End If
                Return _Anexos_pfhr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached column parameter, then empties the query's aggregate parameters,
        ''' so the next read of any column property adds a fresh one. Both halves are needed.
        ''' Flushing alone would leave the properties returning parameters the query no longer
        ''' holds and never adding them again. Clearing alone would leave the old parameters in
        ''' the query, so a later read would add a second one for the same column.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every slot declared in this class has to appear in this list. A slot left out
            ' would keep handing back a parameter after the flush has taken it out of the
            ' query.
            _Num_pfhr_W = Nothing
            ' Example: after reads of Num_pfhr and CodFor_pfhr the query holds two parameters and
            ' both slots are set. After this method both slots are Nothing and the query has no
            ' aggregate parameters, and a read of Num_pfhr then adds one new parameter.
            _NumPfh_pfhr_W = Nothing
            _DhiPen_pfhr_W = Nothing
            _TipTit_pfhr_W = Nothing
            _CodFor_pfhr_W = Nothing
            _CodRat_pfhr_W = Nothing
            _CodCcu_pfhr_W = Nothing
            _CodPrj_pfhr_W = Nothing
            _CodFas_pfhr_W = Nothing
            _CodRed_pfhr_W = Nothing
            _CtaFin_pfhr_W = Nothing
            _TipTis_pfhr_W = Nothing
            _CodCif_pfhr_W = Nothing
            _CodTrs_pfhr_W = Nothing
            _SerNfi_pfhr_W = Nothing
            _VncTit_pfhr_W = Nothing
            _TipCol_pfhr_W = Nothing
            _NumCad_pfhr_W = Nothing
            _CodCal_pfhr_W = Nothing
            _IniPer_pfhr_W = Nothing
            _IniFer_pfhr_W = Nothing
            _DatDem_pfhr_W = Nothing
            _CodDep_pfhr_W = Nothing
            _CodSin_pfhr_W = Nothing
            _RatGps_pfhr_W = Nothing
            _StsOpr_pfhr_W = Nothing
            ' The second group of slots is cleared in the same pass as the first, so one call
            ' resets all columns. This method offers no way to reset a single column.
            _TipAgr_pfhr_W = Nothing
            _CodNtg_pfhr_W = Nothing
            _ValRat_pfhr_W = Nothing
            _NumTit_pfhr_W = Nothing
            _OriGps_pfhr_W = Nothing
            _CodOem_pfhr_W = Nothing
            _DatEnt_pfhr_W = Nothing
            _DatEmi_pfhr_W = Nothing
            _ModPag_pfhr_W = Nothing
            _FilSap_pfhr_W = Nothing
            _TipCif_pfhr_W = Nothing
            _CodUsu_pfhr_W = Nothing
            _UsrCad_pfhr_W = Nothing
            _DtCad_pfhr_W = Nothing
            _Status_pfhr_W = Nothing
            _LogErros_pfhr_W = Nothing
            ' With this line every slot is Nothing. If the flush that follows throws, the slots
            ' stay cleared while the query keeps its old parameters, and the next column read
            ' would add a second parameter for that column.
            _Anexos_pfhr_W = Nothing
            ' Runs after the slots are cleared. The _tearOff instance is not cleared and is
            ' reused after the reset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query collects every parameter added by this clause and by its
        ''' tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until TearOff is first read, and
        ''' AggregateClauseReset leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

End Class
