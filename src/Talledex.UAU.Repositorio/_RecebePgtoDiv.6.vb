' Builds equality filters for queries on the _RecebePgtoDiv entity, one possible condition per
' column. A WhereClause hands out a WhereParameter for each column. On the first read, the
' property asks a shared TearOffWhereParameter to create the parameter, register it with the
' owning entity's Query under the entity's QuerySource, and return it. The WhereClause then caches
' that object in a private field, so later reads return the same instance without registering
' again. WhereClauseReset drops every cached parameter and flushes the query's where parameters,
' so the next read of any column property starts a fresh registration against the same entity.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _RecebePgtoDiv
	Inherits SqlClientEntity
	
#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Binds the tear-off to its WhereClause. Every property below reaches the entity
			''' through this clause's private _entity field, which a nested class is allowed to
			''' read. If the clause was built with Nothing as its entity, reading any property here
			''' throws a NullReferenceException when it touches Query.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates a new equality condition on Empresa_Rpd and registers it before
			''' returning it. Unlike the cached WhereClause property of the same name, nothing is
			''' remembered here. Reading TearOff.Empresa_Rpd twice therefore calls AddWhereParemeter
			''' twice and hands the query two separate conditions on this column.
			''' </summary>
			Public ReadOnly Property Empresa_Rpd() As WhereParameter
				Get
					' The first argument is the column name as a literal string, the second is the
					' matching entry from Parameters, and the operand is fixed to Equal, so every
					' condition built here starts as an equality test.
					Dim where As WhereParameter = New WhereParameter("Empresa_Rpd", Parameters.Empresa_Rpd, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading the property
					' changes the entity's query. QuerySource is passed so the condition is filed
					' under the entity's own source rather than a separate one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller receives the very object that was passed to AddWhereParemeter,
					' not a separate copy made here.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create-register-return sequence for NumReceb_Rpd. The cached WhereClause
			''' property calls this getter only when its field is Nothing, which is what keeps the
			''' condition from being added twice through that route.
			''' </summary>
			Public ReadOnly Property NumReceb_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumReceb_Rpd", Parameters.NumReceb_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds the TipoRpg_Rpd condition. Reading it in a loop adds one registration per
			''' iteration, because this getter keeps no state of its own.
			''' </summary>
			Public ReadOnly Property TipoRpg_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoRpg_Rpd", Parameters.TipoRpg_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the NumCont_Rpd condition. Only the _clause back reference is
			''' read here; the parameter object itself is stored nowhere in the tear-off.
			''' </summary>
			Public ReadOnly Property NumCont_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCont_Rpd", Parameters.NumCont_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the NumParc_Rpd condition. As with the other tear-off getters,
			''' the query is modified before the value is returned, even if the caller discards the
			''' result.
			''' </summary>
			Public ReadOnly Property NumParc_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParc_Rpd", Parameters.NumParc_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the NumVend_Rpd condition, using the column string and
			''' Parameters entry of the same name.
			''' </summary>
			Public ReadOnly Property NumVend_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumVend_Rpd", Parameters.NumVend_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the Obra_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property Obra_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_Rpd", Parameters.Obra_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the ParcType_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property ParcType_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ParcType_Rpd", Parameters.ParcType_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the Tipo_Rpd condition. Its column string is distinct from
			''' TipoRpg_Rpd above, so the two produce separate conditions.
			''' </summary>
			Public ReadOnly Property Tipo_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_Rpd", Parameters.Tipo_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the NumParcGer_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property NumParcGer_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGer_Rpd", Parameters.NumParcGer_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentValor_Rpd condition. The Equal operand applies here
			''' as for every other column.
			''' </summary>
			Public ReadOnly Property PercentValor_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentValor_Rpd", Parameters.PercentValor_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentPrinc_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property PercentPrinc_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentPrinc_Rpd", Parameters.PercentPrinc_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentCorr_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property PercentCorr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorr_Rpd", Parameters.PercentCorr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentJurComp_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property PercentJurComp_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurComp_Rpd", Parameters.PercentJurComp_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentJurAtr_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property PercentJurAtr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurAtr_Rpd", Parameters.PercentJurAtr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers the PercentMultaAtr_Rpd condition on each read.
			''' </summary>
			Public ReadOnly Property PercentMultaAtr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentMultaAtr_Rpd", Parameters.PercentMultaAtr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor. It is the sole route from these getters to the entity's
			''' Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

        ''' <summary>
        ''' Lazy cache. The first read finds _Empresa_Rpd_W as Nothing, calls TearOff.Empresa_Rpd
        ''' (which registers one condition), and stores the result. A second read skips the branch
        ''' and returns the stored object, so the query still holds one Empresa_Rpd condition. After
        ''' WhereClauseReset the field is Nothing again, and the next read registers a new one.
        ''' </summary>
        Public ReadOnly Property Empresa_Rpd() As WhereParameter 
            Get
                ' A Nothing test is used instead of a separate flag. The field starts as Nothing
                ' and is set back to Nothing only by WhereClauseReset, so Nothing means the column
                ' has not been registered through this clause since then.
                If _Empresa_Rpd_W Is Nothing Then
                    _Empresa_Rpd_W = TearOff.Empresa_Rpd
                End If
                Return _Empresa_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading NumReceb_Rpd three times makes exactly one call to
        ''' TearOff.NumReceb_Rpd, on the first read, and the query is given one condition.
        ''' </summary>
        Public ReadOnly Property NumReceb_Rpd() As WhereParameter 
            Get
                If _NumReceb_Rpd_W Is Nothing Then
                    _NumReceb_Rpd_W = TearOff.NumReceb_Rpd
                End If
                Return _NumReceb_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading TipoRpg_Rpd and then NumCont_Rpd registers two conditions, one per
        ''' column, in that order. Reading TipoRpg_Rpd again afterwards adds nothing.
        ''' </summary>
        Public ReadOnly Property TipoRpg_Rpd() As WhereParameter 
            Get
                If _TipoRpg_Rpd_W Is Nothing Then
                    _TipoRpg_Rpd_W = TearOff.TipoRpg_Rpd
                End If
                Return _TipoRpg_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumCont_Rpd condition. Mixing this property with direct TearOff.NumCont_Rpd reads
        ''' bypasses the cache, and each direct read still adds its own registration.
        ''' </summary>
        Public ReadOnly Property NumCont_Rpd() As WhereParameter 
            Get
                If _NumCont_Rpd_W Is Nothing Then
                    _NumCont_Rpd_W = TearOff.NumCont_Rpd
                End If
                Return _NumCont_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumParc_Rpd condition, created on the first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property NumParc_Rpd() As WhereParameter 
            Get
                If _NumParc_Rpd_W Is Nothing Then
                    _NumParc_Rpd_W = TearOff.NumParc_Rpd
                End If
                Return _NumParc_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumVend_Rpd condition, created on the first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property NumVend_Rpd() As WhereParameter 
            Get
                If _NumVend_Rpd_W Is Nothing Then
                    _NumVend_Rpd_W = TearOff.NumVend_Rpd
                End If
                Return _NumVend_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_Rpd condition. It is independent of ObraFiscal_Rpd, which has its own field
        ''' and its own registration.
        ''' </summary>
        Public ReadOnly Property Obra_Rpd() As WhereParameter 
            Get
                If _Obra_Rpd_W Is Nothing Then
                    _Obra_Rpd_W = TearOff.Obra_Rpd
                End If
                Return _Obra_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ParcType_Rpd condition, created on the first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property ParcType_Rpd() As WhereParameter 
            Get
                If _ParcType_Rpd_W Is Nothing Then
                    _ParcType_Rpd_W = TearOff.ParcType_Rpd
                End If
                Return _ParcType_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Tipo_Rpd condition, created on the first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property Tipo_Rpd() As WhereParameter 
            Get
                If _Tipo_Rpd_W Is Nothing Then
                    _Tipo_Rpd_W = TearOff.Tipo_Rpd
                End If
                Return _Tipo_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumParcGer_Rpd condition, created on the first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property NumParcGer_Rpd() As WhereParameter 
            Get
                If _NumParcGer_Rpd_W Is Nothing Then
                    _NumParcGer_Rpd_W = TearOff.NumParcGer_Rpd
                End If
                Return _NumParcGer_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PercentValor_Rpd condition, created on the first read after construction or
        ''' reset.
        ''' </summary>
        Public ReadOnly Property PercentValor_Rpd() As WhereParameter 
            Get
                If _PercentValor_Rpd_W Is Nothing Then
                    _PercentValor_Rpd_W = TearOff.PercentValor_Rpd
                End If
                Return _PercentValor_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentPrinc_Rpd() As WhereParameter 
            Get
                If _PercentPrinc_Rpd_W Is Nothing Then
                    _PercentPrinc_Rpd_W = TearOff.PercentPrinc_Rpd
                End If
                Return _PercentPrinc_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentCorr_Rpd() As WhereParameter 
            Get
                If _PercentCorr_Rpd_W Is Nothing Then
                    _PercentCorr_Rpd_W = TearOff.PercentCorr_Rpd
                End If
                Return _PercentCorr_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentJurComp_Rpd() As WhereParameter 
            Get
                If _PercentJurComp_Rpd_W Is Nothing Then
                    _PercentJurComp_Rpd_W = TearOff.PercentJurComp_Rpd
                End If
                Return _PercentJurComp_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentJurAtr_Rpd() As WhereParameter 
            Get
                If _PercentJurAtr_Rpd_W Is Nothing Then
                    _PercentJurAtr_Rpd_W = TearOff.PercentJurAtr_Rpd
                End If
                Return _PercentJurAtr_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentMultaAtr_Rpd() As WhereParameter 
            Get
                If _PercentMultaAtr_Rpd_W Is Nothing Then
                    _PercentMultaAtr_Rpd_W = TearOff.PercentMultaAtr_Rpd
                End If
                Return _PercentMultaAtr_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' PercentAcres_Rpd uses the same cache-then-tear-off pattern. Its condition exists in the
        ''' query only once this property has been read after construction or reset.
        ''' </summary>
        Public ReadOnly Property PercentAcres_Rpd() As WhereParameter 
            Get
                If _PercentAcres_Rpd_W Is Nothing Then
                    _PercentAcres_Rpd_W = TearOff.PercentAcres_Rpd
                End If
                Return _PercentAcres_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentDesc_Rpd() As WhereParameter 
            Get
                If _PercentDesc_Rpd_W Is Nothing Then
                    _PercentDesc_Rpd_W = TearOff.PercentDesc_Rpd
                End If
                Return _PercentDesc_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Cap_Rpd condition. Its field and registration are separate from the other Cap
        ''' columns such as CapJuros_Rpd.
        ''' </summary>
        Public ReadOnly Property Cap_Rpd() As WhereParameter 
            Get
                If _Cap_Rpd_W Is Nothing Then
                    _Cap_Rpd_W = TearOff.Cap_Rpd
                End If
                Return _Cap_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentCorrAtr_Rpd() As WhereParameter 
            Get
                If _PercentCorrAtr_Rpd_W Is Nothing Then
                    _PercentCorrAtr_Rpd_W = TearOff.PercentCorrAtr_Rpd
                End If
                Return _PercentCorrAtr_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Rpd() As WhereParameter 
            Get
                If _CapCorrecaoAtr_Rpd_W Is Nothing Then
                    _CapCorrecaoAtr_Rpd_W = TearOff.CapCorrecaoAtr_Rpd
                End If
                Return _CapCorrecaoAtr_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapJuros_Rpd() As WhereParameter 
            Get
                If _CapJuros_Rpd_W Is Nothing Then
                    _CapJuros_Rpd_W = TearOff.CapJuros_Rpd
                End If
                Return _CapJuros_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_Rpd() As WhereParameter 
            Get
                If _CapCorrecao_Rpd_W Is Nothing Then
                    _CapCorrecao_Rpd_W = TearOff.CapCorrecao_Rpd
                End If
                Return _CapCorrecao_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapMulta_Rpd() As WhereParameter 
            Get
                If _CapMulta_Rpd_W Is Nothing Then
                    _CapMulta_Rpd_W = TearOff.CapMulta_Rpd
                End If
                Return _CapMulta_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Rpd() As WhereParameter 
            Get
                If _CapJurosAtr_Rpd_W Is Nothing Then
                    _CapJurosAtr_Rpd_W = TearOff.CapJurosAtr_Rpd
                End If
                Return _CapJurosAtr_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Rpd() As WhereParameter 
            Get
                If _CapAcrescimo_Rpd_W Is Nothing Then
                    _CapAcrescimo_Rpd_W = TearOff.CapAcrescimo_Rpd
                End If
                Return _CapAcrescimo_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Rpd() As WhereParameter 
            Get
                If _CapDesconto_Rpd_W Is Nothing Then
                    _CapDesconto_Rpd_W = TearOff.CapDesconto_Rpd
                End If
                Return _CapDesconto_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PercentDescAntec_Rpd condition, registered only on first access.
        ''' </summary>
        Public ReadOnly Property PercentDescAntec_Rpd() As WhereParameter 
            Get
                If _PercentDescAntec_Rpd_W Is Nothing Then
                    _PercentDescAntec_Rpd_W = TearOff.PercentDescAntec_Rpd
                End If
                Return _PercentDescAntec_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Rpd() As WhereParameter 
            Get
                If _CapDescontoAntec_Rpd_W Is Nothing Then
                    _CapDescontoAntec_Rpd_W = TearOff.CapDescontoAntec_Rpd
                End If
                Return _CapDescontoAntec_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentJurCompEmb_Rpd() As WhereParameter 
            Get
                If _PercentJurCompEmb_Rpd_W Is Nothing Then
                    _PercentJurCompEmb_Rpd_W = TearOff.PercentJurCompEmb_Rpd
                End If
                Return _PercentJurCompEmb_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentCorrEmb_Rpd() As WhereParameter 
            Get
                If _PercentCorrEmb_Rpd_W Is Nothing Then
                    _PercentCorrEmb_Rpd_W = TearOff.PercentCorrEmb_Rpd
                End If
                Return _PercentCorrEmb_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentTaxaBol_Rpd() As WhereParameter 
            Get
                If _PercentTaxaBol_Rpd_W Is Nothing Then
                    _PercentTaxaBol_Rpd_W = TearOff.PercentTaxaBol_Rpd
                End If
                Return _PercentTaxaBol_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_Rpd() As WhereParameter 
            Get
                If _CapTaxaBol_Rpd_W Is Nothing Then
                    _CapTaxaBol_Rpd_W = TearOff.CapTaxaBol_Rpd
                End If
                Return _CapTaxaBol_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ObraFiscal_Rpd condition. Selecting both this and Obra_Rpd yields two equality
        ''' conditions on two columns.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_Rpd() As WhereParameter 
            Get
                If _ObraFiscal_Rpd_W Is Nothing Then
                    _ObraFiscal_Rpd_W = TearOff.ObraFiscal_Rpd
                End If
                Return _ObraFiscal_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentDescontoCusta_Rpd() As WhereParameter 
            Get
                If _PercentDescontoCusta_Rpd_W Is Nothing Then
                    _PercentDescontoCusta_Rpd_W = TearOff.PercentDescontoCusta_Rpd
                End If
                Return _PercentDescontoCusta_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_Rpd() As WhereParameter 
            Get
                If _CapDescontoCusta_Rpd_W Is Nothing Then
                    _CapDescontoCusta_Rpd_W = TearOff.CapDescontoCusta_Rpd
                End If
                Return _CapDescontoCusta_Rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentDescontoImposto_Rpd() As WhereParameter 
            Get
                If _PercentDescontoImposto_Rpd_W Is Nothing Then
                    _PercentDescontoImposto_Rpd_W = TearOff.PercentDescontoImposto_Rpd
                End If
                Return _PercentDescontoImposto_Rpd_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_Rpd() As WhereParameter 
            Get
                If _HistLancRec_Rpd_W Is Nothing Then
                    _HistLancRec_Rpd_W = TearOff.HistLancRec_Rpd
                End If
                Return _HistLancRec_Rpd_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_Rpd() As WhereParameter 
            Get
                If _CapRepasse_Rpd_W Is Nothing Then
                    _CapRepasse_Rpd_W = TearOff.CapRepasse_Rpd
                End If
                Return _CapRepasse_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataContabil_Rpd condition. It is an equality test like the rest, since the
        ''' tear-off builds every parameter with the Equal operand.
        ''' </summary>
        Public ReadOnly Property DataContabil_Rpd() As WhereParameter 
            Get
                If _DataContabil_Rpd_W Is Nothing Then
                    _DataContabil_Rpd_W = TearOff.DataContabil_Rpd
                End If
                Return _DataContabil_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' The column string for this and the next few properties ends in lowercase rpd, and the
        ''' cache field names keep that spelling.
        ''' </summary>
        Public ReadOnly Property ValorPrincipalPrice_rpd() As WhereParameter 
            Get
                If _ValorPrincipalPrice_rpd_W Is Nothing Then
                    _ValorPrincipalPrice_rpd_W = TearOff.ValorPrincipalPrice_rpd
                End If
                Return _ValorPrincipalPrice_rpd_W
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_rpd() As WhereParameter 
            Get
                If _ValorJurosPrice_rpd_W Is Nothing Then
                    _ValorJurosPrice_rpd_W = TearOff.ValorJurosPrice_rpd
                End If
                Return _ValorJurosPrice_rpd_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_rpd() As WhereParameter 
            Get
                If _CapDescontoCondicional_rpd_W Is Nothing Then
                    _CapDescontoCondicional_rpd_W = TearOff.CapDescontoCondicional_rpd
                End If
                Return _CapDescontoCondicional_rpd_W
            End Get
        End Property

        Public ReadOnly Property PercentDescontoCondicional_rpd() As WhereParameter 
            Get
                If _PercentDescontoCondicional_rpd_W Is Nothing Then
                    _PercentDescontoCondicional_rpd_W = TearOff.PercentDescontoCondicional_rpd
                End If
                Return _PercentDescontoCondicional_rpd_W
            End Get
        End Property

        ''' <summary>
        ''' NumMdr_Rpd is the last cached column. Its field is cleared at the end of the reset list
        ''' like the others.
        ''' </summary>
        Public ReadOnly Property NumMdr_Rpd() As WhereParameter 
            Get
                If _NumMdr_Rpd_W Is Nothing Then
                    _NumMdr_Rpd_W = TearOff.NumMdr_Rpd
                End If
                Return _NumMdr_Rpd_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column property. Nothing means no condition for that column has been
        ''' registered through this clause since construction or the last WhereClauseReset. A
        ''' non-Nothing value is the exact object previously passed to the query.
        ''' </summary>
        Private _Empresa_Rpd_W As WhereParameter = Nothing
        Private _NumReceb_Rpd_W As WhereParameter = Nothing
        Private _TipoRpg_Rpd_W As WhereParameter = Nothing
        Private _NumCont_Rpd_W As WhereParameter = Nothing
        Private _NumParc_Rpd_W As WhereParameter = Nothing
        Private _NumVend_Rpd_W As WhereParameter = Nothing
        Private _Obra_Rpd_W As WhereParameter = Nothing
        Private _ParcType_Rpd_W As WhereParameter = Nothing
        Private _Tipo_Rpd_W As WhereParameter = Nothing
        Private _NumParcGer_Rpd_W As WhereParameter = Nothing
        Private _PercentValor_Rpd_W As WhereParameter = Nothing
        Private _PercentPrinc_Rpd_W As WhereParameter = Nothing
        Private _PercentCorr_Rpd_W As WhereParameter = Nothing
        Private _PercentJurComp_Rpd_W As WhereParameter = Nothing
        Private _PercentJurAtr_Rpd_W As WhereParameter = Nothing
        Private _PercentMultaAtr_Rpd_W As WhereParameter = Nothing
        Private _PercentAcres_Rpd_W As WhereParameter = Nothing
        Private _PercentDesc_Rpd_W As WhereParameter = Nothing
        Private _Cap_Rpd_W As WhereParameter = Nothing
        Private _PercentCorrAtr_Rpd_W As WhereParameter = Nothing
        Private _CapCorrecaoAtr_Rpd_W As WhereParameter = Nothing
        Private _CapJuros_Rpd_W As WhereParameter = Nothing
        Private _CapCorrecao_Rpd_W As WhereParameter = Nothing
        Private _CapMulta_Rpd_W As WhereParameter = Nothing
        Private _CapJurosAtr_Rpd_W As WhereParameter = Nothing
        Private _CapAcrescimo_Rpd_W As WhereParameter = Nothing
        Private _CapDesconto_Rpd_W As WhereParameter = Nothing
        Private _PercentDescAntec_Rpd_W As WhereParameter = Nothing
        Private _CapDescontoAntec_Rpd_W As WhereParameter = Nothing
        Private _PercentJurCompEmb_Rpd_W As WhereParameter = Nothing
        Private _PercentCorrEmb_Rpd_W As WhereParameter = Nothing
        Private _PercentTaxaBol_Rpd_W As WhereParameter = Nothing
        Private _CapTaxaBol_Rpd_W As WhereParameter = Nothing
        Private _ObraFiscal_Rpd_W As WhereParameter = Nothing
        Private _PercentDescontoCusta_Rpd_W As WhereParameter = Nothing
        Private _CapDescontoCusta_Rpd_W As WhereParameter = Nothing
        Private _PercentDescontoImposto_Rpd_W As WhereParameter = Nothing
        Private _HistLancRec_Rpd_W As WhereParameter = Nothing
        Private _CapRepasse_Rpd_W As WhereParameter = Nothing
        Private _DataContabil_Rpd_W As WhereParameter = Nothing
        Private _ValorPrincipalPrice_rpd_W As WhereParameter = Nothing
        Private _ValorJurosPrice_rpd_W As WhereParameter = Nothing
        Private _CapDescontoCondicional_rpd_W As WhereParameter = Nothing
        Private _PercentDescontoCondicional_rpd_W As WhereParameter = Nothing
        Private _NumMdr_Rpd_W As WhereParameter = Nothing

	''' <summary>
	''' Returns the clause to its starting state by dropping every cached parameter and telling the
	''' query to flush its where parameters. Both steps are needed. Clearing only the fields would
	''' let the next property read call AddWhereParemeter again for a column the query was already
	''' given. Flushing only the query would leave cached objects that the properties keep returning
	''' without re-adding them.
	''' </summary>
	Public Sub WhereClauseReset()

		' Every field declared above is cleared here. A new cached column property needs its own
		' line in this list, or it will survive a reset.
		_Empresa_Rpd_W = Nothing
		_NumReceb_Rpd_W = Nothing
		_TipoRpg_Rpd_W = Nothing
		_NumCont_Rpd_W = Nothing
		_NumParc_Rpd_W = Nothing
		_NumVend_Rpd_W = Nothing
		_Obra_Rpd_W = Nothing
		_ParcType_Rpd_W = Nothing
		_Tipo_Rpd_W = Nothing
		_NumParcGer_Rpd_W = Nothing
		_PercentValor_Rpd_W = Nothing
		_PercentPrinc_Rpd_W = Nothing
		_PercentCorr_Rpd_W = Nothing
		_PercentJurComp_Rpd_W = Nothing
		_PercentJurAtr_Rpd_W = Nothing
		_PercentMultaAtr_Rpd_W = Nothing
		_PercentAcres_Rpd_W = Nothing
		_PercentDesc_Rpd_W = Nothing
		_Cap_Rpd_W = Nothing
		_PercentCorrAtr_Rpd_W = Nothing
		_CapCorrecaoAtr_Rpd_W = Nothing
		_CapJuros_Rpd_W = Nothing
		_CapCorrecao_Rpd_W = Nothing
		_CapMulta_Rpd_W = Nothing
		_CapJurosAtr_Rpd_W = Nothing
		_CapAcrescimo_Rpd_W = Nothing
		_CapDesconto_Rpd_W = Nothing
		_PercentDescAntec_Rpd_W = Nothing
		_CapDescontoAntec_Rpd_W = Nothing
		_PercentJurCompEmb_Rpd_W = Nothing
		_PercentCorrEmb_Rpd_W = Nothing
		_PercentTaxaBol_Rpd_W = Nothing
		_CapTaxaBol_Rpd_W = Nothing
		_ObraFiscal_Rpd_W = Nothing
		_PercentDescontoCusta_Rpd_W = Nothing
		_CapDescontoCusta_Rpd_W = Nothing
		_PercentDescontoImposto_Rpd_W = Nothing
		_HistLancRec_Rpd_W = Nothing
		_CapRepasse_Rpd_W = Nothing
		_DataContabil_Rpd_W = Nothing
		_ValorPrincipalPrice_rpd_W = Nothing
		_ValorJurosPrice_rpd_W = Nothing
		_CapDescontoCondicional_rpd_W = Nothing
		_PercentDescontoCondicional_rpd_W = Nothing
		_NumMdr_Rpd_W = Nothing
		' The flush is issued on the same Query that every tear-off getter registers with.
		' Conditions added by reading TearOff properties directly, outside the cache, go to this
		' query as well.
		Me._entity.Query.FlushWhereParameters()
	
	End Sub

    ''' <summary>
    ''' Stores the entity whose Query and QuerySource receive every condition. Nothing is registered
    ''' at construction; conditions appear only as properties are read.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub
		
    ''' <summary>
    ''' Read by WhereClauseReset and also, through the _clause reference, by every getter of the
    ''' nested tear-off.
    ''' </summary>
    Private _entity As BusinessEntity
	
#Region "TearOff's"
		''' <summary>
		''' Created on first use and kept for the life of the clause. WhereClauseReset leaves it in
		''' place, because the tear-off is reused after a reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' All cached column properties go through this accessor, so they share one
		''' TearOffWhereParameter bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is built lazily, so a clause whose column properties are never read
				' never allocates one.
				If _tearOff Is Nothing Then
					' Passing Me gives the tear-off its back reference, which is how its getters
					' reach _entity.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' Repeated reads return the same instance, so the cached properties and direct
				' callers work through one shared tear-off.
				Return _tearOff
			End Get
		End Property
		#End Region	
	End Class

	#End Region	

End Class
