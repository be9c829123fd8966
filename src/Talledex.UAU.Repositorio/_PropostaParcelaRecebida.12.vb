' Lets callers build aggregate and join parts of a query on a parcel-receipt entity. Each
' aggregate tear-off property pairs a column name with its Parameters entry in a new
' AggregateParameter and appends it to the owning entity's Query on every read. JoinClause wraps
' one JoinParameter, which holds the shared state: the join condition collection and the result
' columns. Its column properties fetch a condition from a lazily built tear-off that shares that
' JoinParameter, and cache it in one private field per column. AddJoinCondition adds to the same
' collection under a bracketed or plain key, and ClearJoinConditions empties it and resets every
' cache field, so only after a clear does a column property fetch a new condition.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaParcelaRecebida

    Inherits SqlClientEntity

#Region " Where Clause "

#Region " AggregateClause Class "

    Partial Public Class AggregateClause

#Region "TearOff's class"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The column name string and the Parameters entry must name the same column. A
            ''' mismatch would aggregate one column under another's name.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_ppr() As AggregateParameter
                Get
                    ' Every read of this property builds a new AggregateParameter and appends
                    ' it to the entity's query. Reading it twice adds the column to the
                    ' aggregate twice, so keep the returned object instead of reading the
                    ' property again. All the aggregate properties below work the same way,
                    ' and none of them cache their result.
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_ppr", Parameters.CapCorrecaoAtr_ppr)
                    ' The parameter is registered before it is returned, so the caller can
                    ' still change it and the query sees those changes.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the property above, each read appends its own parameter. For example, reading
            ''' CapJuros_ppr once in each of three loop passes leaves three CapJuros_ppr aggregate
            ''' parameters in the query, not one.
            ''' </summary>
            Public ReadOnly Property CapJuros_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapJuros_ppr", Parameters.CapJuros_ppr)
                    ' The path to the query runs from this tear-off through its owning clause to
                    ' the entity. If _clause or its _entity is Nothing, this line throws a
                    ' NullReferenceException before anything is added.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCorrecao_ppr() As AggregateParameter
                Get
                    ' CapCorrecao_ppr and CapCorrecaoAtr_ppr are different columns with different
                    ' properties. Aggregating both takes two reads and yields two parameters.
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_ppr", Parameters.CapCorrecao_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapMulta_ppr() As AggregateParameter
                Get
                    ' The string literal is what the aggregate reads. The Parameters entry only
                    ' supplies the matching parameter object, so the two must be changed together
                    ' if the column is renamed.
                    Dim where As AggregateParameter = New AggregateParameter("CapMulta_ppr", Parameters.CapMulta_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapJurosAtr_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_ppr", Parameters.CapJurosAtr_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapAcrescimo_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_ppr", Parameters.CapAcrescimo_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDesconto_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDesconto_ppr", Parameters.CapDesconto_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_ppr", Parameters.Anexos_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoAntec_ppr is separate from CapDesconto_ppr. Shortening this literal to
            ''' the other name would aggregate CapDesconto_ppr under this property.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_ppr", Parameters.CapDescontoAntec_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlJurosParcEmb_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcEmb_ppr", Parameters.VlJurosParcEmb_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlJurosParcEmbConf_ppr() As AggregateParameter
                Get
                    ' Each value column and its Conf counterpart has its own property. Summing a
                    ' value and its confirmed value therefore takes two reads and adds two
                    ' parameters to the query.
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcEmbConf_ppr", Parameters.VlJurosParcEmbConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlCorrecaoEmb_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmb_ppr", Parameters.VlCorrecaoEmb_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlCorrecaoEmbConf_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmbConf_ppr", Parameters.VlCorrecaoEmbConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTaxaBol_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_ppr", Parameters.CapTaxaBol_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlTaxaBol_ppr() As AggregateParameter
                Get
                    ' VlTaxaBol_ppr, VlTaxaBolConf_ppr and CapTaxaBol_ppr are three columns with
                    ' three separate parameters. None of these properties reads or changes
                    ' another's parameter.
                    Dim where As AggregateParameter = New AggregateParameter("VlTaxaBol_ppr", Parameters.VlTaxaBol_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlTaxaBolConf_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlTaxaBolConf_ppr", Parameters.VlTaxaBolConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCusta_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_ppr", Parameters.ValDescontoCusta_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCustaConf_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCustaConf_ppr", Parameters.ValDescontoCustaConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_ppr", Parameters.CapDescontoCusta_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_ppr", Parameters.ValDescontoImposto_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImpostoConf_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImpostoConf_ppr", Parameters.ValDescontoImpostoConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ppr() As AggregateParameter
                Get
                    ' DataCad_ppr goes through the same constructor as the money columns. No check
                    ' of the column's type happens here, and the only inputs are the name and its
                    ' Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_ppr", Parameters.DataCad_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapRepasse_ppr", Parameters.CapRepasse_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_ppr", Parameters.NumeroBanco_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_ppr", Parameters.ContaBanco_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoSeguro_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoSeguro_ppr", Parameters.TipoSeguro_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPrincipalPrice_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorPrincipalPrice_ppr", Parameters.ValorPrincipalPrice_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorJurosPrice_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorJurosPrice_ppr", Parameters.ValorJurosPrice_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As AggregateParameter
                Get
                    ' This flag column is built and registered the same way as the value columns,
                    ' so the same rule applies: each read adds another parameter.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_ppr", Parameters.CobrarJurosProRataPrimeiroMes_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_ppr", Parameters.CapDescontoCondicional_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCondicional_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCondicional_ppr", Parameters.ValDescontoCondicional_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCondicionalConf_ppr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCondicionalConf_ppr", Parameters.ValDescontoCondicionalConf_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMdrPreferencial_ppr() As AggregateParameter
                Get
                    ' As with every property in this tear-off, the result is not cached. A caller
                    ' that needs to adjust this parameter must keep the object it got rather than
                    ' read the property again.
                    Dim where As AggregateParameter = New AggregateParameter("NumMdrPreferencial_ppr", Parameters.NumMdrPreferencial_ppr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

    End Class

#End Region

#Region " JoinClause Class "

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

#Region "Constructors"

        ''' <summary>
        ''' The clause keeps this join parameter and every method works directly on it. Nothing
        ''' is not rejected here. The first member that uses it then throws a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#End Region

#Region "TearOff's class"

        ''' <summary>
        ''' Builds the tear-off on first use and reuses it afterwards. It shares this clause's
        ''' join parameter, so conditions it creates land in the same collection as those from
        ''' AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is created at most once per clause instance.
                If _tearOff Is Nothing Then
                    ' The tear-off receives this clause's own join parameter, not a copy made
                    ' here. It is built on the first read of TearOff, which is often the first
                    ' column property read on this clause.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#End Region

#Region "JoinClause Methods"

        ''' <summary>
        ''' The column is recorded on the joined table, so it is returned from that table rather
        ''' than from the main entity.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on unchanged. No "@" is removed and no brackets are added here,
            ' unlike the keys that AddJoinCondition builds.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Drops every result column added through AddResultColumn on this join parameter. Join
        ''' conditions are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Unlike ClearJoinConditions, this leaves the cached column conditions in place, so
            ' the column properties keep returning the same objects after this call.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The shared condition collection is emptied and the cached _..._J fields are set
        ''' back to Nothing, so a column property read after this call adds a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The caches below are reset because the collection is emptied here. A field left set
            ' would keep returning a condition that is no longer in the collection, and changes
            ' made to it would no longer reach the join.
            Me._joinparameter.JoinConditions.Clear()
            ' Each reset here matches one cache field declared further down, in the same order. A
            ' new column needs both a field and a line in this list.
            Me._Num_ppr_J = Nothing
            Me._User_ppr_J = Nothing
            Me._NumParcGer_ppr_J = Nothing
            Me._Tipo_ppr_J = Nothing
            Me._NumParc_ppr_J = Nothing
            Me._NumProp_ppr_J = Nothing
            Me._NumReceb_ppr_J = Nothing
            Me._Data_ppr_J = Nothing
            Me._PorcentVl_ppr_J = Nothing
            Me._Valor_ppr_J = Nothing
            Me._ValorConf_ppr_J = Nothing
            Me._VlCorrecao_ppr_J = Nothing
            Me._VlCorrecaoConf_ppr_J = Nothing
            Me._VlMulta_ppr_J = Nothing
            Me._VlMultaConf_ppr_J = Nothing
            Me._VlJurosParc_ppr_J = Nothing
            Me._VlJurosParcConf_ppr_J = Nothing
            Me._VlJuros_ppr_J = Nothing
            Me._VlJurosConf_ppr_J = Nothing
            Me._VlDesconto_ppr_J = Nothing
            Me._VlDescontoConf_ppr_J = Nothing
            Me._VlAcresConf_ppr_J = Nothing
            Me._VlAcres_ppr_J = Nothing
            Me._Status_ppr_J = Nothing
            Me._UserDesc_ppr_J = Nothing
            Me._EParte_ppr_J = Nothing
            Me._Cap_ppr_J = Nothing
            Me._ValorResiduo_ppr_J = Nothing
            Me._DtCalReaj_ppr_J = Nothing
            Me._VlrDescAdiant_ppr_J = Nothing
            Me._VlCorrecaoAtrConf_ppr_J = Nothing
            Me._VlCorrecaoAtr_ppr_J = Nothing
            ' The Cap… caches are reset together with the value caches. A clear therefore leaves
            ' no column of this entity with a cached condition.
            Me._CapCorrecaoAtr_ppr_J = Nothing
            Me._CapJuros_ppr_J = Nothing
            Me._CapCorrecao_ppr_J = Nothing
            Me._CapMulta_ppr_J = Nothing
            Me._CapJurosAtr_ppr_J = Nothing
            Me._CapAcrescimo_ppr_J = Nothing
            Me._CapDesconto_ppr_J = Nothing
            Me._Anexos_ppr_J = Nothing
            Me._CapDescontoAntec_ppr_J = Nothing
            Me._VlJurosParcEmb_ppr_J = Nothing
            Me._VlJurosParcEmbConf_ppr_J = Nothing
            Me._VlCorrecaoEmb_ppr_J = Nothing
            Me._VlCorrecaoEmbConf_ppr_J = Nothing
            Me._CapTaxaBol_ppr_J = Nothing
            Me._VlTaxaBol_ppr_J = Nothing
            Me._VlTaxaBolConf_ppr_J = Nothing
            Me._ValDescontoCusta_ppr_J = Nothing
            Me._ValDescontoCustaConf_ppr_J = Nothing
            Me._CapDescontoCusta_ppr_J = Nothing
            Me._ValDescontoImposto_ppr_J = Nothing
            Me._ValDescontoImpostoConf_ppr_J = Nothing
            Me._DataCad_ppr_J = Nothing
            Me._CapRepasse_ppr_J = Nothing
            Me._NumeroBanco_ppr_J = Nothing
            Me._ContaBanco_ppr_J = Nothing
            Me._TipoSeguro_ppr_J = Nothing
            Me._ValorPrincipalPrice_ppr_J = Nothing
            Me._ValorJurosPrice_ppr_J = Nothing
            Me._CobrarJurosProRataPrimeiroMes_ppr_J = Nothing
            Me._CapDescontoCondicional_ppr_J = Nothing
            Me._ValDescontoCondicional_ppr_J = Nothing
            Me._ValDescontoCondicionalConf_ppr_J = Nothing
            ' After this last reset, every column property goes back to the tear-off on its next
            ' read instead of returning an old condition.
            Me._NumMdrPreferencial_ppr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Key under which the condition is stored in the join parameter's condition
            ' collection.
            Dim COLUMN1 As String

            ' If ColumnParameter is Nothing, CType yields Nothing and reading .Name throws a
            ' NullReferenceException in either branch. This happens before the collection is
            ' looked at.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one. The
                ' unqualified key carries no square brackets.
                COLUMN1 = CType(ColumnParameter, Parameter).Name.Replace("@", "")
            Else
                ' The alias is read from the other clause's join parameter at the moment of
                ' the call. If that alias changes later, this key does not follow it.
                COLUMN1 = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & CType(ColumnParameter, Parameter).Name.Replace("@", "") & "]"
            End If

            ' A column already in the conditions returns the condition added first, and
            ' nothing new is added. A second call for the same column and source clause
            ' therefore never creates a second condition.
            If Me._joinparameter.JoinConditions.ContainsKey(COLUMN1) Then
                ' On a repeat call, the Operand and ColumnParameter passed this time are not
                ' applied. The stored condition keeps the operand and parameter it was created
                ' with. For example, a second call with a non-Equal operand for a key first added
                ' with Equal still returns the Equal condition.
                Return Me._joinparameter.JoinConditions(COLUMN1)
            End If

            ' New conditions are stored under the same key that was checked above, so the
            ' lookup finds them on the next call.
            Dim condition As JoinCondition = New JoinCondition(COLUMN1, ColumnParameter, Nothing, Operand)
            ' Adding the condition here is what makes it part of the generated join.
            Me._joinparameter.AddJoinCondition(condition)
            ' The caller receives the stored instance, so later changes to it reach the join.
            Return condition
        End Function

        ''' <summary>
        ''' The first read asks the tear-off for the condition and keeps it. Later reads return
        ''' that same object, so settings made on it persist across reads. The other column
        ''' properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_ppr() As JoinCondition
            Get
                ' Nothing marks "not yet fetched". Once set, the field is reset only by
                ' ClearJoinConditions.
                If _Num_ppr_J Is Nothing Then
                    _Num_ppr_J = TearOff.Num_ppr
                End If
                ' Same instance on every read, unlike the aggregate properties, which add a
                ' new parameter each time.
                Return _Num_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' This uses the same cache-on-first-read pattern as Num_ppr. The condition comes from the
        ''' tear-off property of the same name, and this clause holds it in _User_ppr_J.
        ''' </summary>
        Public ReadOnly Property User_ppr() As JoinCondition
            Get
                If _User_ppr_J Is Nothing Then
                    ' If no earlier member has read TearOff, this line first builds the tear-off
                    ' through that property and only then asks it for the condition.
                    _User_ppr_J = TearOff.User_ppr
                End If
                Return _User_ppr_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_ppr() As JoinCondition
            Get
                If _NumParcGer_ppr_J Is Nothing Then
                    ' After ClearJoinConditions this field is Nothing again. The next read then
                    ' asks the tear-off anew and keeps whatever it now returns.
                    _NumParcGer_ppr_J = TearOff.NumParcGer_ppr
                End If
                Return _NumParcGer_ppr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ppr() As JoinCondition
            Get
                If _Tipo_ppr_J Is Nothing Then
                    ' Only the field test decides whether the tear-off is asked again. The
                    ' collection is not checked here, so a condition removed from it other than
                    ' through ClearJoinConditions would still be returned.
                    _Tipo_ppr_J = TearOff.Tipo_ppr
                End If
                Return _Tipo_ppr_J
            End Get
        End Property

        Public ReadOnly Property NumParc_ppr() As JoinCondition
            Get
                If _NumParc_ppr_J Is Nothing Then
                    _NumParc_ppr_J = TearOff.NumParc_ppr
                End If
                Return _NumParc_ppr_J
            End Get
        End Property

        Public ReadOnly Property NumProp_ppr() As JoinCondition
            Get
                If _NumProp_ppr_J Is Nothing Then
                    ' Each column has its own cache, so reading NumProp_ppr fills only
                    ' _NumProp_ppr_J and leaves the other key columns' caches untouched.
                    _NumProp_ppr_J = TearOff.NumProp_ppr
                End If
                Return _NumProp_ppr_J
            End Get
        End Property

        Public ReadOnly Property NumReceb_ppr() As JoinCondition
            Get
                If _NumReceb_ppr_J Is Nothing Then
                    _NumReceb_ppr_J = TearOff.NumReceb_ppr
                End If
                Return _NumReceb_ppr_J
            End Get
        End Property

        Public ReadOnly Property Data_ppr() As JoinCondition
            Get
                If _Data_ppr_J Is Nothing Then
                    _Data_ppr_J = TearOff.Data_ppr
                End If
                Return _Data_ppr_J
            End Get
        End Property

        Public ReadOnly Property PorcentVl_ppr() As JoinCondition
            Get
                If _PorcentVl_ppr_J Is Nothing Then
                    _PorcentVl_ppr_J = TearOff.PorcentVl_ppr
                End If
                Return _PorcentVl_ppr_J
            End Get
        End Property

        Public ReadOnly Property Valor_ppr() As JoinCondition
            Get
                If _Valor_ppr_J Is Nothing Then
                    ' Valor_ppr and ValorConf_ppr are cached in separate fields, so reading one
                    ' never fills or replaces the other.
                    _Valor_ppr_J = TearOff.Valor_ppr
                End If
                Return _Valor_ppr_J
            End Get
        End Property

        Public ReadOnly Property ValorConf_ppr() As JoinCondition
            Get
                If _ValorConf_ppr_J Is Nothing Then
                    _ValorConf_ppr_J = TearOff.ValorConf_ppr
                End If
                Return _ValorConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlCorrecao_ppr() As JoinCondition
            Get
                If _VlCorrecao_ppr_J Is Nothing Then
                    ' A caller that keeps the returned condition and the one that reads the
                    ' property later get the same object until ClearJoinConditions runs.
                    _VlCorrecao_ppr_J = TearOff.VlCorrecao_ppr
                End If
                Return _VlCorrecao_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoConf_ppr() As JoinCondition
            Get
                If _VlCorrecaoConf_ppr_J Is Nothing Then
                    _VlCorrecaoConf_ppr_J = TearOff.VlCorrecaoConf_ppr
                End If
                Return _VlCorrecaoConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlMulta_ppr() As JoinCondition
            Get
                If _VlMulta_ppr_J Is Nothing Then
                    _VlMulta_ppr_J = TearOff.VlMulta_ppr
                End If
                Return _VlMulta_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlMultaConf_ppr() As JoinCondition
            Get
                If _VlMultaConf_ppr_J Is Nothing Then
                    _VlMultaConf_ppr_J = TearOff.VlMultaConf_ppr
                End If
                Return _VlMultaConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlJurosParc_ppr() As JoinCondition
            Get
                If _VlJurosParc_ppr_J Is Nothing Then
                    _VlJurosParc_ppr_J = TearOff.VlJurosParc_ppr
                End If
                Return _VlJurosParc_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlJurosParcConf_ppr() As JoinCondition
            Get
                If _VlJurosParcConf_ppr_J Is Nothing Then
                    _VlJurosParcConf_ppr_J = TearOff.VlJurosParcConf_ppr
                End If
                Return _VlJurosParcConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlJuros_ppr() As JoinCondition
            Get
                If _VlJuros_ppr_J Is Nothing Then
                    _VlJuros_ppr_J = TearOff.VlJuros_ppr
                End If
                Return _VlJuros_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlJurosConf_ppr() As JoinCondition
            Get
                If _VlJurosConf_ppr_J Is Nothing Then
                    ' Returning the cached field lets settings made on the condition, such as its
                    ' value, last across reads of this property.
                    _VlJurosConf_ppr_J = TearOff.VlJurosConf_ppr
                End If
                Return _VlJurosConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlDesconto_ppr() As JoinCondition
            Get
                If _VlDesconto_ppr_J Is Nothing Then
                    _VlDesconto_ppr_J = TearOff.VlDesconto_ppr
                End If
                Return _VlDesconto_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlDescontoConf_ppr() As JoinCondition
            Get
                If _VlDescontoConf_ppr_J Is Nothing Then
                    ' The Conf variant goes through its own tear-off property and its own cache,
                    ' just like its value column.
                    _VlDescontoConf_ppr_J = TearOff.VlDescontoConf_ppr
                End If
                Return _VlDescontoConf_ppr_J
            End Get
        End Property

        Public ReadOnly Property VlAcresConf_ppr() As JoinCondition
            Get
                If _VlAcresConf_ppr_J Is Nothing Then
                    ' The property name, the tear-off member and the cache field must all name the
                    ' same column. A mismatch would cache one column's condition under another's
                    ' property.
                    _VlAcresConf_ppr_J = TearOff.VlAcresConf_ppr
                End If
                Return _VlAcresConf_ppr_J
            End Get
        End Property

#End Region

        ''' <summary>
        ''' One cache field per column. Nothing means that column's condition has not been
        ''' requested through this clause yet.
        ''' </summary>
        Private _Num_ppr_J As JoinCondition = Nothing
        ''' <summary>
        ''' Every field below starts as Nothing, which the column properties read as "not yet
        ''' requested through this clause".
        ''' </summary>
        Private _User_ppr_J As JoinCondition = Nothing
        Private _NumParcGer_ppr_J As JoinCondition = Nothing
        Private _Tipo_ppr_J As JoinCondition = Nothing
        Private _NumParc_ppr_J As JoinCondition = Nothing
        Private _NumProp_ppr_J As JoinCondition = Nothing
        Private _NumReceb_ppr_J As JoinCondition = Nothing
        Private _Data_ppr_J As JoinCondition = Nothing
        Private _PorcentVl_ppr_J As JoinCondition = Nothing
        Private _Valor_ppr_J As JoinCondition = Nothing
        Private _ValorConf_ppr_J As JoinCondition = Nothing
        Private _VlCorrecao_ppr_J As JoinCondition = Nothing
        Private _VlCorrecaoConf_ppr_J As JoinCondition = Nothing
        Private _VlMulta_ppr_J As JoinCondition = Nothing
        Private _VlMultaConf_ppr_J As JoinCondition = Nothing
        Private _VlJurosParc_ppr_J As JoinCondition = Nothing
        Private _VlJurosParcConf_ppr_J As JoinCondition = Nothing
        Private _VlJuros_ppr_J As JoinCondition = Nothing
        Private _VlJurosConf_ppr_J As JoinCondition = Nothing
        Private _VlDesconto_ppr_J As JoinCondition = Nothing
        Private _VlDescontoConf_ppr_J As JoinCondition = Nothing
        Private _VlAcresConf_ppr_J As JoinCondition = Nothing
        Private _VlAcres_ppr_J As JoinCondition = Nothing
        Private _Status_ppr_J As JoinCondition = Nothing
        Private _UserDesc_ppr_J As JoinCondition = Nothing
        Private _EParte_ppr_J As JoinCondition = Nothing
        Private _Cap_ppr_J As JoinCondition = Nothing
        Private _ValorResiduo_ppr_J As JoinCondition = Nothing
        Private _DtCalReaj_ppr_J As JoinCondition = Nothing
        Private _VlrDescAdiant_ppr_J As JoinCondition = Nothing
        Private _VlCorrecaoAtrConf_ppr_J As JoinCondition = Nothing
        Private _VlCorrecaoAtr_ppr_J As JoinCondition = Nothing
        Private _CapCorrecaoAtr_ppr_J As JoinCondition = Nothing
        Private _CapJuros_ppr_J As JoinCondition = Nothing
        Private _CapCorrecao_ppr_J As JoinCondition = Nothing
        Private _CapMulta_ppr_J As JoinCondition = Nothing
        Private _CapJurosAtr_ppr_J As JoinCondition = Nothing
        Private _CapAcrescimo_ppr_J As JoinCondition = Nothing
        Private _CapDesconto_ppr_J As JoinCondition = Nothing
        Private _Anexos_ppr_J As JoinCondition = Nothing
        Private _CapDescontoAntec_ppr_J As JoinCondition = Nothing
        Private _VlJurosParcEmb_ppr_J As JoinCondition = Nothing
        Private _VlJurosParcEmbConf_ppr_J As JoinCondition = Nothing
        Private _VlCorrecaoEmb_ppr_J As JoinCondition = Nothing
        Private _VlCorrecaoEmbConf_ppr_J As JoinCondition = Nothing
        Private _CapTaxaBol_ppr_J As JoinCondition = Nothing
        Private _VlTaxaBol_ppr_J As JoinCondition = Nothing
        Private _VlTaxaBolConf_ppr_J As JoinCondition = Nothing
        Private _ValDescontoCusta_ppr_J As JoinCondition = Nothing
        Private _ValDescontoCustaConf_ppr_J As JoinCondition = Nothing
        Private _CapDescontoCusta_ppr_J As JoinCondition = Nothing
        Private _ValDescontoImposto_ppr_J As JoinCondition = Nothing
        Private _ValDescontoImpostoConf_ppr_J As JoinCondition = Nothing
        Private _DataCad_ppr_J As JoinCondition = Nothing
        Private _CapRepasse_ppr_J As JoinCondition = Nothing
        Private _NumeroBanco_ppr_J As JoinCondition = Nothing
        Private _ContaBanco_ppr_J As JoinCondition = Nothing
        Private _TipoSeguro_ppr_J As JoinCondition = Nothing
        Private _ValorPrincipalPrice_ppr_J As JoinCondition = Nothing
        Private _ValorJurosPrice_ppr_J As JoinCondition = Nothing
        Private _CobrarJurosProRataPrimeiroMes_ppr_J As JoinCondition = Nothing
        Private _CapDescontoCondicional_ppr_J As JoinCondition = Nothing
        Private _ValDescontoCondicional_ppr_J As JoinCondition = Nothing
        Private _ValDescontoCondicionalConf_ppr_J As JoinCondition = Nothing
        ''' <summary>
        ''' The fields above and the resets in ClearJoinConditions list the same columns in the same
        ''' order. A field added here without a matching reset would keep its condition across a
        ''' clear.
        ''' </summary>
        Private _NumMdrPreferencial_ppr_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared state for this clause: join conditions and result columns. The tear-off and
        ''' AddJoinCondition both write to it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by the TearOff property. It stays Nothing until that property is
        ''' first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region

#End Region

End Class
