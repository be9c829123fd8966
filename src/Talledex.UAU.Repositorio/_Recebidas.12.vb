' Supplies part of two helpers nested in the _Recebidas entity: a WhereClause that gives out one
' WhereParameter per column, and a MyFields that holds one UAUADODB.Field per column. On its first
' read, a WhereClause column property goes through TearOff, which builds a TearOffWhereParameter
' from the clause on demand, and caches that tear-off's parameter of the same name in the column's
' slot. The tear-off and the slots are the state the clause's reads share, so no setup call has to
' come before the first column read. MyFields does no work of its own: each property stores and
' returns a Field reference as given.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Each cache slot starts as Nothing and is filled the first time its property is read.
        ''' After that, the same WhereParameter instance comes back on every read, so conditions
        ''' set through one read are still there on the next.
        ''' </summary>
        Private _Empresa_rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' A slot belongs to a column only because that column's getter tests and fills it. A new
        ''' column needs its own slot: a getter pointed at another column's slot would return that
        ''' column's cached parameter.
        ''' </summary>
        Private _NumVend_Rec_W As WhereParameter = Nothing
        Private _Obra_Rec_W As WhereParameter = Nothing
        Private _NumParc_Rec_W As WhereParameter = Nothing
        Private _ParcType_Rec_W As WhereParameter = Nothing
        Private _Tipo_Rec_W As WhereParameter = Nothing
        Private _NumParcGer_Rec_W As WhereParameter = Nothing
        Private _NumReceb_Rec_W As WhereParameter = Nothing
        Private _Data_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' The order in which these slots are declared does not matter, since each getter reaches
        ''' its slot by name and not by position.
        ''' </summary>
        Private _PorcentVl_Rec_W As WhereParameter = Nothing
        Private _Valor_Rec_W As WhereParameter = Nothing
        Private _ValorConf_Rec_W As WhereParameter = Nothing
        Private _VlCorrecao_Rec_W As WhereParameter = Nothing
        Private _VlCorrecaoConf_Rec_W As WhereParameter = Nothing
        Private _VlMulta_Rec_W As WhereParameter = Nothing
        Private _VlMultaConf_Rec_W As WhereParameter = Nothing
        Private _VlJurosParc_Rec_W As WhereParameter = Nothing
        Private _VlJurosParcConf_Rec_W As WhereParameter = Nothing
        Private _VlJuros_Rec_W As WhereParameter = Nothing
        Private _VlJurosConf_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' VlDesconto_Rec and VlDescontoConf_Rec each get a slot here, so the Conf side of the
        ''' discount is cached apart from the plain side, as with the pairs named in the property
        ''' comments.
        ''' </summary>
        Private _VlDesconto_Rec_W As WhereParameter = Nothing
        Private _VlDescontoConf_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' VlAcresConf_Rec is declared before VlAcres_Rec, the reverse of the neighbouring pairs.
        ''' Slots are found by name, so this ordering changes nothing.
        ''' </summary>
        Private _VlAcresConf_Rec_W As WhereParameter = Nothing
        Private _VlAcres_Rec_W As WhereParameter = Nothing
        Private _Status_Rec_W As WhereParameter = Nothing
        Private _User_Rec_W As WhereParameter = Nothing
        Private _UserDesc_Rec_W As WhereParameter = Nothing
        Private _OrigParc_Rec_W As WhereParameter = Nothing
        Private _DataVenci_Rec_W As WhereParameter = Nothing
        Private _Cliente_Rec_W As WhereParameter = Nothing
        Private _EParte_Rec_W As WhereParameter = Nothing
        Private _JurosParc_Rec_W As WhereParameter = Nothing
        Private _ComoParc_Rec_W As WhereParameter = Nothing
        Private _IdxReaj_Rec_W As WhereParameter = Nothing
        Private _AmortParc_Rec_W As WhereParameter = Nothing
        Private _BegEndParc_Rec_W As WhereParameter = Nothing
        Private _DtIdxParc_Rec_W As WhereParameter = Nothing
        Private _DtJurParc_Rec_W As WhereParameter = Nothing
        Private _Cap_Rec_W As WhereParameter = Nothing
        Private _TotParc_Rec_W As WhereParameter = Nothing
        Private _DtParc_Rec_W As WhereParameter = Nothing
        Private _ValorResiduo_Rec_W As WhereParameter = Nothing
        Private _GrupoIdx_Rec_W As WhereParameter = Nothing
        Private _GrupoParc_Rec_W As WhereParameter = Nothing
        Private _DtCalReaj_Rec_W As WhereParameter = Nothing
        Private _VlrDescAdiant_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' Here too the Conf slot comes before its plain partner, with no effect on behaviour.
        ''' </summary>
        Private _VlCorrecaoAtrConf_Rec_W As WhereParameter = Nothing
        Private _VlCorrecaoAtr_Rec_W As WhereParameter = Nothing
        Private _CapCorrecaoAtr_Rec_W As WhereParameter = Nothing
        Private _CapJuros_Rec_W As WhereParameter = Nothing
        Private _CapCorrecao_Rec_W As WhereParameter = Nothing
        Private _CapMulta_Rec_W As WhereParameter = Nothing
        Private _CapJurosAtr_Rec_W As WhereParameter = Nothing
        Private _CapAcrescimo_Rec_W As WhereParameter = Nothing
        Private _CapDesconto_Rec_W As WhereParameter = Nothing
        Private _Anexos_Rec_W As WhereParameter = Nothing
        Private _CapDescontoAntec_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' The Emb value columns follow the same plain and Conf split, with four slots for two
        ''' pairs.
        ''' </summary>
        Private _VlJurosParcEmb_Rec_W As WhereParameter = Nothing
        Private _VlJurosParcEmbConf_Rec_W As WhereParameter = Nothing
        Private _VlCorrecaoEmb_Rec_W As WhereParameter = Nothing
        Private _VlCorrecaoEmbConf_Rec_W As WhereParameter = Nothing
        Private _CapTaxaBol_Rec_W As WhereParameter = Nothing
        Private _VlTaxaBol_Rec_W As WhereParameter = Nothing
        Private _VlTaxaBolConf_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' From NumCtp_Rec onward, each slot name matches a MyFields property below once the
        ''' trailing _W is dropped, so both nested classes cover these columns.
        ''' </summary>
        Private _NumCtp_Rec_W As WhereParameter = Nothing
        Private _OrigemCusta_Rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so the lowercase "_rec" on these slots is only
        ''' spelling. A new slot whose name differs from an existing one by case alone is a
        ''' duplicate declaration, not a second field.
        ''' </summary>
        Private _CobrarMulta_rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each Cobrar column gets its own slot, so conditions on several of them are kept side by
        ''' side in one clause.
        ''' </summary>
        Private _CobrarJurosAtr_rec_W As WhereParameter = Nothing
        Private _CobrarTxAdm_rec_W As WhereParameter = Nothing
        Private _CobrarImposto_rec_W As WhereParameter = Nothing
        Private _CobrarCorrecao_rec_W As WhereParameter = Nothing
        Private _CobrarCPMF_rec_W As WhereParameter = Nothing
        Private _RepassarLocador_rec_W As WhereParameter = Nothing
        Private _ValDescontoCusta_rec_W As WhereParameter = Nothing
        Private _ValDescontoCustaConf_rec_W As WhereParameter = Nothing
        Private _CapDescontoCusta_rec_W As WhereParameter = Nothing
        Private _ValDescontoImposto_rec_W As WhereParameter = Nothing
        Private _ValDescontoImpostoConf_rec_W As WhereParameter = Nothing
        Private _TotParcGrupo_rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' DataCad_Rec, DtJurosComJuros_Rec and CapRepasse_Rec keep the uppercase form inside the
        ''' lowercase group. Any casing used to refer to them reaches these same fields.
        ''' </summary>
        Private _DataCad_Rec_W As WhereParameter = Nothing
        Private _DtJurosComJuros_Rec_W As WhereParameter = Nothing
        Private _Obs_rec_W As WhereParameter = Nothing
        Private _DataIniPeriodoAluguel_rec_W As WhereParameter = Nothing
        Private _CapRepasse_Rec_W As WhereParameter = Nothing
        Private _NumeroBanco_rec_W As WhereParameter = Nothing
        Private _ContaBanco_rec_W As WhereParameter = Nothing
        Private _NumPcb_rec_W As WhereParameter = Nothing
        Private _DataSegJuros_rec_W As WhereParameter = Nothing
        Private _PorcSegJuros_rec_W As WhereParameter = Nothing
        Private _CarenciaAtraso_rec_W As WhereParameter = Nothing
        Private _CarenciaAtrasoCorrecao_rec_W As WhereParameter = Nothing
        Private _CobrarJurosProRata_rec_W As WhereParameter = Nothing
        Private _TipoSeguro_rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' ValorPrincipalPrice_rec and ValorJurosPrice_rec get separate slots, so a condition on
        ''' one leaves the other unset.
        ''' </summary>
        Private _ValorPrincipalPrice_rec_W As WhereParameter = Nothing
        Private _ValorJurosPrice_rec_W As WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_rec_W As WhereParameter = Nothing
        Private _CapDescontoCondicional_rec_W As WhereParameter = Nothing
        Private _ValDescontoCondicional_rec_W As WhereParameter = Nothing
        Private _ValDescontoCondicionalConf_rec_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the last slot. It lines up with the final MyFields property,
        ''' NumMdrPreferencial_rec.
        ''' </summary>
        Private _NumMdrPreferencial_rec_W As WhereParameter = Nothing

        ''' <summary>
        ''' This is the entity the clause was built for, stored as passed. There is no setter,
        ''' so a clause stays bound to that one entity for its whole life.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' No Nothing check is made here, so a missing entity is accepted without error at
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Construction does nothing beyond this store. No tear-off and no WhereParameter
            ' exists until TearOff or a column property is first read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on demand and then reused, so every column property of this
        ''' clause draws from one tear-off.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' This property is read-only and its field is private, so callers cannot swap in
        ''' another tear-off once one exists.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The check and the assignment are not synchronized. Exactly one tear-off per
                ' clause is only guaranteed when a single thread makes the first read.
                If _tearOff Is Nothing Then
                    ' The tear-off is constructed with this clause, so each WhereClause gets
                    ' its own tear-off instead of sharing one with other clauses.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Example: on a fresh clause, reading Obra_Rec and then Tipo_Rec runs the New
                ' branch once, during the Obra_Rec read. The Tipo_Rec read finds _tearOff already
                ' set and comes straight here.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every column property below follows this pattern. The first read copies the
        ''' tear-off's parameter for that column into the cache slot, and later reads return the
        ''' cached one without going back to the tear-off.
        ''' </summary>
        Public ReadOnly Property Empresa_rec() As WhereParameter
            Get
                ' Reading TearOff here may itself construct the tear-off, so no separate setup
                ' call is needed before the first column is read.
                If _Empresa_rec_W Is Nothing Then
                    ' Example: reading Empresa_rec twice on a fresh clause makes one call to
                    ' TearOff.Empresa_rec. The second read skips this line because the slot is
                    ' already set.
                    _Empresa_rec_W = TearOff.Empresa_rec
                End If
                ' If the tear-off hands back Nothing for this column, the slot stays Nothing
                ' and the next read asks the tear-off again.
                Return _Empresa_rec_W
            End Get
        End Property

        ''' <summary>
        ''' Each property is filled from the TearOff member of the same name. Renaming one side
        ''' without the other breaks the pairing.
        ''' </summary>
        Public ReadOnly Property NumVend_Rec() As WhereParameter
            Get
                ' The test is on the slot, not on the tear-off. A column whose slot is filled
                ' never touches TearOff again, even while other columns are still being read for
                ' the first time.
                If _NumVend_Rec_W Is Nothing Then
                    ' The slot keeps whatever the tear-off's NumVend_Rec returns at this moment.
                    ' Once the slot is set, this clause does not see later changes to what that
                    ' member returns.
                    _NumVend_Rec_W = TearOff.NumVend_Rec
                End If
                Return _NumVend_Rec_W
            End Get
        End Property

        Public ReadOnly Property Obra_Rec() As WhereParameter
            Get
                If _Obra_Rec_W Is Nothing Then
                    _Obra_Rec_W = TearOff.Obra_Rec
                End If
                Return _Obra_Rec_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Rec() As WhereParameter
            Get
                If _NumParc_Rec_W Is Nothing Then
                    ' Reading NumParc_Rec before any other column still creates the tear-off
                    ' inside this call, so the order in which columns are first read does not
                    ' change which tear-off they share.
                    _NumParc_Rec_W = TearOff.NumParc_Rec
                End If
                Return _NumParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property ParcType_Rec() As WhereParameter
            Get
                If _ParcType_Rec_W Is Nothing Then
                    _ParcType_Rec_W = TearOff.ParcType_Rec
                End If
                Return _ParcType_Rec_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Rec() As WhereParameter
            Get
                If _Tipo_Rec_W Is Nothing Then
                    _Tipo_Rec_W = TearOff.Tipo_Rec
                End If
                Return _Tipo_Rec_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Rec() As WhereParameter
            Get
                If _NumParcGer_Rec_W Is Nothing Then
                    ' NumParcGer_Rec and NumParc_Rec share a prefix but have separate slots and
                    ' separate tear-off members.
                    _NumParcGer_Rec_W = TearOff.NumParcGer_Rec
                End If
                Return _NumParcGer_Rec_W
            End Get
        End Property

        Public ReadOnly Property NumReceb_Rec() As WhereParameter
            Get
                If _NumReceb_Rec_W Is Nothing Then
                    _NumReceb_Rec_W = TearOff.NumReceb_Rec
                End If
                Return _NumReceb_Rec_W
            End Get
        End Property

        Public ReadOnly Property Data_Rec() As WhereParameter
            Get
                If _Data_Rec_W Is Nothing Then
                    _Data_Rec_W = TearOff.Data_Rec
                End If
                Return _Data_Rec_W
            End Get
        End Property

        Public ReadOnly Property PorcentVl_Rec() As WhereParameter
            Get
                If _PorcentVl_Rec_W Is Nothing Then
                    _PorcentVl_Rec_W = TearOff.PorcentVl_Rec
                End If
                Return _PorcentVl_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Valor_Rec and ValorConf_Rec are separate slots. A condition set on one leaves the
        ''' other untouched, and filtering on both requires reading both.
        ''' </summary>
        Public ReadOnly Property Valor_Rec() As WhereParameter
            Get
                ' Example: reading Valor_Rec twice and ValorConf_Rec once makes two tear-off
                ' member reads in all, one per slot. The second Valor_Rec read returns the cached
                ' parameter.
                If _Valor_Rec_W Is Nothing Then
                    _Valor_Rec_W = TearOff.Valor_Rec
                End If
                Return _Valor_Rec_W
            End Get
        End Property

        Public ReadOnly Property ValorConf_Rec() As WhereParameter
            Get
                If _ValorConf_Rec_W Is Nothing Then
                    _ValorConf_Rec_W = TearOff.ValorConf_Rec
                End If
                Return _ValorConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' The same independence holds for each plain/Conf pair that follows (VlCorrecao,
        ''' VlMulta, VlJurosParc, VlJuros). Each side has its own cache slot.
        ''' </summary>
        Public ReadOnly Property VlCorrecao_Rec() As WhereParameter
            Get
                If _VlCorrecao_Rec_W Is Nothing Then
                    _VlCorrecao_Rec_W = TearOff.VlCorrecao_Rec
                End If
                Return _VlCorrecao_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoConf_Rec() As WhereParameter
            Get
                If _VlCorrecaoConf_Rec_W Is Nothing Then
                    ' This slot is filled from TearOff.VlCorrecaoConf_Rec, not from the plain
                    ' member. It holds whatever the tear-off gives for the Conf column, not the
                    ' parameter cached for VlCorrecao_Rec.
                    _VlCorrecaoConf_Rec_W = TearOff.VlCorrecaoConf_Rec
                End If
                Return _VlCorrecaoConf_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlMulta_Rec() As WhereParameter
            Get
                If _VlMulta_Rec_W Is Nothing Then
                    _VlMulta_Rec_W = TearOff.VlMulta_Rec
                End If
                Return _VlMulta_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlMultaConf_Rec() As WhereParameter
            Get
                If _VlMultaConf_Rec_W Is Nothing Then
                    _VlMultaConf_Rec_W = TearOff.VlMultaConf_Rec
                End If
                Return _VlMultaConf_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParc_Rec() As WhereParameter
            Get
                If _VlJurosParc_Rec_W Is Nothing Then
                    _VlJurosParc_Rec_W = TearOff.VlJurosParc_Rec
                End If
                Return _VlJurosParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParcConf_Rec() As WhereParameter
            Get
                If _VlJurosParcConf_Rec_W Is Nothing Then
                    _VlJurosParcConf_Rec_W = TearOff.VlJurosParcConf_Rec
                End If
                Return _VlJurosParcConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' VlJuros_Rec and VlJurosParc_Rec above are different columns with different slots. A
        ''' condition set on one is not seen by reads of the other.
        ''' </summary>
        Public ReadOnly Property VlJuros_Rec() As WhereParameter
            Get
                If _VlJuros_Rec_W Is Nothing Then
                    _VlJuros_Rec_W = TearOff.VlJuros_Rec
                End If
                Return _VlJuros_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlJurosConf_Rec() As WhereParameter
            Get
                If _VlJurosConf_Rec_W Is Nothing Then
                    _VlJurosConf_Rec_W = TearOff.VlJurosConf_Rec
                End If
                Return _VlJurosConf_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlDesconto_Rec() As WhereParameter
            Get
                If _VlDesconto_Rec_W Is Nothing Then
                    ' This getter fills VlDesconto_Rec only from its own tear-off member and slot.
                    ' It leaves alone the _VlDescontoConf_Rec_W slot declared above.
                    _VlDesconto_Rec_W = TearOff.VlDesconto_Rec
                End If
                Return _VlDesconto_Rec_W
            End Get
        End Property

    End Class

#End Region    'WhereClause

#Region "MyFields"
    Partial Private Class MyFields
        ''' <summary>
        ''' MyFields is private to _Recebidas. Each property here is a plain pair over one backing
        ''' Field, with no caching, no creation on read and no checks, so Get returns exactly the
        ''' reference the last Set stored.
        ''' </summary>
        Public Property NumCtp_Rec() As UAUADODB.Field
            Get
                Return _NumCtp_Rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' There is no validation. Assigning Nothing clears the column's Field, and a later
                ' Get hands back Nothing without error.
                _NumCtp_Rec = value
            End Set
        End Property
        Public Property OrigemCusta_Rec() As UAUADODB.Field
            Get
                Return _OrigemCusta_Rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _OrigemCusta_Rec = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the WhereClause members, these properties have setters, so code inside _Recebidas
        ''' can replace a column's Field at any time. Nothing here tells anything else about the
        ''' change.
        ''' </summary>
        Public Property CobrarMulta_rec() As UAUADODB.Field
            Get
                Return _CobrarMulta_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarMulta_rec = value
            End Set
        End Property
        Public Property CobrarJurosAtr_rec() As UAUADODB.Field
            Get
                Return _CobrarJurosAtr_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosAtr_rec = value
            End Set
        End Property
        Public Property CobrarTxAdm_rec() As UAUADODB.Field
            Get
                Return _CobrarTxAdm_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarTxAdm_rec = value
            End Set
        End Property
        Public Property CobrarImposto_rec() As UAUADODB.Field
            Get
                Return _CobrarImposto_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarImposto_rec = value
            End Set
        End Property
        Public Property CobrarCorrecao_rec() As UAUADODB.Field
            Get
                Return _CobrarCorrecao_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarCorrecao_rec = value
            End Set
        End Property
        Public Property CobrarCPMF_rec() As UAUADODB.Field
            Get
                Return _CobrarCPMF_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarCPMF_rec = value
            End Set
        End Property
        Public Property RepassarLocador_rec() As UAUADODB.Field
            Get
                Return _RepassarLocador_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RepassarLocador_rec = value
            End Set
        End Property
        Public Property ValDescontoCusta_rec() As UAUADODB.Field
            Get
                Return _ValDescontoCusta_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCusta_rec = value
            End Set
        End Property
        ''' <summary>
        ''' ValDescontoCustaConf_rec has its own backing field, so assigning it leaves the Field for
        ''' ValDescontoCusta_rec unchanged.
        ''' </summary>
        Public Property ValDescontoCustaConf_rec() As UAUADODB.Field
            Get
                Return _ValDescontoCustaConf_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCustaConf_rec = value
            End Set
        End Property
        Public Property CapDescontoCusta_rec() As UAUADODB.Field
            Get
                Return _CapDescontoCusta_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCusta_rec = value
            End Set
        End Property
        Public Property ValDescontoImposto_rec() As UAUADODB.Field
            Get
                Return _ValDescontoImposto_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoImposto_rec = value
            End Set
        End Property
        Public Property ValDescontoImpostoConf_rec() As UAUADODB.Field
            Get
                Return _ValDescontoImpostoConf_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoImpostoConf_rec = value
            End Set
        End Property
        Public Property TotParcGrupo_rec() As UAUADODB.Field
            Get
                Return _TotParcGrupo_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TotParcGrupo_rec = value
            End Set
        End Property
        ''' <summary>
        ''' _DataCad_Rec is the storage for both accessors. If one accessor named a different field,
        ''' reads and writes would split with no error.
        ''' </summary>
        Public Property DataCad_Rec() As UAUADODB.Field
            Get
                Return _DataCad_Rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_Rec = value
            End Set
        End Property
        Public Property DtJurosComJuros_Rec() As UAUADODB.Field
            Get
                Return _DtJurosComJuros_Rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtJurosComJuros_Rec = value
            End Set
        End Property
        Public Property Obs_rec() As UAUADODB.Field
            Get
                Return _Obs_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obs_rec = value
            End Set
        End Property
        Public Property DataIniPeriodoAluguel_rec() As UAUADODB.Field
            Get
                Return _DataIniPeriodoAluguel_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataIniPeriodoAluguel_rec = value
            End Set
        End Property
        Public Property CapRepasse_Rec() As UAUADODB.Field
            Get
                Return _CapRepasse_Rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapRepasse_Rec = value
            End Set
        End Property
        ''' <summary>
        ''' NumeroBanco_rec and ContaBanco_rec are independent Fields, so setting one does not set
        ''' the other.
        ''' </summary>
        Public Property NumeroBanco_rec() As UAUADODB.Field
            Get
                Return _NumeroBanco_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumeroBanco_rec = value
            End Set
        End Property
        Public Property ContaBanco_rec() As UAUADODB.Field
            Get
                Return _ContaBanco_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ContaBanco_rec = value
            End Set
        End Property
        Public Property NumPcb_rec() As UAUADODB.Field
            Get
                Return _NumPcb_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPcb_rec = value
            End Set
        End Property
        Public Property DataSegJuros_rec() As UAUADODB.Field
            Get
                Return _DataSegJuros_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataSegJuros_rec = value
            End Set
        End Property
        Public Property PorcSegJuros_rec() As UAUADODB.Field
            Get
                Return _PorcSegJuros_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcSegJuros_rec = value
            End Set
        End Property
        Public Property CarenciaAtraso_rec() As UAUADODB.Field
            Get
                Return _CarenciaAtraso_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CarenciaAtraso_rec = value
            End Set
        End Property
        ''' <summary>
        ''' CarenciaAtrasoCorrecao_rec is storage apart from CarenciaAtraso_rec, though one name
        ''' extends the other.
        ''' </summary>
        Public Property CarenciaAtrasoCorrecao_rec() As UAUADODB.Field
            Get
                Return _CarenciaAtrasoCorrecao_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CarenciaAtrasoCorrecao_rec = value
            End Set
        End Property
        Public Property CobrarJurosProRata_rec() As UAUADODB.Field
            Get
                Return _CobrarJurosProRata_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosProRata_rec = value
            End Set
        End Property
        Public Property TipoSeguro_rec() As UAUADODB.Field
            Get
                Return _TipoSeguro_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoSeguro_rec = value
            End Set
        End Property
        Public Property ValorPrincipalPrice_rec() As UAUADODB.Field
            Get
                Return _ValorPrincipalPrice_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorPrincipalPrice_rec = value
            End Set
        End Property
        Public Property ValorJurosPrice_rec() As UAUADODB.Field
            Get
                Return _ValorJurosPrice_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorJurosPrice_rec = value
            End Set
        End Property
        ''' <summary>
        ''' CobrarJurosProRataPrimeiroMes_rec is likewise separate storage from
        ''' CobrarJurosProRata_rec.
        ''' </summary>
        Public Property CobrarJurosProRataPrimeiroMes_rec() As UAUADODB.Field
            Get
                Return _CobrarJurosProRataPrimeiroMes_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosProRataPrimeiroMes_rec = value
            End Set
        End Property
        Public Property CapDescontoCondicional_rec() As UAUADODB.Field
            Get
                Return _CapDescontoCondicional_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCondicional_rec = value
            End Set
        End Property
        Public Property ValDescontoCondicional_rec() As UAUADODB.Field
            Get
                Return _ValDescontoCondicional_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCondicional_rec = value
            End Set
        End Property
        ''' <summary>
        ''' The Conf form of ValDescontoCondicional_rec is again separate storage from the plain
        ''' property above.
        ''' </summary>
        Public Property ValDescontoCondicionalConf_rec() As UAUADODB.Field
            Get
                Return _ValDescontoCondicionalConf_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCondicionalConf_rec = value
            End Set
        End Property
        ''' <summary>
        ''' This is the last column property. Its name matches the last WhereClause slot once _W is
        ''' dropped, as with the rest of this list.
        ''' </summary>
        Public Property NumMdrPreferencial_rec() As UAUADODB.Field
            Get
                Return _NumMdrPreferencial_rec
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMdrPreferencial_rec = value
            End Set
        End Property
    End Class
#End Region
End Class
