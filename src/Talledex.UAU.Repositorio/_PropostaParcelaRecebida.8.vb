' Holds, for an abstract partial entity built on SqlClientEntity, two nested helpers whose column
' names all end in _ppr. MyFields is a private set of UAUADODB.Field references, one plain get/set
' property per column, with no logic beyond storing and returning what was assigned. WhereClause
' is bound to a BusinessEntity when it is constructed and hands out one WhereParameter per column.
' The first read of any column property builds a single TearOffWhereParameter around the clause,
' asks it for that column, and caches the answer in a field for that column. Later reads of the
' same column return the cached parameter, so anything set on it stays for the life of the clause.
Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Where Clause "
    Partial Private Class MyFields

        ''' <summary>
        ''' This and the properties below are plain accessors with no checks. Whatever is
        ''' assigned, Nothing included, is returned unchanged on the next read.
        ''' </summary>
        Public Property UserDesc_ppr() As UAUADODB.Field
            Get
                ' The getter only reads the backing field. Unlike the WhereClause column getters,
                ' it never creates a value on demand, so a read before any assignment returns
                ' whatever the field already holds.
                Return _UserDesc_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Assignment replaces the stored reference outright. The Field held before is not
                ' closed, released or compared with the new one here, and assigning the same Field
                ' twice has no further effect.
                _UserDesc_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' Each property owns its own backing field, so assigning EParte_ppr leaves UserDesc_ppr
        ''' and every other entry unchanged, and the properties can be filled in any order.
        ''' </summary>
        Public Property EParte_ppr() As UAUADODB.Field
            Get
                Return _EParte_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EParte_ppr = value
            End Set
        End Property
        Public Property Cap_ppr() As UAUADODB.Field
            Get
                Return _Cap_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cap_ppr = value
            End Set
        End Property
        Public Property ValorResiduo_ppr() As UAUADODB.Field
            Get
                Return _ValorResiduo_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorResiduo_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' The type is UAUADODB.Field for every property here, whether the column name suggests a
        ''' date, an amount or something else. This accessor does no conversion or type check of its
        ''' own.
        ''' </summary>
        Public Property DtCalReaj_ppr() As UAUADODB.Field
            Get
                Return _DtCalReaj_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtCalReaj_ppr = value
            End Set
        End Property
        Public Property VlrDescAdiant_ppr() As UAUADODB.Field
            Get
                Return _VlrDescAdiant_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlrDescAdiant_ppr = value
            End Set
        End Property
        Public Property VlCorrecaoAtrConf_ppr() As UAUADODB.Field
            Get
                Return _VlCorrecaoAtrConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecaoAtrConf_ppr = value
            End Set
        End Property
        Public Property VlCorrecaoAtr_ppr() As UAUADODB.Field
            Get
                Return _VlCorrecaoAtr_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecaoAtr_ppr = value
            End Set
        End Property
        Public Property CapCorrecaoAtr_ppr() As UAUADODB.Field
            Get
                Return _CapCorrecaoAtr_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecaoAtr_ppr = value
            End Set
        End Property
        Public Property CapJuros_ppr() As UAUADODB.Field
            Get
                Return _CapJuros_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJuros_ppr = value
            End Set
        End Property
        Public Property CapCorrecao_ppr() As UAUADODB.Field
            Get
                Return _CapCorrecao_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecao_ppr = value
            End Set
        End Property
        Public Property CapMulta_ppr() As UAUADODB.Field
            Get
                Return _CapMulta_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapMulta_ppr = value
            End Set
        End Property
        Public Property CapJurosAtr_ppr() As UAUADODB.Field
            Get
                Return _CapJurosAtr_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJurosAtr_ppr = value
            End Set
        End Property
        Public Property CapAcrescimo_ppr() As UAUADODB.Field
            Get
                Return _CapAcrescimo_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapAcrescimo_ppr = value
            End Set
        End Property
        Public Property CapDesconto_ppr() As UAUADODB.Field
            Get
                Return _CapDesconto_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDesconto_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' Anexos_ppr gets no special handling. Nothing in these accessors inspects the Field it
        ''' stores, so every column is treated alike.
        ''' </summary>
        Public Property Anexos_ppr() As UAUADODB.Field
            Get
                Return _Anexos_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_ppr = value
            End Set
        End Property
        Public Property CapDescontoAntec_ppr() As UAUADODB.Field
            Get
                Return _CapDescontoAntec_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoAntec_ppr = value
            End Set
        End Property
        Public Property VlJurosParcEmb_ppr() As UAUADODB.Field
            Get
                Return _VlJurosParcEmb_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJurosParcEmb_ppr = value
            End Set
        End Property
        Public Property VlJurosParcEmbConf_ppr() As UAUADODB.Field
            Get
                Return _VlJurosParcEmbConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJurosParcEmbConf_ppr = value
            End Set
        End Property
        Public Property VlCorrecaoEmb_ppr() As UAUADODB.Field
            Get
                Return _VlCorrecaoEmb_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecaoEmb_ppr = value
            End Set
        End Property
        Public Property VlCorrecaoEmbConf_ppr() As UAUADODB.Field
            Get
                Return _VlCorrecaoEmbConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecaoEmbConf_ppr = value
            End Set
        End Property
        Public Property CapTaxaBol_ppr() As UAUADODB.Field
            Get
                Return _CapTaxaBol_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapTaxaBol_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' VlTaxaBol_ppr and VlTaxaBolConf_ppr are kept in separate fields, _VlTaxaBol_ppr and
        ''' _VlTaxaBolConf_ppr, and neither accessor copies one into the other.
        ''' </summary>
        Public Property VlTaxaBol_ppr() As UAUADODB.Field
            Get
                Return _VlTaxaBol_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlTaxaBol_ppr = value
            End Set
        End Property
        Public Property VlTaxaBolConf_ppr() As UAUADODB.Field
            Get
                Return _VlTaxaBolConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlTaxaBolConf_ppr = value
            End Set
        End Property
        Public Property ValDescontoCusta_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoCusta_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCusta_ppr = value
            End Set
        End Property
        Public Property ValDescontoCustaConf_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoCustaConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCustaConf_ppr = value
            End Set
        End Property
        Public Property CapDescontoCusta_ppr() As UAUADODB.Field
            Get
                Return _CapDescontoCusta_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCusta_ppr = value
            End Set
        End Property
        Public Property ValDescontoImposto_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoImposto_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoImposto_ppr = value
            End Set
        End Property
        Public Property ValDescontoImpostoConf_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoImpostoConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoImpostoConf_ppr = value
            End Set
        End Property
        Public Property DataCad_ppr() As UAUADODB.Field
            Get
                Return _DataCad_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_ppr = value
            End Set
        End Property
        Public Property CapRepasse_ppr() As UAUADODB.Field
            Get
                Return _CapRepasse_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapRepasse_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' NumeroBanco_ppr and ContaBanco_ppr are independent slots. Assigning one does not fill
        ''' the other, so code that needs both must set both.
        ''' </summary>
        Public Property NumeroBanco_ppr() As UAUADODB.Field
            Get
                Return _NumeroBanco_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumeroBanco_ppr = value
            End Set
        End Property
        Public Property ContaBanco_ppr() As UAUADODB.Field
            Get
                Return _ContaBanco_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ContaBanco_ppr = value
            End Set
        End Property
        Public Property TipoSeguro_ppr() As UAUADODB.Field
            Get
                Return _TipoSeguro_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoSeguro_ppr = value
            End Set
        End Property
        Public Property ValorPrincipalPrice_ppr() As UAUADODB.Field
            Get
                Return _ValorPrincipalPrice_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorPrincipalPrice_ppr = value
            End Set
        End Property
        Public Property ValorJurosPrice_ppr() As UAUADODB.Field
            Get
                Return _ValorJurosPrice_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorJurosPrice_ppr = value
            End Set
        End Property
        Public Property CobrarJurosProRataPrimeiroMes_ppr() As UAUADODB.Field
            Get
                Return _CobrarJurosProRataPrimeiroMes_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosProRataPrimeiroMes_ppr = value
            End Set
        End Property
        Public Property CapDescontoCondicional_ppr() As UAUADODB.Field
            Get
                Return _CapDescontoCondicional_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCondicional_ppr = value
            End Set
        End Property
        Public Property ValDescontoCondicional_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoCondicional_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCondicional_ppr = value
            End Set
        End Property
        Public Property ValDescontoCondicionalConf_ppr() As UAUADODB.Field
            Get
                Return _ValDescontoCondicionalConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCondicionalConf_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' Like every MyFields property, this one has a public getter and setter. But MyFields
        ''' itself is a private nested class, so only code inside _PropostaParcelaRecebida can reach
        ''' it.
        ''' </summary>
        Public Property NumMdrPreferencial_ppr() As UAUADODB.Field
            Get
                Return _NumMdrPreferencial_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMdrPreferencial_ppr = value
            End Set
        End Property

    End Class

    ''' <summary>
    '''  Represents the columns that the class will use in a WHERE statement.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Stores the entity as given, without testing it for Nothing. This constructor is the
        ''' only place _entity is set, so the clause stays bound to that one entity for its
        ''' whole life.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' Because this assignment is the whole body, a clause built with Nothing still
            ' constructs. None of the column getters in this class read _entity, so they behave
            ' the same either way.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' All the column properties below read through this one property. So every
        ''' WhereParameter in a single WhereClause comes from the same TearOffWhereParameter,
        ''' which is built around this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is built on the first read rather than in the constructor. A
                ' WhereClause that never touches a column costs only the entity reference.
                ' Every later read returns the same instance.
                If _tearOff Is Nothing Then
                    ' Me is passed rather than _entity, which ties the tear-off to this particular
                    ' clause. Two WhereClause objects over the same entity each build their own
                    ' tear-off and cache their own parameters.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Returning the stored field rather than a new object is what lets every column
                ' getter share one tear-off. After the first read, this getter is one Nothing test
                ' and a return.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read. The Is Nothing test above relies on that
        ''' default to tell "not yet built" from "built".
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read takes the parameter from the tear-off and keeps it. Every later read
        ''' returns that same object. A value or operator set through one read of Num_ppr is
        ''' still there on the next read, and stays for as long as this WhereClause lives.
        ''' </summary>
        Public ReadOnly Property Num_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Reading any column here also forces the tear-off to be built, if it was not
                ' built yet. If the tear-off ever returns Nothing for a column, the cache
                ' stays empty and the tear-off is asked again on every read.
                If _Num_ppr_W Is Nothing Then
                    _Num_ppr_W = TearOff.Num_ppr
                End If
                ' The object returned is the cached one, not a fresh copy. Callers that want a
                ' separate condition on the same column must use a different WhereClause.
                Return _Num_ppr_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy-cache pattern as Num_ppr. Each column has its own backing field, so
        ''' reading one column never builds or resets another.
        ''' </summary>
        Public ReadOnly Property User_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _User_ppr_W Is Nothing Then
                    ' Trace on a new clause where User_ppr is read first: _User_ppr_W is Nothing,
                    ' TearOff finds _tearOff Nothing and builds it, TearOff.User_ppr is stored and
                    ' returned. A second read skips both steps.
                    _User_ppr_W = TearOff.User_ppr
                End If
                Return _User_ppr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumParcGer_ppr_W Is Nothing Then
                    ' If Num_ppr or User_ppr was read earlier, TearOff returns the tear-off built
                    ' then. So this first read of NumParcGer_ppr adds one cached parameter but no
                    ' second tear-off.
                    _NumParcGer_ppr_W = TearOff.NumParcGer_ppr
                End If
                Return _NumParcGer_ppr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Tipo_ppr_W Is Nothing Then
                    ' Tipo_ppr is fetched from the tear-off member with the same name. Renaming
                    ' the column means renaming the property, its backing field and the TearOff
                    ' member together, or this line no longer compiles.
                    _Tipo_ppr_W = TearOff.Tipo_ppr
                End If
                Return _Tipo_ppr_W
            End Get
        End Property

        Public ReadOnly Property NumParc_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumParc_ppr_W Is Nothing Then
                    ' Example: a caller reads NumParc_ppr twice and then NumProp_ppr. The first
                    ' NumParc_ppr read goes to the tear-off, the second returns the cached field,
                    ' and the NumProp_ppr read goes to the tear-off once more, so there are two
                    ' tear-off lookups in all.
                    _NumParc_ppr_W = TearOff.NumParc_ppr
                End If
                Return _NumParc_ppr_W
            End Get
        End Property

        Public ReadOnly Property NumProp_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumProp_ppr_W Is Nothing Then
                    ' No member of this class sets _NumProp_ppr_W back to Nothing. Once it is
                    ' filled, it is never fetched from the tear-off again.
                    _NumProp_ppr_W = TearOff.NumProp_ppr
                End If
                Return _NumProp_ppr_W
            End Get
        End Property

        Public ReadOnly Property NumReceb_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumReceb_ppr_W Is Nothing Then
                    ' Read order does not matter. Each getter tests only its own field, and
                    ' TearOff builds itself on whichever column read comes first.
                    _NumReceb_ppr_W = TearOff.NumReceb_ppr
                End If
                Return _NumReceb_ppr_W
            End Get
        End Property

        Public ReadOnly Property Data_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Data_ppr_W Is Nothing Then
                    ' Data_ppr returns the same WhereParameter type as the amount columns, and the
                    ' getter adds no date handling of its own.
                    _Data_ppr_W = TearOff.Data_ppr
                End If
                Return _Data_ppr_W
            End Get
        End Property

        Public ReadOnly Property PorcentVl_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcentVl_ppr_W Is Nothing Then
                    ' The property returns the same instance every time. A caller may keep a local
                    ' reference to PorcentVl_ppr and still see later changes made through the
                    ' property.
                    _PorcentVl_ppr_W = TearOff.PorcentVl_ppr
                End If
                Return _PorcentVl_ppr_W
            End Get
        End Property

        Public ReadOnly Property Valor_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Valor_ppr_W Is Nothing Then
                    ' Valor_ppr is cached in _Valor_ppr_W, and this getter never touches
                    ' _ValorConf_ppr_W, which the next property fills on its own first read.
                    _Valor_ppr_W = TearOff.Valor_ppr
                End If
                Return _Valor_ppr_W
            End Get
        End Property

        Public ReadOnly Property ValorConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorConf_ppr_W Is Nothing Then
                    _ValorConf_ppr_W = TearOff.ValorConf_ppr
                End If
                Return _ValorConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecao_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlCorrecao_ppr_W Is Nothing Then
                    ' This is cached in _VlCorrecao_ppr_W, while the Conf variant below uses
                    ' _VlCorrecaoConf_ppr_W. Reading one leaves the other Nothing until its own
                    ' first read.
                    _VlCorrecao_ppr_W = TearOff.VlCorrecao_ppr
                End If
                Return _VlCorrecao_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlCorrecaoConf_ppr_W Is Nothing Then
                    _VlCorrecaoConf_ppr_W = TearOff.VlCorrecaoConf_ppr
                End If
                Return _VlCorrecaoConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlMulta_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlMulta_ppr_W Is Nothing Then
                    _VlMulta_ppr_W = TearOff.VlMulta_ppr
                End If
                Return _VlMulta_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlMultaConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlMultaConf_ppr_W Is Nothing Then
                    _VlMultaConf_ppr_W = TearOff.VlMultaConf_ppr
                End If
                Return _VlMultaConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParc_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlJurosParc_ppr_W Is Nothing Then
                    ' Example: reading VlJurosParc_ppr and then VlJuros_ppr fills
                    ' _VlJurosParc_ppr_W and _VlJuros_ppr_W. _VlJurosParcConf_ppr_W and
                    ' _VlJurosConf_ppr_W stay Nothing, since the similar names share nothing in
                    ' the code.
                    _VlJurosParc_ppr_W = TearOff.VlJurosParc_ppr
                End If
                Return _VlJurosParc_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParcConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlJurosParcConf_ppr_W Is Nothing Then
                    _VlJurosParcConf_ppr_W = TearOff.VlJurosParcConf_ppr
                End If
                Return _VlJurosParcConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlJuros_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlJuros_ppr_W Is Nothing Then
                    ' VlJuros_ppr and VlJurosParc_ppr differ only by Parc in the name. Each getter
                    ' reads its own tear-off member, so mixing them up in a caller changes which
                    ' WhereParameter comes back.
                    _VlJuros_ppr_W = TearOff.VlJuros_ppr
                End If
                Return _VlJuros_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlJurosConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlJurosConf_ppr_W Is Nothing Then
                    _VlJurosConf_ppr_W = TearOff.VlJurosConf_ppr
                End If
                Return _VlJurosConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlDesconto_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlDesconto_ppr_W Is Nothing Then
                    ' Any state a caller sets on the parameter returned here is visible to every
                    ' later read of VlDesconto_ppr on the same clause, because the same object is
                    ' returned each time.
                    _VlDesconto_ppr_W = TearOff.VlDesconto_ppr
                End If
                Return _VlDesconto_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlDescontoConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlDescontoConf_ppr_W Is Nothing Then
                    _VlDescontoConf_ppr_W = TearOff.VlDescontoConf_ppr
                End If
                Return _VlDescontoConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlAcresConf_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlAcresConf_ppr_W Is Nothing Then
                    ' VlAcresConf_ppr comes before VlAcres_ppr, the reverse of the other Conf
                    ' pairs. The order has no effect, since no getter depends on another having
                    ' run.
                    _VlAcresConf_ppr_W = TearOff.VlAcresConf_ppr
                End If
                Return _VlAcresConf_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlAcres_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlAcres_ppr_W Is Nothing Then
                    _VlAcres_ppr_W = TearOff.VlAcres_ppr
                End If
                Return _VlAcres_ppr_W
            End Get
        End Property

        Public ReadOnly Property Status_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Status_ppr_W Is Nothing Then
                    ' Status_ppr works like every other column here. The getter sets no default
                    ' value or operator on the parameter before handing it out.
                    _Status_ppr_W = TearOff.Status_ppr
                End If
                Return _Status_ppr_W
            End Get
        End Property

        ''' <summary>
        ''' The name matches the UserDesc_ppr property on MyFields, but the two are separate
        ''' members. This one returns a WhereParameter cached in _UserDesc_ppr_W, and that one
        ''' returns a UAUADODB.Field.
        ''' </summary>
        Public ReadOnly Property UserDesc_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UserDesc_ppr_W Is Nothing Then
                    _UserDesc_ppr_W = TearOff.UserDesc_ppr
                End If
                Return _UserDesc_ppr_W
            End Get
        End Property

        Public ReadOnly Property EParte_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EParte_ppr_W Is Nothing Then
                    ' On a first read of EParte_ppr, there is one Nothing test on _EParte_ppr_W,
                    ' one on _tearOff inside TearOff, and then the tear-off member read. After
                    ' that, only the first test remains.
                    _EParte_ppr_W = TearOff.EParte_ppr
                End If
                Return _EParte_ppr_W
            End Get
        End Property

        Public ReadOnly Property Cap_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cap_ppr_W Is Nothing Then
                    ' Inside WhereClause, the plain name Cap_ppr resolves to this WhereParameter
                    ' property, not to the UAUADODB.Field property of the same name on MyFields.
                    _Cap_ppr_W = TearOff.Cap_ppr
                End If
                Return _Cap_ppr_W
            End Get
        End Property

        Public ReadOnly Property ValorResiduo_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorResiduo_ppr_W Is Nothing Then
                    ' ValorResiduo_ppr gets no special treatment. Like every column here, the
                    ' getter passes the tear-off's result through unchanged.
                    _ValorResiduo_ppr_W = TearOff.ValorResiduo_ppr
                End If
                Return _ValorResiduo_ppr_W
            End Get
        End Property

        Public ReadOnly Property DtCalReaj_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DtCalReaj_ppr_W Is Nothing Then
                    _DtCalReaj_ppr_W = TearOff.DtCalReaj_ppr
                End If
                Return _DtCalReaj_ppr_W
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_ppr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VlrDescAdiant_ppr_W Is Nothing Then
                    ' This is the last column property of this clause. Its field
                    ' _VlrDescAdiant_ppr_W follows the same rule as the others: Nothing until the
                    ' first read.
                    _VlrDescAdiant_ppr_W = TearOff.VlrDescAdiant_ppr
                End If
                Return _VlrDescAdiant_ppr_W
            End Get
        End Property

        ''' <summary>
        ''' Each of these starts as Nothing, and the getters treat Nothing as "not yet fetched".
        ''' This clause exposes 30 column properties. So one instance holds at most 30 cached
        ''' parameters plus one tear-off, however often the columns are read.
        ''' </summary>
        Private _Num_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _User_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumParcGer_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Tipo_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumParc_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumProp_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumReceb_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Data_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcentVl_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Valor_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlCorrecao_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlCorrecaoConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlMulta_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlMultaConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJurosParc_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJurosParcConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJuros_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJurosConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlDesconto_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlDescontoConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlAcresConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlAcres_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Status_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UserDesc_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EParte_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Cap_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorResiduo_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DtCalReaj_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlrDescAdiant_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' From here down to _NumMdrPreferencial_ppr_W, and starting at _UserDesc_ppr_W above, the
        ''' field names follow the MyFields property list in the same order with _W added. The two
        ''' lists are linked by name only, since no code here passes a Field to a WhereParameter.
        ''' </summary>
        Private _VlCorrecaoAtrConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlCorrecaoAtr_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapCorrecaoAtr_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapJuros_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapCorrecao_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapMulta_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapJurosAtr_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapAcrescimo_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapDesconto_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapDescontoAntec_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJurosParcEmb_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlJurosParcEmbConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlCorrecaoEmb_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlCorrecaoEmbConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapTaxaBol_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlTaxaBol_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlTaxaBolConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoCusta_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoCustaConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapDescontoCusta_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoImposto_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoImpostoConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapRepasse_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumeroBanco_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ContaBanco_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoSeguro_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorPrincipalPrice_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorJurosPrice_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CapDescontoCondicional_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoCondicional_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDescontoCondicionalConf_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Like the others, this is an instance field, so cached parameters are never shared
        ''' between WhereClause objects, even when they were built for the same entity.
        ''' </summary>
        Private _NumMdrPreferencial_ppr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Written only by the constructor and read nowhere in this class. The WhereClause does
        ''' not change which entity it was built for.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region

End Class
