' Builds aggregate parameters for the _ppr columns of the entity's query in two layers.
' TearOffAggregateParameter creates a new AggregateParameter on every property read and adds it to
' the query reached through its clause's _entity. The AggregateClause getters read TearOff only
' while their _W field is Nothing and keep the result, so each column is added once per cycle.
' AggregateClauseReset closes a cycle: it sets every _W field to Nothing and flushes the query's
' aggregate parameters, so the next getter read registers anew. The imported interop namespace
' supplies the ComVisible attribute placed on TearOffAggregateParameter.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaParcelaRecebida
  Inherits SqlClientEntity

#Region "AggregateClause"

  Partial Public Class AggregateClause

    ''' <summary>
    ''' Each getter in AggregateClause follows this shape. It reads TearOff once, stores the
    ''' result in a backing field ending in _W, and returns that stored instance until
    ''' AggregateClauseReset sets the field back to Nothing. Adding a column needs both a getter
    ''' here and a matching line in AggregateClauseReset. Otherwise the new column's cached
    ''' parameter survives a reset.
    ''' </summary>
    Public ReadOnly Property VlJurosConf_ppr() As AggregateParameter
      Get
        ' Nothing is the only marker for "not built yet or cleared by a reset". Any code that
        ' assigns Nothing to the field makes the next read go through TearOff again.
        If _VlJurosConf_ppr_W Is Nothing Then
          ' In TearOffAggregateParameter every property read builds a new AggregateParameter and
          ' registers it with the query. Here TearOff is read only while the field is Nothing,
          ' so repeated reads of VlJurosConf_ppr go back to TearOff only after a reset.
          _VlJurosConf_ppr_W = TearOff.VlJurosConf_ppr
        End If
        ' Until the next reset, every read returns this same instance, so all callers share one
        ' parameter for the column.
        Return _VlJurosConf_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' Holds VlDesconto_ppr in its own field, separate from VlDescontoConf_ppr below, so caching or
    ''' resetting one column's parameter has no effect on the other's.
    ''' </summary>
    Public ReadOnly Property VlDesconto_ppr() As AggregateParameter
      Get
        ' Trace for this column: the first read finds the field Nothing and calls TearOff, adding
        ' one parameter to the query. A second read skips the branch and adds none. After
        ' AggregateClauseReset the next read calls TearOff again, so there are two TearOff calls
        ' in total across the two cycles.
        If _VlDesconto_ppr_W Is Nothing Then
          ' TearOff.VlDesconto_ppr ends by returning a freshly constructed object, so the field is
          ' never left Nothing here and this branch is not taken again until a reset.
          _VlDesconto_ppr_W = TearOff.VlDesconto_ppr
        End If
        ' AggregateParameter is a reference type, as the Is Nothing test requires, so every caller
        ' receives the same object rather than a copy.
        Return _VlDesconto_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' VlDescontoConf_ppr follows the same lazy pattern. Its TearOff property likewise registers a
    ''' new object with the query before returning it, so only the first read in a cycle touches the
    ''' query.
    ''' </summary>
    Public ReadOnly Property VlDescontoConf_ppr() As AggregateParameter
      Get
        If _VlDescontoConf_ppr_W Is Nothing Then
          _VlDescontoConf_ppr_W = TearOff.VlDescontoConf_ppr
        End If
        Return _VlDescontoConf_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' VlAcresConf_ppr comes before VlAcres_ppr here, while the Desconto pair lists the plain
    ''' column first. The getters are independent, so their order in the class affects nothing.
    ''' </summary>
    Public ReadOnly Property VlAcresConf_ppr() As AggregateParameter
      Get
        If _VlAcresConf_ppr_W Is Nothing Then
          _VlAcresConf_ppr_W = TearOff.VlAcresConf_ppr
        End If
        Return _VlAcresConf_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlAcres_ppr() As AggregateParameter
      Get
        If _VlAcres_ppr_W Is Nothing Then
          _VlAcres_ppr_W = TearOff.VlAcres_ppr
        End If
        Return _VlAcres_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' Reading Status_ppr inside a loop still adds only one parameter to the query per cycle,
    ''' because only the first read reaches TearOff.
    ''' </summary>
    Public ReadOnly Property Status_ppr() As AggregateParameter
      Get
        If _Status_ppr_W Is Nothing Then
          _Status_ppr_W = TearOff.Status_ppr
        End If
        Return _Status_ppr_W
      End Get
    End Property
    Public ReadOnly Property UserDesc_ppr() As AggregateParameter
      Get
        If _UserDesc_ppr_W Is Nothing Then
          _UserDesc_ppr_W = TearOff.UserDesc_ppr
        End If
        Return _UserDesc_ppr_W
      End Get
    End Property
    Public ReadOnly Property EParte_ppr() As AggregateParameter
      Get
        If _EParte_ppr_W Is Nothing Then
          _EParte_ppr_W = TearOff.EParte_ppr
        End If
        Return _EParte_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' Cap_ppr is a separate column from the Cap-prefixed ones that follow, such as CapJuros_ppr.
    ''' Each has its own field and its own line in AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Cap_ppr() As AggregateParameter
      Get
        If _Cap_ppr_W Is Nothing Then
          _Cap_ppr_W = TearOff.Cap_ppr
        End If
        Return _Cap_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValorResiduo_ppr() As AggregateParameter
      Get
        If _ValorResiduo_ppr_W Is Nothing Then
          _ValorResiduo_ppr_W = TearOff.ValorResiduo_ppr
        End If
        Return _ValorResiduo_ppr_W
      End Get
    End Property
    Public ReadOnly Property DtCalReaj_ppr() As AggregateParameter
      Get
        If _DtCalReaj_ppr_W Is Nothing Then
          _DtCalReaj_ppr_W = TearOff.DtCalReaj_ppr
        End If
        Return _DtCalReaj_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' VlrDescAdiant_ppr keeps the Vlr prefix in the getter name, the field name and the TearOff
    ''' member alike, so all three must be spelled the same way for this to compile.
    ''' </summary>
    Public ReadOnly Property VlrDescAdiant_ppr() As AggregateParameter
      Get
        If _VlrDescAdiant_ppr_W Is Nothing Then
          _VlrDescAdiant_ppr_W = TearOff.VlrDescAdiant_ppr
        End If
        Return _VlrDescAdiant_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlCorrecaoAtrConf_ppr() As AggregateParameter
      Get
        If _VlCorrecaoAtrConf_ppr_W Is Nothing Then
          _VlCorrecaoAtrConf_ppr_W = TearOff.VlCorrecaoAtrConf_ppr
        End If
        Return _VlCorrecaoAtrConf_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' VlCorrecaoAtr_ppr reads the TearOff property shown at the end of TearOffAggregateParameter,
    ''' which builds a new parameter named "VlCorrecaoAtr_ppr" and adds it to the query.
    ''' </summary>
    Public ReadOnly Property VlCorrecaoAtr_ppr() As AggregateParameter
      Get
        If _VlCorrecaoAtr_ppr_W Is Nothing Then
          _VlCorrecaoAtr_ppr_W = TearOff.VlCorrecaoAtr_ppr
        End If
        Return _VlCorrecaoAtr_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapCorrecaoAtr_ppr() As AggregateParameter
      Get
        If _CapCorrecaoAtr_ppr_W Is Nothing Then
          _CapCorrecaoAtr_ppr_W = TearOff.CapCorrecaoAtr_ppr
        End If
        Return _CapCorrecaoAtr_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapJuros_ppr() As AggregateParameter
      Get
        If _CapJuros_ppr_W Is Nothing Then
          _CapJuros_ppr_W = TearOff.CapJuros_ppr
        End If
        Return _CapJuros_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapCorrecao_ppr() As AggregateParameter
      Get
        If _CapCorrecao_ppr_W Is Nothing Then
          _CapCorrecao_ppr_W = TearOff.CapCorrecao_ppr
        End If
        Return _CapCorrecao_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapMulta_ppr() As AggregateParameter
      Get
        If _CapMulta_ppr_W Is Nothing Then
          _CapMulta_ppr_W = TearOff.CapMulta_ppr
        End If
        Return _CapMulta_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' CapJurosAtr_ppr is distinct from CapJuros_ppr above. A reset clears both fields, but caching
    ''' one fills neither of the others.
    ''' </summary>
    Public ReadOnly Property CapJurosAtr_ppr() As AggregateParameter
      Get
        If _CapJurosAtr_ppr_W Is Nothing Then
          _CapJurosAtr_ppr_W = TearOff.CapJurosAtr_ppr
        End If
        Return _CapJurosAtr_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapAcrescimo_ppr() As AggregateParameter
      Get
        If _CapAcrescimo_ppr_W Is Nothing Then
          _CapAcrescimo_ppr_W = TearOff.CapAcrescimo_ppr
        End If
        Return _CapAcrescimo_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapDesconto_ppr() As AggregateParameter
      Get
        If _CapDesconto_ppr_W Is Nothing Then
          _CapDesconto_ppr_W = TearOff.CapDesconto_ppr
        End If
        Return _CapDesconto_ppr_W
      End Get
    End Property
    Public ReadOnly Property Anexos_ppr() As AggregateParameter
      Get
        If _Anexos_ppr_W Is Nothing Then
          _Anexos_ppr_W = TearOff.Anexos_ppr
        End If
        Return _Anexos_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapDescontoAntec_ppr() As AggregateParameter
      Get
        If _CapDescontoAntec_ppr_W Is Nothing Then
          _CapDescontoAntec_ppr_W = TearOff.CapDescontoAntec_ppr
        End If
        Return _CapDescontoAntec_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' VlJurosParcEmb_ppr and its Conf twin below each keep their own field. A caller aggregating
    ''' both columns receives two different parameters, each stable until the next reset.
    ''' </summary>
    Public ReadOnly Property VlJurosParcEmb_ppr() As AggregateParameter
      Get
        If _VlJurosParcEmb_ppr_W Is Nothing Then
          _VlJurosParcEmb_ppr_W = TearOff.VlJurosParcEmb_ppr
        End If
        Return _VlJurosParcEmb_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlJurosParcEmbConf_ppr() As AggregateParameter
      Get
        If _VlJurosParcEmbConf_ppr_W Is Nothing Then
          _VlJurosParcEmbConf_ppr_W = TearOff.VlJurosParcEmbConf_ppr
        End If
        Return _VlJurosParcEmbConf_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlCorrecaoEmb_ppr() As AggregateParameter
      Get
        If _VlCorrecaoEmb_ppr_W Is Nothing Then
          _VlCorrecaoEmb_ppr_W = TearOff.VlCorrecaoEmb_ppr
        End If
        Return _VlCorrecaoEmb_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlCorrecaoEmbConf_ppr() As AggregateParameter
      Get
        If _VlCorrecaoEmbConf_ppr_W Is Nothing Then
          _VlCorrecaoEmbConf_ppr_W = TearOff.VlCorrecaoEmbConf_ppr
        End If
        Return _VlCorrecaoEmbConf_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapTaxaBol_ppr() As AggregateParameter
      Get
        If _CapTaxaBol_ppr_W Is Nothing Then
          _CapTaxaBol_ppr_W = TearOff.CapTaxaBol_ppr
        End If
        Return _CapTaxaBol_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlTaxaBol_ppr() As AggregateParameter
      Get
        If _VlTaxaBol_ppr_W Is Nothing Then
          _VlTaxaBol_ppr_W = TearOff.VlTaxaBol_ppr
        End If
        Return _VlTaxaBol_ppr_W
      End Get
    End Property
    Public ReadOnly Property VlTaxaBolConf_ppr() As AggregateParameter
      Get
        If _VlTaxaBolConf_ppr_W Is Nothing Then
          _VlTaxaBolConf_ppr_W = TearOff.VlTaxaBolConf_ppr
        End If
        Return _VlTaxaBolConf_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValDescontoCusta_ppr() As AggregateParameter
      Get
        If _ValDescontoCusta_ppr_W Is Nothing Then
          _ValDescontoCusta_ppr_W = TearOff.ValDescontoCusta_ppr
        End If
        Return _ValDescontoCusta_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValDescontoCustaConf_ppr() As AggregateParameter
      Get
        If _ValDescontoCustaConf_ppr_W Is Nothing Then
          _ValDescontoCustaConf_ppr_W = TearOff.ValDescontoCustaConf_ppr
        End If
        Return _ValDescontoCustaConf_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapDescontoCusta_ppr() As AggregateParameter
      Get
        If _CapDescontoCusta_ppr_W Is Nothing Then
          _CapDescontoCusta_ppr_W = TearOff.CapDescontoCusta_ppr
        End If
        Return _CapDescontoCusta_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' Between resets, reading ValDescontoImposto_ppr any number of times adds one parameter for it
    ''' to the query. The count of TearOff calls grows only when a reset is followed by another
    ''' read.
    ''' </summary>
    Public ReadOnly Property ValDescontoImposto_ppr() As AggregateParameter
      Get
        If _ValDescontoImposto_ppr_W Is Nothing Then
          _ValDescontoImposto_ppr_W = TearOff.ValDescontoImposto_ppr
        End If
        Return _ValDescontoImposto_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValDescontoImpostoConf_ppr() As AggregateParameter
      Get
        If _ValDescontoImpostoConf_ppr_W Is Nothing Then
          _ValDescontoImpostoConf_ppr_W = TearOff.ValDescontoImpostoConf_ppr
        End If
        Return _ValDescontoImpostoConf_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' DataCad_ppr and Data_ppr are different columns. The reset clears _DataCad_ppr_W and
    ''' _Data_ppr_W on separate lines.
    ''' </summary>
    Public ReadOnly Property DataCad_ppr() As AggregateParameter
      Get
        If _DataCad_ppr_W Is Nothing Then
          _DataCad_ppr_W = TearOff.DataCad_ppr
        End If
        Return _DataCad_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapRepasse_ppr() As AggregateParameter
      Get
        If _CapRepasse_ppr_W Is Nothing Then
          _CapRepasse_ppr_W = TearOff.CapRepasse_ppr
        End If
        Return _CapRepasse_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' NumeroBanco_ppr and ContaBanco_ppr below are cached independently. A query using both
    ''' columns through these getters gets exactly one parameter for each per cycle.
    ''' </summary>
    Public ReadOnly Property NumeroBanco_ppr() As AggregateParameter
      Get
        If _NumeroBanco_ppr_W Is Nothing Then
          _NumeroBanco_ppr_W = TearOff.NumeroBanco_ppr
        End If
        Return _NumeroBanco_ppr_W
      End Get
    End Property
    Public ReadOnly Property ContaBanco_ppr() As AggregateParameter
      Get
        If _ContaBanco_ppr_W Is Nothing Then
          _ContaBanco_ppr_W = TearOff.ContaBanco_ppr
        End If
        Return _ContaBanco_ppr_W
      End Get
    End Property
    Public ReadOnly Property TipoSeguro_ppr() As AggregateParameter
      Get
        If _TipoSeguro_ppr_W Is Nothing Then
          _TipoSeguro_ppr_W = TearOff.TipoSeguro_ppr
        End If
        Return _TipoSeguro_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' ValorPrincipalPrice_ppr and ValorJurosPrice_ppr are separate columns with separate caches,
    ''' so reading one never triggers the other's TearOff call.
    ''' </summary>
    Public ReadOnly Property ValorPrincipalPrice_ppr() As AggregateParameter
      Get
        If _ValorPrincipalPrice_ppr_W Is Nothing Then
          _ValorPrincipalPrice_ppr_W = TearOff.ValorPrincipalPrice_ppr
        End If
        Return _ValorPrincipalPrice_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValorJurosPrice_ppr() As AggregateParameter
      Get
        If _ValorJurosPrice_ppr_W Is Nothing Then
          _ValorJurosPrice_ppr_W = TearOff.ValorJurosPrice_ppr
        End If
        Return _ValorJurosPrice_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' The long column name is used identically in the getter, the field and the TearOff member.
    ''' Renaming any one of them breaks the compile here.
    ''' </summary>
    Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As AggregateParameter
      Get
        If _CobrarJurosProRataPrimeiroMes_ppr_W Is Nothing Then
          _CobrarJurosProRataPrimeiroMes_ppr_W = TearOff.CobrarJurosProRataPrimeiroMes_ppr
        End If
        Return _CobrarJurosProRataPrimeiroMes_ppr_W
      End Get
    End Property
    Public ReadOnly Property CapDescontoCondicional_ppr() As AggregateParameter
      Get
        If _CapDescontoCondicional_ppr_W Is Nothing Then
          _CapDescontoCondicional_ppr_W = TearOff.CapDescontoCondicional_ppr
        End If
        Return _CapDescontoCondicional_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValDescontoCondicional_ppr() As AggregateParameter
      Get
        If _ValDescontoCondicional_ppr_W Is Nothing Then
          _ValDescontoCondicional_ppr_W = TearOff.ValDescontoCondicional_ppr
        End If
        Return _ValDescontoCondicional_ppr_W
      End Get
    End Property
    Public ReadOnly Property ValDescontoCondicionalConf_ppr() As AggregateParameter
      Get
        If _ValDescontoCondicionalConf_ppr_W Is Nothing Then
          _ValDescontoCondicionalConf_ppr_W = TearOff.ValDescontoCondicionalConf_ppr
        End If
        Return _ValDescontoCondicionalConf_ppr_W
      End Get
    End Property
    ''' <summary>
    ''' NumMdrPreferencial_ppr is both the last getter here and the last field cleared in
    ''' AggregateClauseReset. Because the two lists end on the same column, comparing their tails
    ''' makes a missing reset line easy to see.
    ''' </summary>
    Public ReadOnly Property NumMdrPreferencial_ppr() As AggregateParameter
      Get
        If _NumMdrPreferencial_ppr_W Is Nothing Then
          _NumMdrPreferencial_ppr_W = TearOff.NumMdrPreferencial_ppr
        End If
        Return _NumMdrPreferencial_ppr_W
      End Get
    End Property

    ''' <summary>
    ''' Returns the clause to the state it had before any column was read: every cached parameter
    ''' is dropped, then the entity query's aggregate parameters are flushed. Each _W field needs
    ''' its own line here, including columns such as Num_ppr and Valor_ppr that have no cached
    ''' getter above. A field left off keeps returning the parameter it held before the reset.
    ''' </summary>
    Public Sub AggregateClauseReset()

      ' The fields are set to Nothing in the same call that flushes the query, and the two steps
      ' belong together. Clearing only the fields would leave the old parameters registered in
      ' the query while new reads register more. Flushing only the query would leave the getters
      ' handing back parameters the query was told to drop.
      _Num_ppr_W = Nothing
      ' These assignments are independent, so their relative order does not matter. What matters
      ' is that all of them run before the flush at the end.
      _User_ppr_W = Nothing
      _NumParcGer_ppr_W = Nothing
      _Tipo_ppr_W = Nothing
      _NumParc_ppr_W = Nothing
      _NumProp_ppr_W = Nothing
      _NumReceb_ppr_W = Nothing
      ' _Data_ppr_W and _DataCad_ppr_W further down are different fields. Clearing one leaves the
      ' other's cached parameter in place until its own line runs.
      _Data_ppr_W = Nothing
      _PorcentVl_ppr_W = Nothing
      _Valor_ppr_W = Nothing
      _ValorConf_ppr_W = Nothing
      _VlCorrecao_ppr_W = Nothing
      _VlCorrecaoConf_ppr_W = Nothing
      _VlMulta_ppr_W = Nothing
      _VlMultaConf_ppr_W = Nothing
      _VlJurosParc_ppr_W = Nothing
      _VlJurosParcConf_ppr_W = Nothing
      _VlJuros_ppr_W = Nothing
      ' _VlJurosConf_ppr_W is the field behind the getter described at the top of the class. After
      ' this line, its next read goes through TearOff and adds a fresh parameter.
      _VlJurosConf_ppr_W = Nothing
      _VlDesconto_ppr_W = Nothing
      _VlDescontoConf_ppr_W = Nothing
      _VlAcresConf_ppr_W = Nothing
      _VlAcres_ppr_W = Nothing
      _Status_ppr_W = Nothing
      _UserDesc_ppr_W = Nothing
      _EParte_ppr_W = Nothing
      ' _Cap_ppr_W is cleared separately from the Cap-prefixed fields below. Each of those needs
      ' its own assignment to be reset.
      _Cap_ppr_W = Nothing
      _ValorResiduo_ppr_W = Nothing
      _DtCalReaj_ppr_W = Nothing
      _VlrDescAdiant_ppr_W = Nothing
      _VlCorrecaoAtrConf_ppr_W = Nothing
      _VlCorrecaoAtr_ppr_W = Nothing
      _CapCorrecaoAtr_ppr_W = Nothing
      _CapJuros_ppr_W = Nothing
      _CapCorrecao_ppr_W = Nothing
      _CapMulta_ppr_W = Nothing
      _CapJurosAtr_ppr_W = Nothing
      _CapAcrescimo_ppr_W = Nothing
      _CapDesconto_ppr_W = Nothing
      _Anexos_ppr_W = Nothing
      _CapDescontoAntec_ppr_W = Nothing
      _VlJurosParcEmb_ppr_W = Nothing
      _VlJurosParcEmbConf_ppr_W = Nothing
      _VlCorrecaoEmb_ppr_W = Nothing
      _VlCorrecaoEmbConf_ppr_W = Nothing
      _CapTaxaBol_ppr_W = Nothing
      _VlTaxaBol_ppr_W = Nothing
      _VlTaxaBolConf_ppr_W = Nothing
      _ValDescontoCusta_ppr_W = Nothing
      _ValDescontoCustaConf_ppr_W = Nothing
      _CapDescontoCusta_ppr_W = Nothing
      _ValDescontoImposto_ppr_W = Nothing
      _ValDescontoImpostoConf_ppr_W = Nothing
      _DataCad_ppr_W = Nothing
      _CapRepasse_ppr_W = Nothing
      _NumeroBanco_ppr_W = Nothing
      _ContaBanco_ppr_W = Nothing
      _TipoSeguro_ppr_W = Nothing
      _ValorPrincipalPrice_ppr_W = Nothing
      _ValorJurosPrice_ppr_W = Nothing
      _CobrarJurosProRataPrimeiroMes_ppr_W = Nothing
      _CapDescontoCondicional_ppr_W = Nothing
      _ValDescontoCondicional_ppr_W = Nothing
      _ValDescontoCondicionalConf_ppr_W = Nothing
      ' After this last assignment, every field cleared in this method is Nothing. A reset that
      ' then fails at the flush still leaves each of these getters rebuilding on its next read.
      _NumMdrPreferencial_ppr_W = Nothing
      ' _entity is reached through this clause, so only the query of the entity this clause
      ' belongs to is flushed. If _entity or its Query is Nothing, a NullReferenceException is
      ' raised here, after every field above has already been cleared.
      _entity.Query.FlushAggregateParameters()

    End Sub

    <ComVisible(False)> _
    Partial Public Class TearOffAggregateParameter

      ''' <summary>
      ''' TearOffAggregateParameter builds parameters without caching: each property read creates
      ''' a new AggregateParameter and adds it to the query of the clause's entity. Reading the
      ''' same property twice registers two parameters, so code that wants one parameter per
      ''' column should read it once and keep it, as the AggregateClause getters do.
      ''' ComVisible(False) keeps this type hidden from COM clients even when the assembly is
      ''' exposed to COM.
      ''' </summary>
      Public Sub New(ByVal clause As AggregateClause)
        ' The clause is not checked for Nothing. Passing Nothing succeeds here, then fails with
        ' a NullReferenceException on the first property read, when _clause._entity is
        ' dereferenced.
        Me._clause = clause
      End Sub

      ''' <summary>
      ''' The first argument is the column name as a string and the second is the matching member
      ''' of Parameters. When a column is renamed, the string, the Parameters member and the
      ''' property name must change together, because the compiler only checks the latter two.
      ''' </summary>
      Public ReadOnly Property Num_ppr() As AggregateParameter
        Get
          ' New runs on every read, so two reads of Num_ppr give two distinct objects with the
          ' same column name and the same Parameters member.
          Dim where As AggregateParameter = New AggregateParameter("Num_ppr", Parameters.Num_ppr)
          ' Registration happens inside the getter, so merely reading this property registers a
          ' parameter with the query. That includes an evaluation in a debugger watch window.
          Me._clause._entity.Query.AddAggregateParameter(where)
          ' The object handed back is the same one just passed to AddAggregateParameter. This
          ' class keeps no reference to it afterwards.
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same shape as Num_ppr: construct, register with the query, return. Only the column string
      ''' and the Parameters member differ from one property to the next.
      ''' </summary>
      Public ReadOnly Property User_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("User_ppr", Parameters.User_ppr)
          ' The parameter is added before Return runs, so if AddAggregateParameter throws, the
          ' caller never receives the object.
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumParcGer_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("NumParcGer_ppr", Parameters.NumParcGer_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("Tipo_ppr", Parameters.Tipo_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumParc_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("NumParc_ppr", Parameters.NumParc_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumProp_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("NumProp_ppr", Parameters.NumProp_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumReceb_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("NumReceb_ppr", Parameters.NumReceb_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Data_ppr() As AggregateParameter
        Get
          ' Data_ppr names the column "Data_ppr". The cached DataCad_ppr getter in AggregateClause
          ' reads a different TearOff member, so the two never share a parameter.
          Dim where As AggregateParameter = New AggregateParameter("Data_ppr", Parameters.Data_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PorcentVl_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("PorcentVl_ppr", Parameters.PorcentVl_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Valor_ppr() As AggregateParameter
        Get
          ' Example: reading Valor_ppr three times in a row through this class adds three
          ' AggregateParameter objects for "Valor_ppr" to the query, each a distinct instance.
          Dim where As AggregateParameter = New AggregateParameter("Valor_ppr", Parameters.Valor_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValorConf_ppr and Valor_ppr differ only in the Conf suffix. Each has its own string and
      ''' Parameters member, so one cannot stand in for the other.
      ''' </summary>
      Public ReadOnly Property ValorConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("ValorConf_ppr", Parameters.ValorConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlCorrecao_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlCorrecao_ppr", Parameters.VlCorrecao_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlCorrecaoConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoConf_ppr", Parameters.VlCorrecaoConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlMulta_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlMulta_ppr", Parameters.VlMulta_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlMultaConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlMultaConf_ppr", Parameters.VlMultaConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlJurosParc_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlJurosParc_ppr", Parameters.VlJurosParc_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlJurosParcConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlJurosParcConf_ppr", Parameters.VlJurosParcConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlJuros_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlJuros_ppr", Parameters.VlJuros_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' The AggregateClause getter of this name calls this property only while _VlJurosConf_ppr_W
      ''' is Nothing. Reading this property directly as well adds a second parameter for the column
      ''' next to the cached one.
      ''' </summary>
      Public ReadOnly Property VlJurosConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlJurosConf_ppr", Parameters.VlJurosConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' This is reached from AggregateClause.VlDesconto_ppr on that getter's first read after
      ''' construction or after a reset.
      ''' </summary>
      Public ReadOnly Property VlDesconto_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlDesconto_ppr", Parameters.VlDesconto_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlDescontoConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlDescontoConf_ppr", Parameters.VlDescontoConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlAcresConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlAcresConf_ppr", Parameters.VlAcresConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlAcres_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlAcres_ppr", Parameters.VlAcres_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Status_ppr is registered the same way as the numeric columns. Nothing here checks the
      ''' column's data type.
      ''' </summary>
      Public ReadOnly Property Status_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("Status_ppr", Parameters.Status_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UserDesc_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("UserDesc_ppr", Parameters.UserDesc_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property EParte_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("EParte_ppr", Parameters.EParte_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' This is also what AggregateClause.Cap_ppr stores in _Cap_ppr_W on its first read in a
      ''' cycle.
      ''' </summary>
      Public ReadOnly Property Cap_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("Cap_ppr", Parameters.Cap_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValorResiduo_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("ValorResiduo_ppr", Parameters.ValorResiduo_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DtCalReaj_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("DtCalReaj_ppr", Parameters.DtCalReaj_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' The column string "VlrDescAdiant_ppr" starts with Vlr, not Vl, matching the property and
      ''' the Parameters member it is paired with.
      ''' </summary>
      Public ReadOnly Property VlrDescAdiant_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlrDescAdiant_ppr", Parameters.VlrDescAdiant_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property VlCorrecaoAtrConf_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoAtrConf_ppr", Parameters.VlCorrecaoAtrConf_ppr)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' VlCorrecaoAtr_ppr comes after VlCorrecaoAtrConf_ppr here, the same order as in
      ''' AggregateClause. As with the other pairs, the two are built and registered independently.
      ''' </summary>
      Public ReadOnly Property VlCorrecaoAtr_ppr() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoAtr_ppr", Parameters.VlCorrecaoAtr_ppr)
          ' Like every property in this class, this one dereferences _clause, its _entity and the
          ' entity's Query in turn. A Nothing at any step raises a NullReferenceException before
          ' anything is added.
          Me._clause._entity.Query.AddAggregateParameter(where)
          ' The fresh object goes back to the caller. When the caller is
          ' AggregateClause.VlCorrecaoAtr_ppr, it is stored in _VlCorrecaoAtr_ppr_W until the next
          ' reset.
          Return where
        End Get
      End Property


      ''' <summary>
      ''' Assigned only in the constructor. Every getter depends on it to reach _entity.Query.
      ''' </summary>
      Private _clause As AggregateClause
    End Class
  End Class


#End Region

End Class
