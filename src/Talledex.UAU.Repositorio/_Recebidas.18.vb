' Builds query pieces for a receipts entity out of its column parameters, using two nested
' helpers. The aggregate tear-off turns a column into an AggregateParameter and registers it on
' the owning entity's query as soon as its property is read. The join clause wraps one
' JoinParameter. AddJoinCondition keys conditions by a column expression and reuses an existing
' one. The per-column join properties instead take conditions from a lazily built
' TearOffJoinParameter and cache them in private fields. ClearJoinConditions empties the shared
' condition list and resets those caches together, so a later property read goes back to the
' tear-off rather than returning a removed condition.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

		#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every read of this property, and of each property below in this class, builds a new
            ''' AggregateParameter and adds it to the entity's query before returning it. Reading it
            ''' twice therefore adds the column to the aggregate twice. Keep the returned value in a
            ''' variable when it has to be configured or referenced more than once.
            ''' </summary>
            Public ReadOnly Property CobrarTxAdm_rec() As AggregateParameter
                Get
                    ' The name literal repeats the property name. When a column is renamed, keep
                    ' the literal, the property and the Parameters member in step.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarTxAdm_rec", Parameters.CobrarTxAdm_rec)
                    ' Registration happens inside a getter, so any evaluation changes the query.
                    ' That includes a read whose result is discarded and a debugger watch on the
                    ' property.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets the object that was just passed to AddAggregateParameter. A
                    ' second read of this property does not return it; it creates and registers
                    ' another one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each property works on its own. Reading CobrarTxAdm_rec and then this one calls
            ''' AddAggregateParameter twice, CobrarTxAdm_rec first, so the order in which properties
            ''' are read is the order in which aggregates are registered.
            ''' </summary>
            Public ReadOnly Property CobrarImposto_rec() As AggregateParameter
                Get
                    ' The first argument is a string literal and the second is a member of
                    ' Parameters. The compiler rejects a misspelt Parameters member, but it does
                    ' not catch a typo in the literal.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_rec", Parameters.CobrarImposto_rec)
                    ' _clause._entity leads from the tear-off through its AggregateClause to the
                    ' entity, so the aggregate goes onto the query of the entity that owns that
                    ' clause and no other. If _clause or _entity is Nothing, this line throws
                    ' NullReferenceException and nothing is returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this right after CobrarImposto_rec adds a separate aggregate for each
            ''' column. Earlier registrations are never replaced or merged by a getter.
            ''' </summary>
            Public ReadOnly Property CobrarCorrecao_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobrarCorrecao_rec", Parameters.CobrarCorrecao_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobrarCPMF_rec", Parameters.CobrarCPMF_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RepassarLocador_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RepassarLocador_rec", Parameters.RepassarLocador_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCusta_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_rec", Parameters.ValDescontoCusta_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCustaConf_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCustaConf_rec", Parameters.ValDescontoCustaConf_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_rec", Parameters.CapDescontoCusta_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_rec", Parameters.ValDescontoImposto_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImpostoConf_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImpostoConf_rec", Parameters.ValDescontoImpostoConf_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotParcGrupo_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TotParcGrupo_rec", Parameters.TotParcGrupo_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Rec() As AggregateParameter
                Get
                    ' The literal keeps the capital R of the property name. Visual Basic resolves
                    ' DataCad_Rec and Parameters.DataCad_Rec without regard to case, but the
                    ' string is passed on with its exact casing.
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_Rec", Parameters.DataCad_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtJurosComJuros_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtJurosComJuros_Rec", Parameters.DtJurosComJuros_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obs_rec", Parameters.Obs_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniPeriodoAluguel_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataIniPeriodoAluguel_rec", Parameters.DataIniPeriodoAluguel_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapRepasse_Rec", Parameters.CapRepasse_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Only the name and the Parameters member are set here. Anything else the aggregate
            ''' needs has to be applied to the returned object after the read.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_rec", Parameters.NumeroBanco_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_rec", Parameters.ContaBanco_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPcb_rec", Parameters.NumPcb_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSegJuros_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_rec", Parameters.DataSegJuros_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcSegJuros_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_rec", Parameters.PorcSegJuros_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_rec", Parameters.CarenciaAtraso_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_rec", Parameters.CarenciaAtrasoCorrecao_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRata_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_rec", Parameters.CobrarJurosProRata_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoSeguro_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoSeguro_rec", Parameters.TipoSeguro_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPrincipalPrice_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorPrincipalPrice_rec", Parameters.ValorPrincipalPrice_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorJurosPrice_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorJurosPrice_rec", Parameters.ValorJurosPrice_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_rec", Parameters.CobrarJurosProRataPrimeiroMes_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_rec", Parameters.CapDescontoCondicional_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCondicional_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCondicional_rec", Parameters.ValDescontoCondicional_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCondicionalConf_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCondicionalConf_rec", Parameters.ValDescontoCondicionalConf_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMdrPreferencial_rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMdrPreferencial_rec", Parameters.NumMdrPreferencial_rec)
                    ' This is the last column in the tear-off. A new column follows the same
                    ' pattern: a property here with a matching literal and Parameters member, plus
                    ' a cache field and a reset line in JoinClause.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
    End Class
		#End Region	

    #Region "Join Clause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter passed in is the only state this clause wraps, and every method and
        ''' property below reads or changes it. Two JoinClause objects built on the same
        ''' JoinParameter therefore share join conditions and result columns.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
			' The argument is stored without a Nothing check. With Nothing, construction succeeds,
			' and the first member that reads through _joinparameter throws
			' NullReferenceException.
			Me._joinparameter = JParameter
		End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards. All join properties draw from this one
        ''' TearOffJoinParameter, which is bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
            Get
                ' Check-then-create keeps a single tear-off per clause, so every join property
                ' reads from the same object.
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this clause, so
                    ' it works on the same shared state as the clause's own methods.
                    _tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
                End If

                ' Later reads return the cached object, including after ClearJoinConditions,
                ' because that method does not reset _tearOff.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the wrapped JoinParameter, not on this object, so they
        ''' outlive any particular JoinClause wrapper around it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is passed on as given. Unlike AddJoinCondition, this does not strip "@"
            ' or add alias brackets, so the caller supplies the final form of the name.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This is Public, unlike ClearJoinConditions, so any caller can drop the result columns.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The list lives on the wrapped JoinParameter, so every JoinClause built on that
            ' parameter loses its result columns at once. Conditions are cleared only through
            ' ClearJoinConditions.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only this class and its subclasses can empty the condition list. Result
        ''' columns added through AddResultColumn are not touched here.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The list is emptied before the caches are reset, so when the method returns, no
            ' cached field points at a removed condition. When the list is already empty, the call
            ' still resets every field.
            Me._joinparameter.JoinConditions.Clear()
            ' Only this clause's fields are reset. Another JoinClause wrapping the same
            ' JoinParameter keeps its cached conditions even though the shared list no longer
            ' holds them.
            Me._Empresa_rec_J = Nothing
            Me._NumVend_Rec_J = Nothing
            Me._Obra_Rec_J = Nothing
            Me._NumParc_Rec_J = Nothing
            Me._ParcType_Rec_J = Nothing
            Me._Tipo_Rec_J = Nothing
            Me._NumParcGer_Rec_J = Nothing
            Me._NumReceb_Rec_J = Nothing
            Me._Data_Rec_J = Nothing
            Me._PorcentVl_Rec_J = Nothing
            Me._Valor_Rec_J = Nothing
            Me._ValorConf_Rec_J = Nothing
            Me._VlCorrecao_Rec_J = Nothing
            Me._VlCorrecaoConf_Rec_J = Nothing
            Me._VlMulta_Rec_J = Nothing
            Me._VlMultaConf_Rec_J = Nothing
            Me._VlJurosParc_Rec_J = Nothing
            Me._VlJurosParcConf_Rec_J = Nothing
            Me._VlJuros_Rec_J = Nothing
            Me._VlJurosConf_Rec_J = Nothing
            Me._VlDesconto_Rec_J = Nothing
            Me._VlDescontoConf_Rec_J = Nothing
            Me._VlAcresConf_Rec_J = Nothing
            Me._VlAcres_Rec_J = Nothing
            Me._Status_Rec_J = Nothing
            Me._User_Rec_J = Nothing
            Me._UserDesc_Rec_J = Nothing
            Me._OrigParc_Rec_J = Nothing
            Me._DataVenci_Rec_J = Nothing
            Me._Cliente_Rec_J = Nothing
            Me._EParte_Rec_J = Nothing
            Me._JurosParc_Rec_J = Nothing
            Me._ComoParc_Rec_J = Nothing
            Me._IdxReaj_Rec_J = Nothing
            Me._AmortParc_Rec_J = Nothing
            Me._BegEndParc_Rec_J = Nothing
            Me._DtIdxParc_Rec_J = Nothing
            Me._DtJurParc_Rec_J = Nothing
            Me._Cap_Rec_J = Nothing
            Me._TotParc_Rec_J = Nothing
            Me._DtParc_Rec_J = Nothing
            Me._ValorResiduo_Rec_J = Nothing
            Me._GrupoIdx_Rec_J = Nothing
            Me._GrupoParc_Rec_J = Nothing
            Me._DtCalReaj_Rec_J = Nothing
            Me._VlrDescAdiant_Rec_J = Nothing
            Me._VlCorrecaoAtrConf_Rec_J = Nothing
            Me._VlCorrecaoAtr_Rec_J = Nothing
            Me._CapCorrecaoAtr_Rec_J = Nothing
            Me._CapJuros_Rec_J = Nothing
            Me._CapCorrecao_Rec_J = Nothing
            Me._CapMulta_Rec_J = Nothing
            Me._CapJurosAtr_Rec_J = Nothing
            Me._CapAcrescimo_Rec_J = Nothing
            Me._CapDesconto_Rec_J = Nothing
            Me._Anexos_Rec_J = Nothing
            Me._CapDescontoAntec_Rec_J = Nothing
            Me._VlJurosParcEmb_Rec_J = Nothing
            Me._VlJurosParcEmbConf_Rec_J = Nothing
            Me._VlCorrecaoEmb_Rec_J = Nothing
            Me._VlCorrecaoEmbConf_Rec_J = Nothing
            Me._CapTaxaBol_Rec_J = Nothing
            Me._VlTaxaBol_Rec_J = Nothing
            Me._VlTaxaBolConf_Rec_J = Nothing
            Me._NumCtp_Rec_J = Nothing
            Me._OrigemCusta_Rec_J = Nothing
            Me._CobrarMulta_rec_J = Nothing
            Me._CobrarJurosAtr_rec_J = Nothing
            Me._CobrarTxAdm_rec_J = Nothing
            Me._CobrarImposto_rec_J = Nothing
            Me._CobrarCorrecao_rec_J = Nothing
            Me._CobrarCPMF_rec_J = Nothing
            Me._RepassarLocador_rec_J = Nothing
            Me._ValDescontoCusta_rec_J = Nothing
            Me._ValDescontoCustaConf_rec_J = Nothing
            Me._CapDescontoCusta_rec_J = Nothing
            Me._ValDescontoImposto_rec_J = Nothing
            Me._ValDescontoImpostoConf_rec_J = Nothing
            Me._TotParcGrupo_rec_J = Nothing
            Me._DataCad_Rec_J = Nothing
            Me._DtJurosComJuros_Rec_J = Nothing
            Me._Obs_rec_J = Nothing
            Me._DataIniPeriodoAluguel_rec_J = Nothing
            Me._CapRepasse_Rec_J = Nothing
            Me._NumeroBanco_rec_J = Nothing
            Me._ContaBanco_rec_J = Nothing
            Me._NumPcb_rec_J = Nothing
            Me._DataSegJuros_rec_J = Nothing
            Me._PorcSegJuros_rec_J = Nothing
            Me._CarenciaAtraso_rec_J = Nothing
            Me._CarenciaAtrasoCorrecao_rec_J = Nothing
            Me._CobrarJurosProRata_rec_J = Nothing
            Me._TipoSeguro_rec_J = Nothing
            Me._ValorPrincipalPrice_rec_J = Nothing
            Me._ValorJurosPrice_rec_J = Nothing
            Me._CobrarJurosProRataPrimeiroMes_rec_J = Nothing
            Me._CapDescontoCondicional_rec_J = Nothing
            Me._ValDescontoCondicional_rec_J = Nothing
            Me._ValDescontoCondicionalConf_rec_J = Nothing
            ' The resets follow the same order as the field declarations. That makes it easy to
            ' check that a newly added column has both a field and a reset line.
            Me._NumMdrPreferencial_rec_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition keyed by the left-hand column expression, creating and registering
        ''' it when absent. ColumnParameter must not be Nothing, because its Name is read on both
        ''' branches.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Both branches below assign this before it is returned.
            Dim condition As JoinCondition

            ' Every "@" in the parameter name is removed, not only a leading one. For example,
            ' "@Empresa_rec" becomes "Empresa_rec".
            Dim FromColumnExpression As String
            ' With no source clause the expression is the bare column name with no alias. With a
            ' source clause it is bracketed under that clause's alias: alias "R" and parameter
            ' "@Valor_Rec" give "[R].[Valor_Rec]".
            If FromJoinClause Is Nothing Then
                ' For example, a parameter named "@Obra_Rec" gives the key "Obra_Rec", and a
                ' parameter named "Obra_Rec" gives the same key.
                FromColumnExpression = "" & ColumnParameter.Name.Replace("@", "") & ""
            Else
                ' The private field of FromJoinClause is reachable because it belongs to the same
                ' class. The alias is read at call time, so changing JoinedAlias later does not
                ' rewrite keys that are already stored.
                FromColumnExpression = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
            End If

            ' The column expression is the dictionary key. A repeated call for the same source
            ' column returns the condition created first, keeps its original ColumnParameter and
            ' adds no duplicate. A call with FromJoinClause and one without it produce different
            ' keys for the same column, and so two separate conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(FromColumnExpression) Then
                ' The stored condition comes back unchanged, and the Operand of a later call is
                ' ignored. A first call with Equal and a second call with another operand both
                ' return the Equal condition.
                condition = Me._joinparameter.JoinConditions(FromColumnExpression)
            Else
                ' Operand is the caller's value, or Equal when the argument is omitted.
                condition = New JoinCondition(FromColumnExpression, ColumnParameter, Nothing, Operand)
                ' The reuse check above only finds this condition on a later call if it ends up in
                ' JoinConditions under FromColumnExpression.
                Me._joinparameter.AddJoinCondition(condition)
            End If

            ' Both paths return a condition held by the shared JoinParameter, so every clause
            ' wrapping that parameter sees it.
            Return condition
        End Function

            ''' <summary>
            ''' The condition is cached after the first read, so later reads return the same
            ''' JoinCondition object that TearOff handed out the first time. Each join property
            ''' below follows this pattern with its own field.
            ''' </summary>
            Public ReadOnly Property Empresa_rec() As JoinCondition
                Get
                    ' Nothing is the only sign of an empty cache. If TearOff.Empresa_rec ever
                    ' returned Nothing, the tear-off would be asked again on every read.
                    If _Empresa_rec_J Is Nothing Then
                        ' Reading TearOff here builds the tear-off on first use, so the first join
                        ' property read also creates it.
                        _Empresa_rec_J = TearOff.Empresa_rec
                    End If
                    Return _Empresa_rec_J
                End Get
            End Property

            ''' <summary>
            ''' Each getter must read and write its own field. A property paired with another
            ''' column's field would return that column's condition.
            ''' </summary>
            Public ReadOnly Property NumVend_Rec() As JoinCondition
                Get
                    If _NumVend_Rec_J  Is Nothing Then
                        _NumVend_Rec_J  = TearOff.NumVend_Rec 
                    End If
                    Return _NumVend_Rec_J 
                End Get
            End Property

            Public ReadOnly Property Obra_Rec() As JoinCondition
                Get
                    If _Obra_Rec_J  Is Nothing Then
                        _Obra_Rec_J  = TearOff.Obra_Rec 
                    End If
                    Return _Obra_Rec_J 
                End Get
            End Property

            Public ReadOnly Property NumParc_Rec() As JoinCondition
                Get
                    If _NumParc_Rec_J  Is Nothing Then
                        _NumParc_Rec_J  = TearOff.NumParc_Rec 
                    End If
                    Return _NumParc_Rec_J 
                End Get
            End Property

            Public ReadOnly Property ParcType_Rec() As JoinCondition
                Get
                    If _ParcType_Rec_J  Is Nothing Then
                        _ParcType_Rec_J  = TearOff.ParcType_Rec 
                    End If
                    Return _ParcType_Rec_J 
                End Get
            End Property

            Public ReadOnly Property Tipo_Rec() As JoinCondition
                Get
                    If _Tipo_Rec_J  Is Nothing Then
                        _Tipo_Rec_J  = TearOff.Tipo_Rec 
                    End If
                    Return _Tipo_Rec_J 
                End Get
            End Property

            ''' <summary>
            ''' NumParcGer_Rec and NumParc_Rec share a prefix but have separate fields. When a
            ''' getter is copied, both the field and the TearOff member have to be renamed.
            ''' </summary>
            Public ReadOnly Property NumParcGer_Rec() As JoinCondition
                Get
                    If _NumParcGer_Rec_J  Is Nothing Then
                        _NumParcGer_Rec_J  = TearOff.NumParcGer_Rec 
                    End If
                    Return _NumParcGer_Rec_J 
                End Get
            End Property

            Public ReadOnly Property NumReceb_Rec() As JoinCondition
                Get
                    If _NumReceb_Rec_J  Is Nothing Then
                        _NumReceb_Rec_J  = TearOff.NumReceb_Rec 
                    End If
                    Return _NumReceb_Rec_J 
                End Get
            End Property

            ''' <summary>
            ''' After ClearJoinConditions this field is Nothing again, and the next read returns
            ''' whatever TearOff.Data_Rec gives at that time.
            ''' </summary>
            Public ReadOnly Property Data_Rec() As JoinCondition
                Get
                    If _Data_Rec_J  Is Nothing Then
                        _Data_Rec_J  = TearOff.Data_Rec 
                    End If
                    Return _Data_Rec_J 
                End Get
            End Property

            Public ReadOnly Property PorcentVl_Rec() As JoinCondition
                Get
                    If _PorcentVl_Rec_J  Is Nothing Then
                        _PorcentVl_Rec_J  = TearOff.PorcentVl_Rec 
                    End If
                    Return _PorcentVl_Rec_J 
                End Get
            End Property

            ''' <summary>
            ''' The Is Nothing test means JoinCondition is a reference type. Repeated reads
            ''' therefore return one object, and settings made through one read are visible through
            ''' the next.
            ''' </summary>
            Public ReadOnly Property Valor_Rec() As JoinCondition
                Get
                    If _Valor_Rec_J  Is Nothing Then
                        _Valor_Rec_J  = TearOff.Valor_Rec 
                    End If
                    Return _Valor_Rec_J 
                End Get
            End Property

			''' <summary>
			''' One cache slot per column. Nothing means the condition for that column has not been
			''' requested yet.
			''' </summary>
			Private _Empresa_rec_J As JoinCondition = Nothing
			''' <summary>
			''' Placement after the properties does not matter in a Visual Basic class. Each field
			''' starts as Nothing when the clause is constructed.
			''' </summary>
			Private _NumVend_Rec_J As JoinCondition = Nothing
			Private _Obra_Rec_J As JoinCondition = Nothing
			Private _NumParc_Rec_J As JoinCondition = Nothing
			Private _ParcType_Rec_J As JoinCondition = Nothing
			Private _Tipo_Rec_J As JoinCondition = Nothing
			Private _NumParcGer_Rec_J As JoinCondition = Nothing
			Private _NumReceb_Rec_J As JoinCondition = Nothing
			Private _Data_Rec_J As JoinCondition = Nothing
			Private _PorcentVl_Rec_J As JoinCondition = Nothing
			Private _Valor_Rec_J As JoinCondition = Nothing
			Private _ValorConf_Rec_J As JoinCondition = Nothing
			Private _VlCorrecao_Rec_J As JoinCondition = Nothing
			Private _VlCorrecaoConf_Rec_J As JoinCondition = Nothing
			Private _VlMulta_Rec_J As JoinCondition = Nothing
			Private _VlMultaConf_Rec_J As JoinCondition = Nothing
			Private _VlJurosParc_Rec_J As JoinCondition = Nothing
			Private _VlJurosParcConf_Rec_J As JoinCondition = Nothing
			Private _VlJuros_Rec_J As JoinCondition = Nothing
			Private _VlJurosConf_Rec_J As JoinCondition = Nothing
			Private _VlDesconto_Rec_J As JoinCondition = Nothing
			Private _VlDescontoConf_Rec_J As JoinCondition = Nothing
			Private _VlAcresConf_Rec_J As JoinCondition = Nothing
			Private _VlAcres_Rec_J As JoinCondition = Nothing
			Private _Status_Rec_J As JoinCondition = Nothing
			Private _User_Rec_J As JoinCondition = Nothing
			Private _UserDesc_Rec_J As JoinCondition = Nothing
			Private _OrigParc_Rec_J As JoinCondition = Nothing
			Private _DataVenci_Rec_J As JoinCondition = Nothing
			Private _Cliente_Rec_J As JoinCondition = Nothing
			Private _EParte_Rec_J As JoinCondition = Nothing
			Private _JurosParc_Rec_J As JoinCondition = Nothing
			Private _ComoParc_Rec_J As JoinCondition = Nothing
			Private _IdxReaj_Rec_J As JoinCondition = Nothing
			Private _AmortParc_Rec_J As JoinCondition = Nothing
			Private _BegEndParc_Rec_J As JoinCondition = Nothing
			Private _DtIdxParc_Rec_J As JoinCondition = Nothing
			Private _DtJurParc_Rec_J As JoinCondition = Nothing
			Private _Cap_Rec_J As JoinCondition = Nothing
			Private _TotParc_Rec_J As JoinCondition = Nothing
			Private _DtParc_Rec_J As JoinCondition = Nothing
			Private _ValorResiduo_Rec_J As JoinCondition = Nothing
			Private _GrupoIdx_Rec_J As JoinCondition = Nothing
			Private _GrupoParc_Rec_J As JoinCondition = Nothing
			Private _DtCalReaj_Rec_J As JoinCondition = Nothing
			Private _VlrDescAdiant_Rec_J As JoinCondition = Nothing
			Private _VlCorrecaoAtrConf_Rec_J As JoinCondition = Nothing
			Private _VlCorrecaoAtr_Rec_J As JoinCondition = Nothing
			Private _CapCorrecaoAtr_Rec_J As JoinCondition = Nothing
			Private _CapJuros_Rec_J As JoinCondition = Nothing
			Private _CapCorrecao_Rec_J As JoinCondition = Nothing
			Private _CapMulta_Rec_J As JoinCondition = Nothing
			Private _CapJurosAtr_Rec_J As JoinCondition = Nothing
			Private _CapAcrescimo_Rec_J As JoinCondition = Nothing
			Private _CapDesconto_Rec_J As JoinCondition = Nothing
			Private _Anexos_Rec_J As JoinCondition = Nothing
			Private _CapDescontoAntec_Rec_J As JoinCondition = Nothing
			Private _VlJurosParcEmb_Rec_J As JoinCondition = Nothing
			Private _VlJurosParcEmbConf_Rec_J As JoinCondition = Nothing
			Private _VlCorrecaoEmb_Rec_J As JoinCondition = Nothing
			Private _VlCorrecaoEmbConf_Rec_J As JoinCondition = Nothing
			Private _CapTaxaBol_Rec_J As JoinCondition = Nothing
			Private _VlTaxaBol_Rec_J As JoinCondition = Nothing
			Private _VlTaxaBolConf_Rec_J As JoinCondition = Nothing
			Private _NumCtp_Rec_J As JoinCondition = Nothing
			Private _OrigemCusta_Rec_J As JoinCondition = Nothing
			''' <summary>
			''' From here the suffixes switch between "_rec_J" and "_Rec_J", following the column
			''' names. Visual Basic ignores identifier case, so the mixed spelling does not affect
			''' how the getters and ClearJoinConditions bind to these fields.
			''' </summary>
			Private _CobrarMulta_rec_J As JoinCondition = Nothing
			Private _CobrarJurosAtr_rec_J As JoinCondition = Nothing
			Private _CobrarTxAdm_rec_J As JoinCondition = Nothing
			Private _CobrarImposto_rec_J As JoinCondition = Nothing
			Private _CobrarCorrecao_rec_J As JoinCondition = Nothing
			Private _CobrarCPMF_rec_J As JoinCondition = Nothing
			Private _RepassarLocador_rec_J As JoinCondition = Nothing
			Private _ValDescontoCusta_rec_J As JoinCondition = Nothing
			Private _ValDescontoCustaConf_rec_J As JoinCondition = Nothing
			Private _CapDescontoCusta_rec_J As JoinCondition = Nothing
			Private _ValDescontoImposto_rec_J As JoinCondition = Nothing
			Private _ValDescontoImpostoConf_rec_J As JoinCondition = Nothing
			Private _TotParcGrupo_rec_J As JoinCondition = Nothing
			Private _DataCad_Rec_J As JoinCondition = Nothing
			Private _DtJurosComJuros_Rec_J As JoinCondition = Nothing
			Private _Obs_rec_J As JoinCondition = Nothing
			Private _DataIniPeriodoAluguel_rec_J As JoinCondition = Nothing
			Private _CapRepasse_Rec_J As JoinCondition = Nothing
			Private _NumeroBanco_rec_J As JoinCondition = Nothing
			Private _ContaBanco_rec_J As JoinCondition = Nothing
			Private _NumPcb_rec_J As JoinCondition = Nothing
			Private _DataSegJuros_rec_J As JoinCondition = Nothing
			Private _PorcSegJuros_rec_J As JoinCondition = Nothing
			Private _CarenciaAtraso_rec_J As JoinCondition = Nothing
			Private _CarenciaAtrasoCorrecao_rec_J As JoinCondition = Nothing
			Private _CobrarJurosProRata_rec_J As JoinCondition = Nothing
			Private _TipoSeguro_rec_J As JoinCondition = Nothing
			Private _ValorPrincipalPrice_rec_J As JoinCondition = Nothing
			Private _ValorJurosPrice_rec_J As JoinCondition = Nothing
			Private _CobrarJurosProRataPrimeiroMes_rec_J As JoinCondition = Nothing
			Private _CapDescontoCondicional_rec_J As JoinCondition = Nothing
			Private _ValDescontoCondicional_rec_J As JoinCondition = Nothing
			Private _ValDescontoCondicionalConf_rec_J As JoinCondition = Nothing
			''' <summary>
			''' This is the last cache slot. A field and its reset line in ClearJoinConditions have
			''' to be added or removed together, or a clear would leave a stale condition cached
			''' here.
			''' </summary>
			Private _NumMdrPreferencial_rec_J As JoinCondition = Nothing
    ''' <summary>
    ''' Assigned by the constructor. The tear-off and all delegating methods work on this same
    ''' instance.
    ''' </summary>
    Private _joinparameter as JoinParameter
    ''' <summary>
    ''' Stays Nothing until TearOff is first read.
    ''' </summary>
    Private _tearOff As JoinClause.TearOffJoinParameter
    End Class
    #End Region	

End Class
