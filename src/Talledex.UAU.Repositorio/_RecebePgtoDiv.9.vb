' Builds and caches the join conditions used when a query joins against RecebePgtoDiv, all kept in
' the JoinConditions dictionary of one JoinParameter. JoinClause wraps that JoinParameter. Each of
' its column properties first checks its own cached field, then asks a lazily built
' TearOffJoinParameter, which finds the condition under the bare column name or creates an Equal
' condition and registers it. AddJoinCondition writes to the same dictionary, either under the
' bare column name or under a bracketed alias-and-column key when another JoinClause is given.
' Because the column fields cache objects taken from the dictionary, clearing has to reset both
' together, which ClearJoinConditions does.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDiv
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region " Where Clause "
    Partial Public Class JoinClause


        ''' <summary>
        ''' Every per-column cache starts empty, so the first read of each column property goes
        ''' through TearOff and the shared dictionary. JParameter is the single store that TearOff,
        ''' AddJoinCondition and the result-column calls all act on. It is stored without a check,
        ''' and every other member dereferences it, so it must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _Empresa_Rpd_J = Nothing
            _NumReceb_Rpd_J = Nothing
            _TipoRpg_Rpd_J = Nothing
            _NumCont_Rpd_J = Nothing
            _NumParc_Rpd_J = Nothing
            _NumVend_Rpd_J = Nothing
            _Obra_Rpd_J = Nothing
            _ParcType_Rpd_J = Nothing
            _Tipo_Rpd_J = Nothing
            _NumParcGer_Rpd_J = Nothing
            _PercentValor_Rpd_J = Nothing
            _PercentPrinc_Rpd_J = Nothing
            _PercentCorr_Rpd_J = Nothing
            _PercentJurComp_Rpd_J = Nothing
            _PercentJurAtr_Rpd_J = Nothing
            _PercentMultaAtr_Rpd_J = Nothing
            _PercentAcres_Rpd_J = Nothing
            _PercentDesc_Rpd_J = Nothing
            _Cap_Rpd_J = Nothing
            _PercentCorrAtr_Rpd_J = Nothing
            _CapCorrecaoAtr_Rpd_J = Nothing
            _CapJuros_Rpd_J = Nothing
            _CapCorrecao_Rpd_J = Nothing
            _CapMulta_Rpd_J = Nothing
            _CapJurosAtr_Rpd_J = Nothing
            _CapAcrescimo_Rpd_J = Nothing
            _CapDesconto_Rpd_J = Nothing
            _PercentDescAntec_Rpd_J = Nothing
            _CapDescontoAntec_Rpd_J = Nothing
            _PercentJurCompEmb_Rpd_J = Nothing
            _PercentCorrEmb_Rpd_J = Nothing
            _PercentTaxaBol_Rpd_J = Nothing
            _CapTaxaBol_Rpd_J = Nothing
            _ObraFiscal_Rpd_J = Nothing
            _PercentDescontoCusta_Rpd_J = Nothing
            _CapDescontoCusta_Rpd_J = Nothing
            _PercentDescontoImposto_Rpd_J = Nothing
            _HistLancRec_Rpd_J = Nothing
            _CapRepasse_Rpd_J = Nothing
            _DataContabil_Rpd_J = Nothing
            _ValorPrincipalPrice_rpd_J = Nothing
            _ValorJurosPrice_rpd_J = Nothing
            _CapDescontoCondicional_rpd_J = Nothing
            _PercentDescontoCondicional_rpd_J = Nothing
            _NumMdr_Rpd_J = Nothing
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first use and then reused, so every column property of this JoinClause consults
        ''' one tear-off. It wraps the same JoinParameter, so it stays valid after
        ''' ClearJoinConditions, which leaves this field alone.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name goes straight to the JoinParameter; this class keeps no list of its own, so any
        ''' duplicate or empty-name handling is up to AddResultColumnFromJoinedTable.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
         
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        ''' <summary>
        ''' Only result columns are affected; join conditions and the cached column fields stay as
        ''' they are, and ClearJoinConditions is the way to reset those.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
            
        End Sub
		
		''' <summary>
		''' The shared dictionary is emptied and the per-column fields of this class are set
		''' back to Nothing, so the properties look in the dictionary again.
		''' </summary>
		Protected Sub ClearJoinConditions()
            ' Conditions added through AddJoinCondition, including bracketed alias keys, live in
            ' this same dictionary and are removed here too. Without the field resets below, a
            ' property read would return a condition that is no longer among JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            ' Every field set to Nothing in the constructor is reset in this list as well. A new
            ' column field has to be added to both places, or its cached condition survives a
            ' clear.
            Me._Empresa_Rpd_J = Nothing
            Me._NumReceb_Rpd_J = Nothing
            Me._TipoRpg_Rpd_J = Nothing
            Me._NumCont_Rpd_J = Nothing
            Me._NumParc_Rpd_J = Nothing
            Me._NumVend_Rpd_J = Nothing
            Me._Obra_Rpd_J = Nothing
            Me._ParcType_Rpd_J = Nothing
            Me._Tipo_Rpd_J = Nothing
            Me._NumParcGer_Rpd_J = Nothing
            Me._PercentValor_Rpd_J = Nothing
            Me._PercentPrinc_Rpd_J = Nothing
            Me._PercentCorr_Rpd_J = Nothing
            Me._PercentJurComp_Rpd_J = Nothing
            Me._PercentJurAtr_Rpd_J = Nothing
            Me._PercentMultaAtr_Rpd_J = Nothing
            Me._PercentAcres_Rpd_J = Nothing
            Me._PercentDesc_Rpd_J = Nothing
            Me._Cap_Rpd_J = Nothing
            Me._PercentCorrAtr_Rpd_J = Nothing
            Me._CapCorrecaoAtr_Rpd_J = Nothing
            Me._CapJuros_Rpd_J = Nothing
            Me._CapCorrecao_Rpd_J = Nothing
            Me._CapMulta_Rpd_J = Nothing
            Me._CapJurosAtr_Rpd_J = Nothing
            Me._CapAcrescimo_Rpd_J = Nothing
            Me._CapDesconto_Rpd_J = Nothing
            Me._PercentDescAntec_Rpd_J = Nothing
            Me._CapDescontoAntec_Rpd_J = Nothing
            Me._PercentJurCompEmb_Rpd_J = Nothing
            Me._PercentCorrEmb_Rpd_J = Nothing
            Me._PercentTaxaBol_Rpd_J = Nothing
            Me._CapTaxaBol_Rpd_J = Nothing
            Me._ObraFiscal_Rpd_J = Nothing
            Me._PercentDescontoCusta_Rpd_J = Nothing
            Me._CapDescontoCusta_Rpd_J = Nothing
            Me._PercentDescontoImposto_Rpd_J = Nothing
            Me._HistLancRec_Rpd_J = Nothing
            Me._CapRepasse_Rpd_J = Nothing
            Me._DataContabil_Rpd_J = Nothing
            Me._ValorPrincipalPrice_rpd_J = Nothing
            Me._ValorJurosPrice_rpd_J = Nothing
            Me._CapDescontoCondicional_rpd_J = Nothing
            Me._PercentDescontoCondicional_rpd_J = Nothing
            Me._NumMdr_Rpd_J = Nothing
		End Sub	
        
        ''' <summary>
        ''' Returns the condition for a column, creating it only when its key is absent. The Operand
        ''' argument is used only on creation, so asking again with a different operand returns the
        ''' existing condition with its original operand.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As _RecebePgtoDiv.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            Dim Key As String
            ' Without a source clause the key is the parameter name with every "@" removed. For
            ' example, "@NumCont_Rpd" becomes "NumCont_Rpd", the same key the tear-off properties
            ' use, so both paths then share one condition object.
            If FromJoinClause Is Nothing Then
               Key = ColumnParameter.Name.Replace("@", "")
            Else
               ' With a source clause the key names that clause's alias and the column. For
               ' example, alias "R" and "@Obra_Rpd" give "[R].[Obra_Rpd]", so one column joined
               ' from two aliases gets two separate entries, and neither collides with the bare
               ' key.
               Key = "["+FromJoinClause._joinparameter.JoinedAlias+"]."+"["+ColumnParameter.Name.Replace("@", "")+"]"
            End If
            
            Dim ToReturn As JoinCondition
            ' Entries are read back with CType, so anything stored under these keys has to be a
            ' JoinCondition, or the cast throws InvalidCastException.
            If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
                ToReturn = CType(Me._joinparameter.JoinConditions.Item(Key), JoinCondition)
            Else
                ' Created with an empty string and with Nothing as the last argument, whereas the
                ' tear-off properties pass "RecebePgtoDiv" there. ColumnParameter is passed in as
                ' given.
                ToReturn = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registration goes through the JoinParameter instead of writing the dictionary
                ' directly, the same way the tear-off registers its conditions, so both paths add
                ' entries identically.
                Me._joinparameter.AddJoinCondition(ToReturn)
            End If
            
            Return ToReturn
        End Function

                
		''' <summary>
		''' The cached field is read first. Once it is set, later reads skip the dictionary, so
		''' Empresa_Rpd keeps returning the same object until ClearJoinConditions sets the field
		''' back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_Rpd As JoinCondition
			Get
                If _Empresa_Rpd_J Is Nothing Then
                    _Empresa_Rpd_J = TearOff.Empresa_Rpd
                End If
                Return _Empresa_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' Repeated reads hand back one object, so a change made through one reference is seen by
		''' every later read of NumReceb_Rpd.
		''' </summary>
		Public ReadOnly Property NumReceb_Rpd As JoinCondition
			Get
                If _NumReceb_Rpd_J Is Nothing Then
                    _NumReceb_Rpd_J = TearOff.NumReceb_Rpd
                End If
                Return _NumReceb_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' The first read has a side effect: if the dictionary lacks the key, the tear-off adds an
		''' Equal condition for this column, even when the caller only inspects it.
		''' </summary>
		Public ReadOnly Property TipoRpg_Rpd As JoinCondition
			Get
                If _TipoRpg_Rpd_J Is Nothing Then
                    _TipoRpg_Rpd_J = TearOff.TipoRpg_Rpd
                End If
                Return _TipoRpg_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property NumCont_Rpd As JoinCondition
			Get
                If _NumCont_Rpd_J Is Nothing Then
                    _NumCont_Rpd_J = TearOff.NumCont_Rpd
                End If
                Return _NumCont_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' An entry added under a bracketed alias key such as "[R].[NumParc_Rpd]" is not found
		''' here; this property only ever resolves the bare column key.
		''' </summary>
		Public ReadOnly Property NumParc_Rpd As JoinCondition
			Get
                If _NumParc_Rpd_J Is Nothing Then
                    _NumParc_Rpd_J = TearOff.NumParc_Rpd
                End If
                Return _NumParc_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property NumVend_Rpd As JoinCondition
			Get
                If _NumVend_Rpd_J Is Nothing Then
                    _NumVend_Rpd_J = TearOff.NumVend_Rpd
                End If
                Return _NumVend_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property Obra_Rpd As JoinCondition
			Get
                If _Obra_Rpd_J Is Nothing Then
                    _Obra_Rpd_J = TearOff.Obra_Rpd
                End If
                Return _Obra_Rpd_J
          
			End Get	
		End Property
        ''' <summary>
        ''' Follows the same cache-then-tear-off pattern as the other columns; it differs only in
        ''' layout.
        ''' </summary>
        Public ReadOnly Property ParcType_Rpd As JoinCondition
            Get
                If _ParcType_Rpd_J Is Nothing Then
                    _ParcType_Rpd_J = TearOff.ParcType_Rpd
                End If
                Return _ParcType_Rpd_J
          
            End Get 
        End Property
		Public ReadOnly Property Tipo_Rpd As JoinCondition
			Get
                If _Tipo_Rpd_J Is Nothing Then
                    _Tipo_Rpd_J = TearOff.Tipo_Rpd
                End If
                Return _Tipo_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property NumParcGer_Rpd As JoinCondition
			Get
                If _NumParcGer_Rpd_J Is Nothing Then
                    _NumParcGer_Rpd_J = TearOff.NumParcGer_Rpd
                End If
                Return _NumParcGer_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' A condition removed from the dictionary some other way than ClearJoinConditions is still
		''' returned here while this field holds it.
		''' </summary>
		Public ReadOnly Property PercentValor_Rpd As JoinCondition
			Get
                If _PercentValor_Rpd_J Is Nothing Then
                    _PercentValor_Rpd_J = TearOff.PercentValor_Rpd
                End If
                Return _PercentValor_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentPrinc_Rpd As JoinCondition
			Get
                If _PercentPrinc_Rpd_J Is Nothing Then
                    _PercentPrinc_Rpd_J = TearOff.PercentPrinc_Rpd
                End If
                Return _PercentPrinc_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentCorr_Rpd As JoinCondition
			Get
                If _PercentCorr_Rpd_J Is Nothing Then
                    _PercentCorr_Rpd_J = TearOff.PercentCorr_Rpd
                End If
                Return _PercentCorr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentJurComp_Rpd As JoinCondition
			Get
                If _PercentJurComp_Rpd_J Is Nothing Then
                    _PercentJurComp_Rpd_J = TearOff.PercentJurComp_Rpd
                End If
                Return _PercentJurComp_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentJurAtr_Rpd As JoinCondition
			Get
                If _PercentJurAtr_Rpd_J Is Nothing Then
                    _PercentJurAtr_Rpd_J = TearOff.PercentJurAtr_Rpd
                End If
                Return _PercentJurAtr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentMultaAtr_Rpd As JoinCondition
			Get
                If _PercentMultaAtr_Rpd_J Is Nothing Then
                    _PercentMultaAtr_Rpd_J = TearOff.PercentMultaAtr_Rpd
                End If
                Return _PercentMultaAtr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentAcres_Rpd As JoinCondition
			Get
                If _PercentAcres_Rpd_J Is Nothing Then
                    _PercentAcres_Rpd_J = TearOff.PercentAcres_Rpd
                End If
                Return _PercentAcres_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentDesc_Rpd As JoinCondition
			Get
                If _PercentDesc_Rpd_J Is Nothing Then
                    _PercentDesc_Rpd_J = TearOff.PercentDesc_Rpd
                End If
                Return _PercentDesc_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' Cached like the others; the condition itself comes from the tear-off property of the
		''' same name.
		''' </summary>
		Public ReadOnly Property Cap_Rpd As JoinCondition
			Get
                If _Cap_Rpd_J Is Nothing Then
                    _Cap_Rpd_J = TearOff.Cap_Rpd
                End If
                Return _Cap_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentCorrAtr_Rpd As JoinCondition
			Get
                If _PercentCorrAtr_Rpd_J Is Nothing Then
                    _PercentCorrAtr_Rpd_J = TearOff.PercentCorrAtr_Rpd
                End If
                Return _PercentCorrAtr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapCorrecaoAtr_Rpd As JoinCondition
			Get
                If _CapCorrecaoAtr_Rpd_J Is Nothing Then
                    _CapCorrecaoAtr_Rpd_J = TearOff.CapCorrecaoAtr_Rpd
                End If
                Return _CapCorrecaoAtr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapJuros_Rpd As JoinCondition
			Get
                If _CapJuros_Rpd_J Is Nothing Then
                    _CapJuros_Rpd_J = TearOff.CapJuros_Rpd
                End If
                Return _CapJuros_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapCorrecao_Rpd As JoinCondition
			Get
                If _CapCorrecao_Rpd_J Is Nothing Then
                    _CapCorrecao_Rpd_J = TearOff.CapCorrecao_Rpd
                End If
                Return _CapCorrecao_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapMulta_Rpd As JoinCondition
			Get
                If _CapMulta_Rpd_J Is Nothing Then
                    _CapMulta_Rpd_J = TearOff.CapMulta_Rpd
                End If
                Return _CapMulta_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapJurosAtr_Rpd As JoinCondition
			Get
                If _CapJurosAtr_Rpd_J Is Nothing Then
                    _CapJurosAtr_Rpd_J = TearOff.CapJurosAtr_Rpd
                End If
                Return _CapJurosAtr_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapAcrescimo_Rpd As JoinCondition
			Get
                If _CapAcrescimo_Rpd_J Is Nothing Then
                    _CapAcrescimo_Rpd_J = TearOff.CapAcrescimo_Rpd
                End If
                Return _CapAcrescimo_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapDesconto_Rpd As JoinCondition
			Get
                If _CapDesconto_Rpd_J Is Nothing Then
                    _CapDesconto_Rpd_J = TearOff.CapDesconto_Rpd
                End If
                Return _CapDesconto_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' Same pattern. The tear-off is created on the first read of any column, not once per
		''' column.
		''' </summary>
		Public ReadOnly Property PercentDescAntec_Rpd As JoinCondition
			Get
                If _PercentDescAntec_Rpd_J Is Nothing Then
                    _PercentDescAntec_Rpd_J = TearOff.PercentDescAntec_Rpd
                End If
                Return _PercentDescAntec_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapDescontoAntec_Rpd As JoinCondition
			Get
                If _CapDescontoAntec_Rpd_J Is Nothing Then
                    _CapDescontoAntec_Rpd_J = TearOff.CapDescontoAntec_Rpd
                End If
                Return _CapDescontoAntec_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentJurCompEmb_Rpd As JoinCondition
			Get
                If _PercentJurCompEmb_Rpd_J Is Nothing Then
                    _PercentJurCompEmb_Rpd_J = TearOff.PercentJurCompEmb_Rpd
                End If
                Return _PercentJurCompEmb_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentCorrEmb_Rpd As JoinCondition
			Get
                If _PercentCorrEmb_Rpd_J Is Nothing Then
                    _PercentCorrEmb_Rpd_J = TearOff.PercentCorrEmb_Rpd
                End If
                Return _PercentCorrEmb_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentTaxaBol_Rpd As JoinCondition
			Get
                If _PercentTaxaBol_Rpd_J Is Nothing Then
                    _PercentTaxaBol_Rpd_J = TearOff.PercentTaxaBol_Rpd
                End If
                Return _PercentTaxaBol_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapTaxaBol_Rpd As JoinCondition
			Get
                If _CapTaxaBol_Rpd_J Is Nothing Then
                    _CapTaxaBol_Rpd_J = TearOff.CapTaxaBol_Rpd
                End If
                Return _CapTaxaBol_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property ObraFiscal_Rpd As JoinCondition
			Get
                If _ObraFiscal_Rpd_J Is Nothing Then
                    _ObraFiscal_Rpd_J = TearOff.ObraFiscal_Rpd
                End If
                Return _ObraFiscal_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentDescontoCusta_Rpd As JoinCondition
			Get
                If _PercentDescontoCusta_Rpd_J Is Nothing Then
                    _PercentDescontoCusta_Rpd_J = TearOff.PercentDescontoCusta_Rpd
                End If
                Return _PercentDescontoCusta_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapDescontoCusta_Rpd As JoinCondition
			Get
                If _CapDescontoCusta_Rpd_J Is Nothing Then
                    _CapDescontoCusta_Rpd_J = TearOff.CapDescontoCusta_Rpd
                End If
                Return _CapDescontoCusta_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentDescontoImposto_Rpd As JoinCondition
			Get
                If _PercentDescontoImposto_Rpd_J Is Nothing Then
                    _PercentDescontoImposto_Rpd_J = TearOff.PercentDescontoImposto_Rpd
                End If
                Return _PercentDescontoImposto_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property HistLancRec_Rpd As JoinCondition
			Get
                If _HistLancRec_Rpd_J Is Nothing Then
                    _HistLancRec_Rpd_J = TearOff.HistLancRec_Rpd
                End If
                Return _HistLancRec_Rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapRepasse_Rpd As JoinCondition
			Get
                If _CapRepasse_Rpd_J Is Nothing Then
                    _CapRepasse_Rpd_J = TearOff.CapRepasse_Rpd
                End If
                Return _CapRepasse_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' Same cache-then-tear-off pattern; the field stays set across further AddJoinCondition
		''' calls, since those only return or add dictionary entries.
		''' </summary>
		Public ReadOnly Property DataContabil_Rpd As JoinCondition
			Get
                If _DataContabil_Rpd_J Is Nothing Then
                    _DataContabil_Rpd_J = TearOff.DataContabil_Rpd
                End If
                Return _DataContabil_Rpd_J
          
			End Get	
		End Property
		''' <summary>
		''' This property and the three after it use a lowercase "rpd" suffix in both the property
		''' and field names. The tear-off members they read from are named the same way, so the
		''' spelling has to stay as it is.
		''' </summary>
		Public ReadOnly Property ValorPrincipalPrice_rpd As JoinCondition
			Get
                If _ValorPrincipalPrice_rpd_J Is Nothing Then
                    _ValorPrincipalPrice_rpd_J = TearOff.ValorPrincipalPrice_rpd
                End If
                Return _ValorPrincipalPrice_rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property ValorJurosPrice_rpd As JoinCondition
			Get
                If _ValorJurosPrice_rpd_J Is Nothing Then
                    _ValorJurosPrice_rpd_J = TearOff.ValorJurosPrice_rpd
                End If
                Return _ValorJurosPrice_rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property CapDescontoCondicional_rpd As JoinCondition
			Get
                If _CapDescontoCondicional_rpd_J Is Nothing Then
                    _CapDescontoCondicional_rpd_J = TearOff.CapDescontoCondicional_rpd
                End If
                Return _CapDescontoCondicional_rpd_J
          
			End Get	
		End Property
		Public ReadOnly Property PercentDescontoCondicional_rpd As JoinCondition
			Get
                If _PercentDescontoCondicional_rpd_J Is Nothing Then
                    _PercentDescontoCondicional_rpd_J = TearOff.PercentDescontoCondicional_rpd
                End If
                Return _PercentDescontoCondicional_rpd_J
          
			End Get	
		End Property
        ''' <summary>
        ''' Last of the cached columns. Adding a column needs a field, resets in the constructor and
        ''' in ClearJoinConditions, a property here, and a tear-off property, all following this
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property NumMdr_Rpd As JoinCondition
            Get
                If _NumMdr_Rpd_J Is Nothing Then
                    _NumMdr_Rpd_J = TearOff.NumMdr_Rpd
                End If
                Return _NumMdr_Rpd_J
          
            End Get 
        End Property

        #Region "WhereParameterTearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the same JoinParameter as the owning JoinClause. Conditions created here are
			''' therefore visible to AddJoinCondition under the bare column key, and the reverse
			''' also holds.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

				''' <summary>
				''' The key "Empresa_Rpd" is looked up first. When it is absent, an Equal condition
				''' is built from the class's Empresa_Rpd parameter, with "RecebePgtoDiv" as the
				''' last argument, and registered, so a second read finds it instead of creating a
				''' duplicate.
				''' </summary>
				Public ReadOnly Property Empresa_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Empresa_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("Empresa_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("Empresa_Rpd", _RecebePgtoDiv.Parameters.Empresa_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' The literal key has to match the text AddJoinCondition derives from the
				''' parameter name by stripping "@", or the two paths would create two separate
				''' conditions for one column.
				''' </summary>
				Public ReadOnly Property NumReceb_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumReceb_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("NumReceb_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("NumReceb_Rpd", _RecebePgtoDiv.Parameters.NumReceb_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' This property creates conditions with Equal only. An existing entry keeps
				''' whatever operand it was created with, for instance a different one passed to
				''' AddJoinCondition.
				''' </summary>
				Public ReadOnly Property TipoRpg_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("TipoRpg_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("TipoRpg_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("TipoRpg_Rpd", _RecebePgtoDiv.Parameters.TipoRpg_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Found entries come back through CType, so a non-JoinCondition stored under
				''' "NumCont_Rpd" would make this getter throw InvalidCastException.
				''' </summary>
				Public ReadOnly Property NumCont_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumCont_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("NumCont_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("NumCont_Rpd", _RecebePgtoDiv.Parameters.NumCont_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Unlike the JoinClause property of the same name, nothing is cached here; every
				''' read repeats the dictionary lookup and returns whatever entry is current.
				''' </summary>
				Public ReadOnly Property NumParc_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumParc_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("NumParc_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("NumParc_Rpd", _RecebePgtoDiv.Parameters.NumParc_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' After the dictionary is cleared, the next read builds a fresh condition, so
				''' references obtained before the clear no longer match the dictionary's entry.
				''' </summary>
				Public ReadOnly Property NumVend_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumVend_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("NumVend_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("NumVend_Rpd", _RecebePgtoDiv.Parameters.NumVend_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' The key and the parameter both name Obra_Rpd; if they named different columns,
				''' the lookup and the created condition would disagree.
				''' </summary>
				Public ReadOnly Property Obra_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Obra_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("Obra_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("Obra_Rpd", _RecebePgtoDiv.Parameters.Obra_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


                ''' <summary>
                ''' Same lookup-or-create logic as the neighbouring properties, with only its layout
                ''' differing.
                ''' </summary>
                Public ReadOnly Property ParcType_Rpd() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("ParcType_Rpd") Then
                            where = CType(Me._clause.JoinConditions.Item("ParcType_Rpd"), JoinCondition)
                        Else
                            where = New JoinCondition("ParcType_Rpd", _RecebePgtoDiv.Parameters.ParcType_Rpd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                            Me._clause.AddJoinCondition(where)
                        End If
                        Return where
                    End Get
                End Property


				''' <summary>
				''' The empty string and Nothing arguments are the same as in every other property
				''' of this class; only the key and the parameter change per column.
				''' </summary>
				Public ReadOnly Property Tipo_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Tipo_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("Tipo_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("Tipo_Rpd", _RecebePgtoDiv.Parameters.Tipo_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Creation happens at most once per key while the entry remains, because the check
				''' and the registration both use the same shared dictionary.
				''' </summary>
				Public ReadOnly Property NumParcGer_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumParcGer_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("NumParcGer_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("NumParcGer_Rpd", _RecebePgtoDiv.Parameters.NumParcGer_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Reading this property is enough to add a condition for PercentValor_Rpd to the
				''' join, even if no value is ever set on it.
				''' </summary>
				Public ReadOnly Property PercentValor_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentValor_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentValor_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentValor_Rpd", _RecebePgtoDiv.Parameters.PercentValor_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' The parameter object comes from _RecebePgtoDiv.Parameters rather than from the
				''' caller, unlike in AddJoinCondition, where the caller supplies it.
				''' </summary>
				Public ReadOnly Property PercentPrinc_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentPrinc_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentPrinc_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentPrinc_Rpd", _RecebePgtoDiv.Parameters.PercentPrinc_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Same lookup-or-create logic. The key is plain text, without brackets, so it
				''' cannot match any alias-prefixed entry.
				''' </summary>
				Public ReadOnly Property PercentCorr_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentCorr_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentCorr_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentCorr_Rpd", _RecebePgtoDiv.Parameters.PercentCorr_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				Public ReadOnly Property PercentJurComp_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentJurComp_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentJurComp_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentJurComp_Rpd", _RecebePgtoDiv.Parameters.PercentJurComp_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Registration goes through AddJoinCondition on the JoinParameter, so any
				''' bookkeeping that method does applies here as well.
				''' </summary>
				Public ReadOnly Property PercentJurAtr_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentJurAtr_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentJurAtr_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentJurAtr_Rpd", _RecebePgtoDiv.Parameters.PercentJurAtr_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' The created condition carries "RecebePgtoDiv" as its last argument, which
				''' distinguishes it from one made by JoinClause.AddJoinCondition, where that
				''' argument is Nothing.
				''' </summary>
				Public ReadOnly Property PercentMultaAtr_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentMultaAtr_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentMultaAtr_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentMultaAtr_Rpd", _RecebePgtoDiv.Parameters.PercentMultaAtr_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Same lookup-or-create logic; a second read returns the object registered by the
				''' first.
				''' </summary>
				Public ReadOnly Property PercentAcres_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentAcres_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentAcres_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentAcres_Rpd", _RecebePgtoDiv.Parameters.PercentAcres_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				''' <summary>
				''' Last property in this block; it follows the same lookup-or-create rule as the
				''' others.
				''' </summary>
				Public ReadOnly Property PercentDesc_Rpd() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("PercentDesc_Rpd") Then
							where = CType(Me._clause.JoinConditions.Item("PercentDesc_Rpd"), JoinCondition)
						Else
							where = New JoinCondition("PercentDesc_Rpd", _RecebePgtoDiv.Parameters.PercentDesc_Rpd,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"RecebePgtoDiv")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


	
        ''' <summary>
        ''' The JoinParameter shared with the owning JoinClause; it is set once in the constructor
        ''' and read by every property.
        ''' </summary>
        Private _clause As JoinParameter

            End Class
        #End Region	
	End Class
	#End Region	

End Class
