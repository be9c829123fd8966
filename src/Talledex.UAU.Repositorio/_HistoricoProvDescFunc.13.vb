' Builds query parts for one history table: aggregate entries and join conditions, each column
' reached through a property of its own. In AggregateClause, each TearOffAggregateParameter
' property pairs a column name string with the Parameters member of the same name. It then
' registers the result on the query of the entity reached through _clause. JoinClause keeps all
' its state in one JoinParameter given at construction, and AddJoinCondition, the
' TearOffJoinParameter built on first use and the result-column methods all write into it. The
' column properties of JoinClause cache what TearOff returns, one field per column, and
' ClearJoinConditions empties the JoinParameter's conditions and resets those fields in one call.
Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every property in this class follows the same steps: build a new
            ''' AggregateParameter, add it to the owning entity's query, and return it. Nothing
            ''' is cached here, unlike the join properties further down, so each read yields a
            ''' different object.
            ''' </summary>
            Public ReadOnly Property DataAlt_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The string here must stay identical to the name of the Parameters member
                    ' passed beside it. The two are written separately in every property
                    ' below, so renaming a column means changing both.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataAlt_PDFunc", Parameters.DataAlt_PDFunc)
                    ' Registration happens on every read. Two reads of this property put two
                    ' aggregate entries on the same query, even if neither entry is ever set
                    ' up. Any evaluation of the getter counts, including one made by a
                    ' debugger display.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The value returned is the very instance handed to AddAggregateParameter on
                    ' the line above; nothing else is built between the two lines.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' None of these getters reads another getter or any state besides _clause, so any
            ''' subset can be read in any order. The order of reads is the order in which
            ''' AddAggregateParameter receives the entries.
            ''' </summary>
            Public ReadOnly Property Retencao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Retencao_PDFunc", Parameters.Retencao_PDFunc)
                    ' Me._clause._entity is looked up on each read, not captured beforehand, so
                    ' the query that gets the entry is the one that chain points to at that
                    ' moment. If _clause or _entity is Nothing, the read throws a
                    ' NullReferenceException and the AggregateParameter built on the line above is
                    ' dropped.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodTv_PDFunc", Parameters.CodTv_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc)
                    ' Despite its name, the local where holds an aggregate entry, and in this
                    ' getter it goes only to AddAggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrab_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' DiasTrab_PDFunc and the DiasTrabDesc columns further down are separate
                    ' entries. Each string names one column exactly, not a prefix, so reading this
                    ' property registers none of the others.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoRes_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoPonto_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_PDFunc", Parameters.Anexos_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Salario_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Salario_PDFunc", Parameters.Salario_PDFunc)
                    ' To use one entry in several places, read the property once into a local and
                    ' reuse that local. A second read gives a new object that is registered
                    ' separately.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Natureza_PDFunc", Parameters.Natureza_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcINSS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcIRRF_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFGTS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VerbaIrrfPlr_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasHoras_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncINSS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncIRRF_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncFGTS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExtensaoDecisao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioValidade_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescFolha_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CapEstorno_PDFunc", Parameters.CapEstorno_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Observacao_PDFunc", Parameters.Observacao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataInicio_PDFunc", Parameters.DataInicio_PDFunc)
                    ' Registration happens before the return, so a caller that discards the
                    ' returned entry still leaves it on the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataTermino_PDFunc", Parameters.DataTermino_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Acao_PDFunc", Parameters.Acao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEvento_PDFunc", Parameters.CodEvento_PDFunc)
                    ' CodEvento_PDFunc is not CodEventoRes_PDFunc or CodEventoPonto_PDFunc. A
                    ' shortened or mistyped string here would name a different column or none,
                    ' while the Parameters member beside it would still be the right one.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alocacao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Alocacao_PDFunc", Parameters.Alocacao_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AlocacaoDiasTrabDesc_PDFunc", Parameters.AlocacaoDiasTrabDesc_PDFunc)
                    ' AlocacaoDiasTrabDesc_PDFunc shares a stem with Alocacao_PDFunc but is its
                    ' own column, and reading it does not register Alocacao_PDFunc.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoHistorico_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoHistorico_PDFunc", Parameters.TipoHistorico_PDFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncImp_PDFunc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IncImp_PDFunc", Parameters.IncImp_PDFunc)
                    ' A new column in this class needs a getter with the same three steps, and its
                    ' string must match the name of a Parameters member, as the existing ones do.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class

    End Class


#End Region

#Region "Join Clause"

    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

        ''' <summary>
        ''' All state of this clause lives in the given JoinParameter: the TearOff builder, the
        ''' result columns and the conditions all use it. No check is made here, so passing
        ''' Nothing fails only when one of those members first uses it.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' After this assignment the members shown only read _joinparameter, and they all route
            ' their work through this one value.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Every condition this clause creates goes into this object. Reading
        ''' FromJoinClause._joinparameter in AddJoinCondition is allowed although the field is
        ''' private, because both instances are JoinClause.
        ''' </summary>
        Dim _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Returns the join condition for one column. It creates and registers the condition
        ''' the first time the column's key is seen, and hands back the registered one after
        ''' that.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            ' Replace removes only "@", so any other character, such as a space or "]", passes
            ' unchanged into the key. A name of just "@" gives "" in the bare form, or "[H].[]"
            ' with alias "H". The & operator joins a JoinedAlias of Nothing as an empty string,
            ' giving "[].[CodEmp_PDFunc]". FromJoinClause may be this clause itself, in which case
            ' the key is qualified with its own alias.
            Dim _ColumnName As String
            ' If ColumnParameter is Nothing, reading its Name throws before any lookup, so nothing
            ' is added. Otherwise both branches assign joincondition. The function then returns a
            ' value unless the indexer, the constructor or AddJoinCondition throws.
            Dim joincondition As Talledex.UAU.DAL.JoinCondition
            ' _ColumnName serves both as the JoinConditions key and as the column text of a
            ' newly built condition, so both branches below must produce exactly the same
            ' string for the same column.
            If FromJoinClause Is Nothing Then
                ' With no source clause, the key is the bare column name without brackets.
                ' Replace drops every "@" in the parameter name, not only a leading one, so
                ' "@CodEmp_PDFunc" becomes "CodEmp_PDFunc".
                _ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's joined alias.
                ' For example, alias "H" and parameter "@CodEmp_PDFunc" give
                ' "[H].[CodEmp_PDFunc]". A bare key and a qualified key never match each
                ' other, so the same column joined both ways produces two separate conditions.
                _ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' A repeated call for an existing key returns the stored condition as it is. The
            ' ColumnParameter passed on that later call is not applied to it, so the first
            ' call for a key decides what the condition holds.
            If _joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
                ' Operand is ignored on this path too. Suppose a first call uses the default Equal
                ' and a later call for the same key passes another operand. Both return the same
                ' condition, and it keeps Equal.
                joincondition = _joinparameter.JoinConditions(_ColumnName)
            Else
                ' Only the column text, the parameter and the operand vary between calls. The
                ' empty string, False and the two Nothing arguments are the same for every
                ' condition built here.
                joincondition = New Talledex.UAU.DAL.JoinCondition(_ColumnName, ColumnParameter, "", Operand,
                False, Nothing, Nothing)
                ' The lookup above only finds this condition again if
                ' _joinparameter.AddJoinCondition stores it in JoinConditions under the first
                ' argument given to its constructor. If the key were anything else, each call
                ' would create and add another condition for the same column.
                _joinparameter.AddJoinCondition(joincondition)
            End If
            ' On the lookup path this is the object JoinConditions holds. Two calls for an
            ' existing key therefore return the same instance, and a caller can compare them with
            ' Is.
            Return joincondition
        End Function

        ''' <summary>
        ''' Each field holds what the same-named property returned on its first read, and
        ''' Nothing means that property has not been read yet on this clause. The
        ''' properties assign them, and ClearJoinConditions sets them back to Nothing.
        ''' </summary>
        Dim _Num_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' These are instance fields, so two JoinClause objects keep separate caches. JoinCondition
        ''' is tested with Is in the properties below, so it is a reference type, and "= Nothing"
        ''' spells out its default unread state.
        ''' </summary>
        Dim _CodProvDesc_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _NumCapRH_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodEmp_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The names follow one pattern: an underscore, the property name, then _J. A single search
        ''' therefore finds a column's property, its field and its reset line.
        ''' </summary>
        Dim _Descricao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Tipo_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _TipoCalculo_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _QtdeValor_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Porcentual_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _BaseCalculo_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _HoraExtraDSR_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _PorcDSR_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _RAIS_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CategDirf_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Rescisao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Irrf_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Inss_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Fgts_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DecTerceiro_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Ferias_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _PensaoAl_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _ContSindical_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _BaseAdtoQuinz_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _AtInat_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _VerbaIrrf_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _VerbaDec_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _VerbaInss_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Fixo_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _ValorLimite_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _ValorExterno_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Instituto_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _UsrCad_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DataCad_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodEntidade_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Cap_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _UsrAlt_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DataAlt_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' AddJoinCondition neither reads nor writes these fields. A condition it creates never
        ''' appears in one of them.
        ''' </summary>
        Dim _Retencao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodTv_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodPesFav_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _ChequeNominal_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DiasTrab_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodEventoRes_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodEventoPonto_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Anexos_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Salario_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Natureza_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _NumProcINSS_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _NumProcIRRF_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _NumProcFGTS_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _VerbaIrrfPlr_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DiasHoras_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodIncINSS_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodIncIRRF_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodIncFGTS_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _ExtensaoDecisao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _InicioValidade_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _TerminoValidade_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DiasTrabDescFolha_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DiasTrabDescAdiant_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DiasTrabDescRescisao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CapEstorno_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Observacao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DataInicio_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _DataTermino_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Acao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _CodEvento_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _Alocacao_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _AlocacaoDiasTrabDesc_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Dim _TipoHistorico_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Every field declared here has a reset line in ClearJoinConditions. A new field without
        ''' one would keep returning its old condition after the JoinParameter's conditions were
        ''' cleared.
        ''' </summary>
        Dim _IncImp_PDFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' ClearJoinConditions does not reset _tearOff, so after a clear the same builder serves
        ''' the next column reads.
        ''' </summary>
        Dim _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The builder is created on first use and then kept, so every column property goes
        ''' through one TearOffJoinParameter bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The builder is given this clause's _joinparameter, the same value that
                    ' AddJoinCondition and the result-column methods use.
                    _tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' ColumnName is handed on exactly as given, and no alias or brackets are added here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is not checked here. An empty string, Nothing or a name given twice is
            ' passed on unchanged, and AddResultColumnFromJoinedTable decides what follows.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Only the result columns taken from the joined table are cleared; join conditions and
        ''' the cached fields stay.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' JoinConditions is left as it is, so the join keeps its conditions after this call.
            ' Result columns can be added again afterwards through AddResultColumn.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the conditions of the shared JoinParameter, including those added
        ''' through AddJoinCondition. The cached fields below are also set back to Nothing, so
        ''' a column property read afterwards goes through TearOff again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied before any field is reset. If Clear throws, for example
            ' because JoinConditions is Nothing, no field below is reset.
            _joinparameter.JoinConditions.Clear()
            ' Without these resets, a property read after the clear would return its old
            ' condition, which JoinConditions no longer holds.
            _Num_PDFunc_J = Nothing
            _CodProvDesc_PDFunc_J = Nothing
            _NumCapRH_PDFunc_J = Nothing
            _CodEmp_PDFunc_J = Nothing
            _Descricao_PDFunc_J = Nothing
            _Tipo_PDFunc_J = Nothing
            _TipoCalculo_PDFunc_J = Nothing
            _QtdeValor_PDFunc_J = Nothing
            _Porcentual_PDFunc_J = Nothing
            _BaseCalculo_PDFunc_J = Nothing
            _HoraExtraDSR_PDFunc_J = Nothing
            _PorcDSR_PDFunc_J = Nothing
            _RAIS_PDFunc_J = Nothing
            _CategDirf_PDFunc_J = Nothing
            _Rescisao_PDFunc_J = Nothing
            _Irrf_PDFunc_J = Nothing
            _Inss_PDFunc_J = Nothing
            _Fgts_PDFunc_J = Nothing
            _DecTerceiro_PDFunc_J = Nothing
            _Ferias_PDFunc_J = Nothing
            _PensaoAl_PDFunc_J = Nothing
            _ContSindical_PDFunc_J = Nothing
            _BaseAdtoQuinz_PDFunc_J = Nothing
            _AtInat_PDFunc_J = Nothing
            _VerbaIrrf_PDFunc_J = Nothing
            _VerbaDec_PDFunc_J = Nothing
            _VerbaInss_PDFunc_J = Nothing
            _Fixo_PDFunc_J = Nothing
            _ValorLimite_PDFunc_J = Nothing
            _ValorExterno_PDFunc_J = Nothing
            _Instituto_PDFunc_J = Nothing
            _UsrCad_PDFunc_J = Nothing
            _DataCad_PDFunc_J = Nothing
            _CodEntidade_PDFunc_J = Nothing
            _Cap_PDFunc_J = Nothing
            _UsrAlt_PDFunc_J = Nothing
            ' The resets follow the declaration order of the fields, so comparing the two blocks
            ' line by line shows any field that lacks its reset.
            _DataAlt_PDFunc_J = Nothing
            _Retencao_PDFunc_J = Nothing
            _CodTv_PDFunc_J = Nothing
            _CodPesFav_PDFunc_J = Nothing
            _ChequeNominal_PDFunc_J = Nothing
            _DiasTrab_PDFunc_J = Nothing
            _CodEventoRes_PDFunc_J = Nothing
            _CodEventoPonto_PDFunc_J = Nothing
            _Anexos_PDFunc_J = Nothing
            _Salario_PDFunc_J = Nothing
            _Natureza_PDFunc_J = Nothing
            _NumProcINSS_PDFunc_J = Nothing
            _NumProcIRRF_PDFunc_J = Nothing
            _NumProcFGTS_PDFunc_J = Nothing
            _VerbaIrrfPlr_PDFunc_J = Nothing
            _DiasHoras_PDFunc_J = Nothing
            _CodIncINSS_PDFunc_J = Nothing
            _CodIncIRRF_PDFunc_J = Nothing
            _CodIncFGTS_PDFunc_J = Nothing
            _ExtensaoDecisao_PDFunc_J = Nothing
            _InicioValidade_PDFunc_J = Nothing
            _TerminoValidade_PDFunc_J = Nothing
            _DiasTrabDescFolha_PDFunc_J = Nothing
            _DiasTrabDescAdiant_PDFunc_J = Nothing
            _DiasTrabDescRescisao_PDFunc_J = Nothing
            _CapEstorno_PDFunc_J = Nothing
            _Observacao_PDFunc_J = Nothing
            _DataInicio_PDFunc_J = Nothing
            _DataTermino_PDFunc_J = Nothing
            _Acao_PDFunc_J = Nothing
            _CodEvento_PDFunc_J = Nothing
            _Alocacao_PDFunc_J = Nothing
            _AlocacaoDiasTrabDesc_PDFunc_J = Nothing
            _TipoHistorico_PDFunc_J = Nothing
            ' After this line every cached field is Nothing. The first read of each column
            ' property then asks the existing builder from TearOff again.
            _IncImp_PDFunc_J = Nothing
        End Sub

        ''' <summary>
        ''' The first read fetches the condition from TearOff and keeps it. Later reads return
        ''' that same object without calling TearOff again, so whatever TearOff does for this
        ''' column happens at most once per clause between calls to ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The test is on the field itself, with no separate flag. If TearOff.Num_PDFunc
                ' returned Nothing, the field would stay Nothing and every read would call TearOff
                ' again.
                If _Num_PDFunc_J Is Nothing Then
                    ' Going through the TearOff property rather than _tearOff means the first
                    ' column read on a new clause also creates the builder.
                    _Num_PDFunc_J = TearOff.Num_PDFunc
                End If
                Return _Num_PDFunc_J
            End Get
        End Property

        ''' <summary>
        ''' The caching works as in Num_PDFunc. A caller that keeps the returned object and a
        ''' caller that reads the property again both work on the same condition.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodProvDesc_PDFunc_J Is Nothing Then
                    _CodProvDesc_PDFunc_J = TearOff.CodProvDesc_PDFunc
                End If
                Return _CodProvDesc_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCapRH_PDFunc_J Is Nothing Then
                    ' Trace on a new clause: the first read finds the field Nothing, TearOff
                    ' creates the builder, and this line stores its result. A second read returns
                    ' the stored object. After ClearJoinConditions the field is Nothing again but
                    ' _tearOff is kept, so a third read asks the same builder once more.
                    _NumCapRH_PDFunc_J = TearOff.NumCapRH_PDFunc
                End If
                Return _NumCapRH_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodEmp_PDFunc_J Is Nothing Then
                    ' This field only ever holds what TearOff returned. Calling AddJoinCondition
                    ' with a CodEmp_PDFunc parameter is a separate route that leaves the field
                    ' untouched.
                    _CodEmp_PDFunc_J = TearOff.CodEmp_PDFunc
                End If
                Return _CodEmp_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Descricao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descricao_PDFunc_J Is Nothing Then
                    ' Two JoinClause objects each keep their own field and their own builder.
                    ' Reading the same column on both calls TearOff once per clause.
                    _Descricao_PDFunc_J = TearOff.Descricao_PDFunc
                End If
                Return _Descricao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Tipo_PDFunc_J Is Nothing Then
                    ' The field and the caller end up holding the same reference; returning it
                    ' copies nothing.
                    _Tipo_PDFunc_J = TearOff.Tipo_PDFunc
                End If
                Return _Tipo_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoCalculo_PDFunc_J Is Nothing Then
                    _TipoCalculo_PDFunc_J = TearOff.TipoCalculo_PDFunc
                End If
                Return _TipoCalculo_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property QtdeValor_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeValor_PDFunc_J Is Nothing Then
                    ' The field is assigned only after TearOff.QtdeValor_PDFunc returns. If that
                    ' call throws, the field stays Nothing and the next read tries again.
                    _QtdeValor_PDFunc_J = TearOff.QtdeValor_PDFunc
                End If
                Return _QtdeValor_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Porcentual_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Porcentual_PDFunc_J Is Nothing Then
                    ' Any evaluation of the getter counts as the first read, including one made
                    ' only to inspect the value, such as a debugger display, and it triggers the
                    ' TearOff call.
                    _Porcentual_PDFunc_J = TearOff.Porcentual_PDFunc
                End If
                Return _Porcentual_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BaseCalculo_PDFunc_J Is Nothing Then
                    _BaseCalculo_PDFunc_J = TearOff.BaseCalculo_PDFunc
                End If
                Return _BaseCalculo_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property HoraExtraDSR_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _HoraExtraDSR_PDFunc_J Is Nothing Then
                    _HoraExtraDSR_PDFunc_J = TearOff.HoraExtraDSR_PDFunc
                End If
                Return _HoraExtraDSR_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property PorcDSR_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcDSR_PDFunc_J Is Nothing Then
                    _PorcDSR_PDFunc_J = TearOff.PorcDSR_PDFunc
                End If
                Return _PorcDSR_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property RAIS_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _RAIS_PDFunc_J Is Nothing Then
                    _RAIS_PDFunc_J = TearOff.RAIS_PDFunc
                End If
                Return _RAIS_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CategDirf_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CategDirf_PDFunc_J Is Nothing Then
                    ' A column whose property is never read keeps its field Nothing and never
                    ' reaches TearOff, so only the columns a caller reads are touched.
                    _CategDirf_PDFunc_J = TearOff.CategDirf_PDFunc
                End If
                Return _CategDirf_PDFunc_J
            End Get
        End Property

    End Class


#End Region

End Class
