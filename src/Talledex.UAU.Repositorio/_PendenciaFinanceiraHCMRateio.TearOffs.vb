''' <summary>
''' The aggregate tear-offs of the PendenciaFinanceiraHCMRateio columns that AggregateClause names,
''' and the join clause's constructor and tear-off.
''' </summary>
Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio

    Partial Public Class AggregateClause
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read builds a new aggregate for the TipAgr_pfhr column and adds it to the
            ''' entity's query. Nothing is cached, so reading this property twice adds two aggregate
            ''' parameters, unlike the join tear-offs, which first look up an existing condition by
            ''' key. A read is therefore an action, including one made by a debugger watch.
            ''' </summary>
            Public ReadOnly Property TipAgr_pfhr() As AggregateParameter
                Get
                    ' The name string and the Parameters member must name the same column; the
                    ' join tear-off passes the same pair for this column.
                    Dim where As AggregateParameter = New AggregateParameter("TipAgr_pfhr", Parameters.TipAgr_pfhr)
                    ' The aggregate is added to the query of the entity reached through the
                    ' clause, the same query that every property of this class adds to.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as TipAgr_pfhr: a fresh aggregate on each read, added to the same
            ''' query.
            ''' </summary>
            Public ReadOnly Property CodNtg_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodNtg_pfhr", Parameters.CodNtg_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern; two reads add two ValRat_pfhr aggregates.
            ''' </summary>
            Public ReadOnly Property ValRat_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValRat_pfhr", Parameters.ValRat_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTit_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumTit_pfhr", Parameters.NumTit_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OriGps_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OriGps_pfhr", Parameters.OriGps_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOem_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodOem_pfhr", Parameters.CodOem_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DatEnt_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DatEnt_pfhr", Parameters.DatEnt_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DatEmi_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DatEmi_pfhr", Parameters.DatEmi_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern; the name string must be "ModPag_pfhr" on both sides.
            ''' </summary>
            Public ReadOnly Property ModPag_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ModPag_pfhr", Parameters.ModPag_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FilSap_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("FilSap_pfhr", Parameters.FilSap_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipCif_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipCif_pfhr", Parameters.TipCif_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUsu_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodUsu_pfhr", Parameters.CodUsu_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_pfhr", Parameters.UsrCad_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtCad_pfhr", Parameters.DtCad_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_pfhr", Parameters.Status_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LogErros_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("LogErros_pfhr", Parameters.LogErros_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as the other properties in this class: a new aggregate for each read,
            ''' with no check for one already in the query.
            ''' </summary>
            Public ReadOnly Property Anexos_pfhr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_pfhr", Parameters.Anexos_pfhr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
        End Class
    End Class

    Partial Public Class JoinClause

        ''' <summary>
        ''' JoinsProxy.Item calls this with a fresh wrapper on every alias lookup, so many
        ''' JoinClause objects can exist for one alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' AddResultColumn, ClearResultColumn and the tear-off all work through this one join
        ''' parameter, so result columns and join conditions end up on the same join.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The tear-off is cached per JoinClause object only. Because JoinsProxy builds a new
        ''' JoinClause on each lookup, each lookup also gets a new tear-off. The conditions it
        ''' creates still go into the join parameter's collection, so a later lookup finds them by
        ''' key.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is built on the first read and reused after that. Passing
                ' _joinparameter ties it to the join that this clause wraps.
                If _tearOff Is Nothing Then _tearOff = New TearOffJoinParameter(_joinparameter)
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name is passed straight through; no check is made here on whether the column exists.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Like AddResultColumn, this only delegates to the join parameter; the clause object keeps
        ''' no column list of its own.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' The column properties read this parameter's JoinConditions on first use, so a
            ''' Nothing argument would fail there with a NullReferenceException, not here.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        End Class

    End Class

End Class
