' Gives the Recebidas entity, built on SqlClientEntity, a nested JoinClause whose read-only
' properties each hand out one JoinCondition per column. Each condition is fetched from the
' same-named TearOff member on first read and then kept in a matching private field. The nested
' TearOffJoinParameter keeps no cache of its own. For five columns it looks the condition up by
' column name in a wrapped JoinParameter's JoinConditions, and only when the name is absent does
' it build an equality condition on the Recebidas table and register it through AddJoinCondition.
' Neither class needs its properties read in any order, since each condition comes into being on
' its first read.
Partial Public MustInherit Class _Recebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join clauses"


    Partial Public Class JoinClause

#Region "JoinCondition and TearOff classes"

        ''' <summary>
        ''' Each property in this region caches its condition in a private _..._J field on first
        ''' read. From then on it returns that same object, and TearOff is consulted only on
        ''' that first read. Until ClearJoinConditions sets the fields back to Nothing,
        ''' changes made to a returned condition persist for every later reader of the same
        ''' JoinClause.
        ''' </summary>
        Public ReadOnly Property ValorConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Nothing marks "not yet fetched". If TearOff itself gave back Nothing, this
                ' test would stay true and TearOff would be asked again on every read.
                If _ValorConf_Rec_J Is Nothing Then
                    ' If TearOff throws here, the assignment never runs and the field keeps
                    ' Nothing. The next read of ValorConf_Rec then calls TearOff again instead of
                    ' returning a cache that was never filled.
                    _ValorConf_Rec_J = TearOff.ValorConf_Rec
                End If
                ' The cached field is returned rather than TearOff's result. This keeps every
                ' read after the first off TearOff and guarantees the same instance each time.
                Return _ValorConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Each property owns exactly one cache field, so reading VlCorrecao_Rec fills
        ''' _VlCorrecao_Rec_J alone. For example, after that read, a first read of
        ''' VlCorrecaoConf_Rec below still finds its own field Nothing and goes to TearOff.
        ''' </summary>
        Public ReadOnly Property VlCorrecao_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field tested here, the field assigned and the field returned must be the
                ' same one. A copied getter that mixed two fields would hand back another column's
                ' condition, or Nothing.
                If _VlCorrecao_Rec_J Is Nothing Then
                    ' The property name and the TearOff member it reads are linked only by this
                    ' line, so renaming one does not rename the other. Both must be changed
                    ' together to keep them paired.
                    _VlCorrecao_Rec_J = TearOff.VlCorrecao_Rec
                End If
                ' Trace: on the first read the field is Nothing, so TearOff is called and its
                ' result is stored and returned. On the second read the field is set, so TearOff
                ' is skipped and the same object comes back.
                Return _VlCorrecao_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Being ReadOnly, the property gives callers no way to put a different condition into
        ''' _VlCorrecaoConf_Rec_J. They can only act on the object it already holds.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoConf_Rec_J Is Nothing Then
                    _VlCorrecaoConf_Rec_J = TearOff.VlCorrecaoConf_Rec
                End If
                Return _VlCorrecaoConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' This getter reaches TearOff only on demand. A JoinClause whose VlMulta_Rec is never read
        ''' never asks TearOff for that condition at all.
        ''' </summary>
        Public ReadOnly Property VlMulta_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlMulta_Rec_J Is Nothing Then
                    _VlMulta_Rec_J = TearOff.VlMulta_Rec
                End If
                Return _VlMulta_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' VlMultaConf_Rec and VlMulta_Rec are cached apart. One may be filled while the other is
        ''' still Nothing, and each is fetched from its own TearOff member.
        ''' </summary>
        Public ReadOnly Property VlMultaConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlMultaConf_Rec_J Is Nothing Then
                    _VlMultaConf_Rec_J = TearOff.VlMultaConf_Rec
                End If
                Return _VlMultaConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' A new column is added by copying one of these getters and declaring a fresh _Name_J
        ''' field of type JoinCondition for it. Reusing an existing field would make two properties
        ''' return one object.
        ''' </summary>
        Public ReadOnly Property VlJurosParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParc_Rec_J Is Nothing Then
                    _VlJurosParc_Rec_J = TearOff.VlJurosParc_Rec
                End If
                Return _VlJurosParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' No other property here reads or writes _VlJurosParcConf_Rec_J. Its value therefore
        ''' depends only on reads of VlJurosParcConf_Rec and on what TearOff returned for it.
        ''' </summary>
        Public ReadOnly Property VlJurosParcConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParcConf_Rec_J Is Nothing Then
                    _VlJurosParcConf_Rec_J = TearOff.VlJurosParcConf_Rec
                End If
                Return _VlJurosParcConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' After the first read, reads are repeatable. For example, reading VlJuros_Rec three times
        ''' makes one TearOff call and returns one object three times.
        ''' </summary>
        Public ReadOnly Property VlJuros_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJuros_Rec_J Is Nothing Then
                    _VlJuros_Rec_J = TearOff.VlJuros_Rec
                End If
                Return _VlJuros_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' VlJurosConf_Rec's cache is independent of VlJuros_Rec's, so filling or resetting one
        ''' field leaves the other as it was.
        ''' </summary>
        Public ReadOnly Property VlJurosConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosConf_Rec_J Is Nothing Then
                    _VlJurosConf_Rec_J = TearOff.VlJurosConf_Rec
                End If
                Return _VlJurosConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' If a caller needs a second, independent condition for VlDesconto_Rec, this property
        ''' cannot supply it, because every read after the first returns the cached instance.
        ''' </summary>
        Public ReadOnly Property VlDesconto_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlDesconto_Rec_J Is Nothing Then
                    _VlDesconto_Rec_J = TearOff.VlDesconto_Rec
                End If
                Return _VlDesconto_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing here checks the object TearOff returns. Whatever it yields, other than Nothing,
        ''' is kept as it is for every later read of VlDescontoConf_Rec.
        ''' </summary>
        Public ReadOnly Property VlDescontoConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlDescontoConf_Rec_J Is Nothing Then
                    _VlDescontoConf_Rec_J = TearOff.VlDescontoConf_Rec
                End If
                Return _VlDescontoConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' The order of the getters in this region carries no meaning. VlAcresConf_Rec appears
        ''' before VlAcres_Rec, and neither depends on the other being read first.
        ''' </summary>
        Public ReadOnly Property VlAcresConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlAcresConf_Rec_J Is Nothing Then
                    _VlAcresConf_Rec_J = TearOff.VlAcresConf_Rec
                End If
                Return _VlAcresConf_Rec_J
            End Get
        End Property

        Public ReadOnly Property VlAcres_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                ' No arguments reach TearOff. The condition it returns is chosen by the member
                ' name alone, here VlAcres_Rec.
                If _VlAcres_Rec_J Is Nothing Then
                    _VlAcres_Rec_J = TearOff.VlAcres_Rec
                End If
                Return _VlAcres_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Status_Rec is cached exactly like the columns above. The getter treats every column
        ''' alike and never looks at the column's data type.
        ''' </summary>
        Public ReadOnly Property Status_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Status_Rec_J Is Nothing Then
                    _Status_Rec_J = TearOff.Status_Rec
                End If
                Return _Status_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' User_Rec and UserDesc_Rec below are separate entries with separate fields, even though
        ''' one name begins with the other. Reading one never fills the other.
        ''' </summary>
        Public ReadOnly Property User_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _User_Rec_J Is Nothing Then
                    _User_Rec_J = TearOff.User_Rec
                End If
                Return _User_Rec_J
            End Get
        End Property

        Public ReadOnly Property UserDesc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UserDesc_Rec_J Is Nothing Then
                    _UserDesc_Rec_J = TearOff.UserDesc_Rec
                End If
                Return _UserDesc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Exceptions are not caught in any of these getters. Anything TearOff.OrigParc_Rec throws
        ''' reaches the caller of this property unchanged, and the field stays Nothing.
        ''' </summary>
        Public ReadOnly Property OrigParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _OrigParc_Rec_J Is Nothing Then
                    _OrigParc_Rec_J = TearOff.OrigParc_Rec
                End If
                Return _OrigParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' DataVenci_Rec returns a JoinCondition, not a date value. The column's own type plays no
        ''' part in this getter.
        ''' </summary>
        Public ReadOnly Property DataVenci_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataVenci_Rec_J Is Nothing Then
                    _DataVenci_Rec_J = TearOff.DataVenci_Rec
                End If
                Return _DataVenci_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Once _Cliente_Rec_J is set, two reads of Cliente_Rec return the same reference, so an Is
        ''' comparison between the two results is True.
        ''' </summary>
        Public ReadOnly Property Cliente_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cliente_Rec_J Is Nothing Then
                    _Cliente_Rec_J = TearOff.Cliente_Rec
                End If
                Return _Cliente_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Once _EParte_Rec_J is set, the getter no longer asks TearOff. A change in what
        ''' TearOff.EParte_Rec would return is then not seen here.
        ''' </summary>
        Public ReadOnly Property EParte_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EParte_Rec_J Is Nothing Then
                    _EParte_Rec_J = TearOff.EParte_Rec
                End If
                Return _EParte_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' JurosParc_Rec and VlJurosParc_Rec further up are distinct properties with distinct
        ''' fields. Neither reads the other's cache, even though one name contains the other.
        ''' </summary>
        Public ReadOnly Property JurosParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _JurosParc_Rec_J Is Nothing Then
                    _JurosParc_Rec_J = TearOff.JurosParc_Rec
                End If
                Return _JurosParc_Rec_J
            End Get
        End Property

        Public ReadOnly Property ComoParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ComoParc_Rec_J Is Nothing Then
                    _ComoParc_Rec_J = TearOff.ComoParc_Rec
                End If
                Return _ComoParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Like every getter here, IdxReaj_Rec takes no lock. Its only side effect on a read is the
        ''' single assignment to _IdxReaj_Rec_J when that field is Nothing.
        ''' </summary>
        Public ReadOnly Property IdxReaj_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IdxReaj_Rec_J Is Nothing Then
                    _IdxReaj_Rec_J = TearOff.IdxReaj_Rec
                End If
                Return _IdxReaj_Rec_J
            End Get
        End Property

        Public ReadOnly Property AmortParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AmortParc_Rec_J Is Nothing Then
                    _AmortParc_Rec_J = TearOff.AmortParc_Rec
                End If
                Return _AmortParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' The name BegEndParc_Rec is used as it stands for both the property and the TearOff
        ''' member. Its meaning does not affect how the condition is cached.
        ''' </summary>
        Public ReadOnly Property BegEndParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BegEndParc_Rec_J Is Nothing Then
                    _BegEndParc_Rec_J = TearOff.BegEndParc_Rec
                End If
                Return _BegEndParc_Rec_J
            End Get
        End Property

        Public ReadOnly Property DtIdxParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtIdxParc_Rec_J Is Nothing Then
                    _DtIdxParc_Rec_J = TearOff.DtIdxParc_Rec
                End If
                Return _DtIdxParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' DtJurParc_Rec and DtIdxParc_Rec above follow the same shape. The only differences are
        ''' the field tested and the TearOff member called.
        ''' </summary>
        Public ReadOnly Property DtJurParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtJurParc_Rec_J Is Nothing Then
                    _DtJurParc_Rec_J = TearOff.DtJurParc_Rec
                End If
                Return _DtJurParc_Rec_J
            End Get
        End Property

        Public ReadOnly Property Cap_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_Rec_J Is Nothing Then
                    _Cap_Rec_J = TearOff.Cap_Rec
                End If
                Return _Cap_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' TotParc_Rec and TotParcGrupo_rec further down are separate entries. Each has its own
        ''' _..._J field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property TotParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TotParc_Rec_J Is Nothing Then
                    _TotParc_Rec_J = TearOff.TotParc_Rec
                End If
                Return _TotParc_Rec_J
            End Get
        End Property

        Public ReadOnly Property DtParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtParc_Rec_J Is Nothing Then
                    _DtParc_Rec_J = TearOff.DtParc_Rec
                End If
                Return _DtParc_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' A read of ValorResiduo_Rec never touches any field except _ValorResiduo_Rec_J, so it
        ''' cannot disturb conditions already cached for other columns.
        ''' </summary>
        Public ReadOnly Property ValorResiduo_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorResiduo_Rec_J Is Nothing Then
                    _ValorResiduo_Rec_J = TearOff.ValorResiduo_Rec
                End If
                Return _ValorResiduo_Rec_J
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _GrupoIdx_Rec_J Is Nothing Then
                    _GrupoIdx_Rec_J = TearOff.GrupoIdx_Rec
                End If
                Return _GrupoIdx_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' GrupoParc_Rec and GrupoIdx_Rec above are cached independently. Their first reads each
        ''' make their own TearOff call.
        ''' </summary>
        Public ReadOnly Property GrupoParc_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _GrupoParc_Rec_J Is Nothing Then
                    _GrupoParc_Rec_J = TearOff.GrupoParc_Rec
                End If
                Return _GrupoParc_Rec_J
            End Get
        End Property

        Public ReadOnly Property DtCalReaj_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtCalReaj_Rec_J Is Nothing Then
                    _DtCalReaj_Rec_J = TearOff.DtCalReaj_Rec
                End If
                Return _DtCalReaj_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' To change how VlrDescAdiant_Rec builds its condition, the change belongs in
        ''' TearOff.VlrDescAdiant_Rec. This getter only stores and returns what that member gives.
        ''' </summary>
        Public ReadOnly Property VlrDescAdiant_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlrDescAdiant_Rec_J Is Nothing Then
                    _VlrDescAdiant_Rec_J = TearOff.VlrDescAdiant_Rec
                End If
                Return _VlrDescAdiant_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' VlCorrecaoAtrConf_Rec and VlCorrecaoAtr_Rec below each keep their own field. The order
        ''' in which they are read makes no difference to either result.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoAtrConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoAtrConf_Rec_J Is Nothing Then
                    _VlCorrecaoAtrConf_Rec_J = TearOff.VlCorrecaoAtrConf_Rec
                End If
                Return _VlCorrecaoAtrConf_Rec_J
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtr_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoAtr_Rec_J Is Nothing Then
                    _VlCorrecaoAtr_Rec_J = TearOff.VlCorrecaoAtr_Rec
                End If
                Return _VlCorrecaoAtr_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' The Cap... getters from CapCorrecaoAtr_Rec down to CapDesconto_Rec are identical in
        ''' shape to the rest. Only the field name and the TearOff member differ.
        ''' </summary>
        Public ReadOnly Property CapCorrecaoAtr_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCorrecaoAtr_Rec_J Is Nothing Then
                    _CapCorrecaoAtr_Rec_J = TearOff.CapCorrecaoAtr_Rec
                End If
                Return _CapCorrecaoAtr_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapJuros_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapJuros_Rec_J Is Nothing Then
                    _CapJuros_Rec_J = TearOff.CapJuros_Rec
                End If
                Return _CapJuros_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' If a getter such as CapCorrecao_Rec were removed, its field would no longer be filled by
        ''' anything in this region. Remove the property and its _..._J field together.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCorrecao_Rec_J Is Nothing Then
                    _CapCorrecao_Rec_J = TearOff.CapCorrecao_Rec
                End If
                Return _CapCorrecao_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapMulta_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapMulta_Rec_J Is Nothing Then
                    _CapMulta_Rec_J = TearOff.CapMulta_Rec
                End If
                Return _CapMulta_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' CapJurosAtr_Rec is filled only on demand. Its field stays Nothing until this property is
        ''' read and TearOff returns a value that is not Nothing.
        ''' </summary>
        Public ReadOnly Property CapJurosAtr_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapJurosAtr_Rec_J Is Nothing Then
                    _CapJurosAtr_Rec_J = TearOff.CapJurosAtr_Rec
                End If
                Return _CapJurosAtr_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapAcrescimo_Rec_J Is Nothing Then
                    _CapAcrescimo_Rec_J = TearOff.CapAcrescimo_Rec
                End If
                Return _CapAcrescimo_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDesconto_Rec_J Is Nothing Then
                    _CapDesconto_Rec_J = TearOff.CapDesconto_Rec
                End If
                Return _CapDesconto_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Anexos_Rec yields a JoinCondition like every other column here, whatever kind of data
        ''' the column holds.
        ''' </summary>
        Public ReadOnly Property Anexos_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_Rec_J Is Nothing Then
                    _Anexos_Rec_J = TearOff.Anexos_Rec
                End If
                Return _Anexos_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoAntec_Rec_J Is Nothing Then
                    _CapDescontoAntec_Rec_J = TearOff.CapDescontoAntec_Rec
                End If
                Return _CapDescontoAntec_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' The ...Emb_Rec getters that start here add four more independent cache fields. Each of
        ''' them pairs with a TearOff member of exactly the same name.
        ''' </summary>
        Public ReadOnly Property VlJurosParcEmb_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParcEmb_Rec_J Is Nothing Then
                    _VlJurosParcEmb_Rec_J = TearOff.VlJurosParcEmb_Rec
                End If
                Return _VlJurosParcEmb_Rec_J
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmbConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParcEmbConf_Rec_J Is Nothing Then
                    _VlJurosParcEmbConf_Rec_J = TearOff.VlJurosParcEmbConf_Rec
                End If
                Return _VlJurosParcEmbConf_Rec_J
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmb_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoEmb_Rec_J Is Nothing Then
                    _VlCorrecaoEmb_Rec_J = TearOff.VlCorrecaoEmb_Rec
                End If
                Return _VlCorrecaoEmb_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' VlCorrecaoEmbConf_Rec and VlCorrecaoEmb_Rec above cannot share a cached object, because
        ''' each getter assigns and returns only its own field.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoEmbConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoEmbConf_Rec_J Is Nothing Then
                    _VlCorrecaoEmbConf_Rec_J = TearOff.VlCorrecaoEmbConf_Rec
                End If
                Return _VlCorrecaoEmbConf_Rec_J
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapTaxaBol_Rec_J Is Nothing Then
                    _CapTaxaBol_Rec_J = TearOff.CapTaxaBol_Rec
                End If
                Return _CapTaxaBol_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' VlTaxaBol_Rec, VlTaxaBolConf_Rec and CapTaxaBol_Rec are three separate entries. Reading
        ''' any one of them calls TearOff only for that one.
        ''' </summary>
        Public ReadOnly Property VlTaxaBol_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlTaxaBol_Rec_J Is Nothing Then
                    _VlTaxaBol_Rec_J = TearOff.VlTaxaBol_Rec
                End If
                Return _VlTaxaBol_Rec_J
            End Get
        End Property

        Public ReadOnly Property VlTaxaBolConf_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlTaxaBolConf_Rec_J Is Nothing Then
                    _VlTaxaBolConf_Rec_J = TearOff.VlTaxaBolConf_Rec
                End If
                Return _VlTaxaBolConf_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' NumCtp_Rec behaves like the rest: one TearOff call on the first read that yields a
        ''' condition, then the cached field on every later read.
        ''' </summary>
        Public ReadOnly Property NumCtp_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCtp_Rec_J Is Nothing Then
                    _NumCtp_Rec_J = TearOff.NumCtp_Rec
                End If
                Return _NumCtp_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' OrigemCusta_Rec is the last getter with the uppercase _Rec suffix before the lowercase
        ''' run. The caching itself is the same.
        ''' </summary>
        Public ReadOnly Property OrigemCusta_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _OrigemCusta_Rec_J Is Nothing Then
                    _OrigemCusta_Rec_J = TearOff.OrigemCusta_Rec
                End If
                Return _OrigemCusta_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' From here the names end in lowercase _rec instead of _Rec. VB identifiers are
        ''' case-insensitive, so the suffix case carries no meaning. It also means a member can
        ''' never differ from another only by that case, and the same holds for the _..._rec_J
        ''' fields.
        ''' </summary>
        Public ReadOnly Property CobrarMulta_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarMulta_rec_J Is Nothing Then
                    ' TearOff.CobrarMulta_rec resolves to TearOff's member of that name whatever
                    ' the case of its suffix. Only a different spelling, not different case, would
                    ' point at another member.
                    _CobrarMulta_rec_J = TearOff.CobrarMulta_rec
                End If
                Return _CobrarMulta_rec_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarJurosAtr_rec_J Is Nothing Then
                    _CobrarJurosAtr_rec_J = TearOff.CobrarJurosAtr_rec
                End If
                Return _CobrarJurosAtr_rec_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarTxAdm_rec follows the same cache rule as CobrarMulta_rec and CobrarJurosAtr_rec
        ''' above, and keeps no link with them.
        ''' </summary>
        Public ReadOnly Property CobrarTxAdm_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarTxAdm_rec_J Is Nothing Then
                    _CobrarTxAdm_rec_J = TearOff.CobrarTxAdm_rec
                End If
                Return _CobrarTxAdm_rec_J
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarImposto_rec_J Is Nothing Then
                    _CobrarImposto_rec_J = TearOff.CobrarImposto_rec
                End If
                Return _CobrarImposto_rec_J
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarCorrecao_rec_J Is Nothing Then
                    _CobrarCorrecao_rec_J = TearOff.CobrarCorrecao_rec
                End If
                Return _CobrarCorrecao_rec_J
            End Get
        End Property

        ''' <summary>
        ''' The name CobrarCPMF_rec is used as it stands. The getter gives the name no meaning
        ''' beyond selecting its field and its TearOff member.
        ''' </summary>
        Public ReadOnly Property CobrarCPMF_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarCPMF_rec_J Is Nothing Then
                    _CobrarCPMF_rec_J = TearOff.CobrarCPMF_rec
                End If
                Return _CobrarCPMF_rec_J
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _RepassarLocador_rec_J Is Nothing Then
                    _RepassarLocador_rec_J = TearOff.RepassarLocador_rec
                End If
                Return _RepassarLocador_rec_J
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoCusta_rec, ValDescontoCustaConf_rec and CapDescontoCusta_rec below each cache
        ''' separately. Filling one leaves the other two Nothing until they are read.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCusta_rec_J Is Nothing Then
                    _ValDescontoCusta_rec_J = TearOff.ValDescontoCusta_rec
                End If
                Return _ValDescontoCusta_rec_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoCustaConf_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCustaConf_rec_J Is Nothing Then
                    _ValDescontoCustaConf_rec_J = TearOff.ValDescontoCustaConf_rec
                End If
                Return _ValDescontoCustaConf_rec_J
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoCusta_rec_J Is Nothing Then
                    _CapDescontoCusta_rec_J = TearOff.CapDescontoCusta_rec
                End If
                Return _CapDescontoCusta_rec_J
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoImposto_rec and its Conf counterpart below are independent. Their first reads
        ''' can happen in either order with the same results.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoImposto_rec_J Is Nothing Then
                    _ValDescontoImposto_rec_J = TearOff.ValDescontoImposto_rec
                End If
                Return _ValDescontoImposto_rec_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoImpostoConf_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoImpostoConf_rec_J Is Nothing Then
                    _ValDescontoImpostoConf_rec_J = TearOff.ValDescontoImpostoConf_rec
                End If
                Return _ValDescontoImpostoConf_rec_J
            End Get
        End Property

        ''' <summary>
        ''' TotParcGrupo_rec is fetched and cached on its own. It takes nothing from TotParc_Rec's
        ''' field.
        ''' </summary>
        Public ReadOnly Property TotParcGrupo_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TotParcGrupo_rec_J Is Nothing Then
                    _TotParcGrupo_rec_J = TearOff.TotParcGrupo_rec
                End If
                Return _TotParcGrupo_rec_J
            End Get
        End Property

        ''' <summary>
        ''' DataCad_Rec returns to the uppercase suffix. Since identifiers ignore case, its field
        ''' _DataCad_Rec_J must still be spelled distinctly from every other field name, not just
        ''' cased differently.
        ''' </summary>
        Public ReadOnly Property DataCad_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_Rec_J Is Nothing Then
                    _DataCad_Rec_J = TearOff.DataCad_Rec
                End If
                Return _DataCad_Rec_J
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtJurosComJuros_Rec_J Is Nothing Then
                    _DtJurosComJuros_Rec_J = TearOff.DtJurosComJuros_Rec
                End If
                Return _DtJurosComJuros_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' Obs_rec is a plain column entry. The getter does no trimming, validation or conversion,
        ''' and only caches what TearOff returns.
        ''' </summary>
        Public ReadOnly Property Obs_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obs_rec_J Is Nothing Then
                    _Obs_rec_J = TearOff.Obs_rec
                End If
                Return _Obs_rec_J
            End Get
        End Property

        Public ReadOnly Property DataIniPeriodoAluguel_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataIniPeriodoAluguel_rec_J Is Nothing Then
                    _DataIniPeriodoAluguel_rec_J = TearOff.DataIniPeriodoAluguel_rec
                End If
                Return _DataIniPeriodoAluguel_rec_J
            End Get
        End Property

        ''' <summary>
        ''' CapRepasse_Rec, in uppercase, sits among lowercase names. The case mix has no effect on
        ''' lookup or caching.
        ''' </summary>
        Public ReadOnly Property CapRepasse_Rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapRepasse_Rec_J Is Nothing Then
                    _CapRepasse_Rec_J = TearOff.CapRepasse_Rec
                End If
                Return _CapRepasse_Rec_J
            End Get
        End Property

        ''' <summary>
        ''' NumeroBanco_rec and ContaBanco_rec below are two independent cached conditions. Reading
        ''' one never fills the other.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumeroBanco_rec_J Is Nothing Then
                    _NumeroBanco_rec_J = TearOff.NumeroBanco_rec
                End If
                Return _NumeroBanco_rec_J
            End Get
        End Property

        Public ReadOnly Property ContaBanco_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContaBanco_rec_J Is Nothing Then
                    _ContaBanco_rec_J = TearOff.ContaBanco_rec
                End If
                Return _ContaBanco_rec_J
            End Get
        End Property

        Public ReadOnly Property NumPcb_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPcb_rec_J Is Nothing Then
                    _NumPcb_rec_J = TearOff.NumPcb_rec
                End If
                Return _NumPcb_rec_J
            End Get
        End Property

        ''' <summary>
        ''' DataSegJuros_rec and PorcSegJuros_rec below are cached independently, each in its own
        ''' _..._rec_J field.
        ''' </summary>
        Public ReadOnly Property DataSegJuros_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataSegJuros_rec_J Is Nothing Then
                    _DataSegJuros_rec_J = TearOff.DataSegJuros_rec
                End If
                Return _DataSegJuros_rec_J
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcSegJuros_rec_J Is Nothing Then
                    _PorcSegJuros_rec_J = TearOff.PorcSegJuros_rec
                End If
                Return _PorcSegJuros_rec_J
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_rec and CarenciaAtrasoCorrecao_rec below are separate properties even
        ''' though one name begins with the other. Each has its own field.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CarenciaAtraso_rec_J Is Nothing Then
                    _CarenciaAtraso_rec_J = TearOff.CarenciaAtraso_rec
                End If
                Return _CarenciaAtraso_rec_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_rec_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_rec_J = TearOff.CarenciaAtrasoCorrecao_rec
                End If
                Return _CarenciaAtrasoCorrecao_rec_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarJurosProRata_rec and CobrarJurosProRataPrimeiroMes_rec further down do not share a
        ''' cache. The longer name is its own entry with its own TearOff member.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarJurosProRata_rec_J Is Nothing Then
                    _CobrarJurosProRata_rec_J = TearOff.CobrarJurosProRata_rec
                End If
                Return _CobrarJurosProRata_rec_J
            End Get
        End Property

        Public ReadOnly Property TipoSeguro_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoSeguro_rec_J Is Nothing Then
                    _TipoSeguro_rec_J = TearOff.TipoSeguro_rec
                End If
                Return _TipoSeguro_rec_J
            End Get
        End Property

        ''' <summary>
        ''' ValorPrincipalPrice_rec and ValorJurosPrice_rec below are fetched independently. A first
        ''' read of each makes exactly one TearOff call that yields a condition.
        ''' </summary>
        Public ReadOnly Property ValorPrincipalPrice_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorPrincipalPrice_rec_J Is Nothing Then
                    _ValorPrincipalPrice_rec_J = TearOff.ValorPrincipalPrice_rec
                End If
                Return _ValorPrincipalPrice_rec_J
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorJurosPrice_rec_J Is Nothing Then
                    _ValorJurosPrice_rec_J = TearOff.ValorJurosPrice_rec
                End If
                Return _ValorJurosPrice_rec_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_rec_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_rec_J = TearOff.CobrarJurosProRataPrimeiroMes_rec
                End If
                Return _CobrarJurosProRataPrimeiroMes_rec_J
            End Get
        End Property

        ''' <summary>
        ''' CapDescontoCondicional_rec, ValDescontoCondicional_rec and
        ''' ValDescontoCondicionalConf_rec form three more independent cache entries of the same
        ''' shape.
        ''' </summary>
        Public ReadOnly Property CapDescontoCondicional_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoCondicional_rec_J Is Nothing Then
                    _CapDescontoCondicional_rec_J = TearOff.CapDescontoCondicional_rec
                End If
                Return _CapDescontoCondicional_rec_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicional_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCondicional_rec_J Is Nothing Then
                    _ValDescontoCondicional_rec_J = TearOff.ValDescontoCondicional_rec
                End If
                Return _ValDescontoCondicional_rec_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicionalConf_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCondicionalConf_rec_J Is Nothing Then
                    _ValDescontoCondicionalConf_rec_J = TearOff.ValDescontoCondicionalConf_rec
                End If
                Return _ValDescontoCondicionalConf_rec_J
            End Get
        End Property

        ''' <summary>
        ''' NumMdrPreferencial_rec is the last getter in the region. It caches the same way as all
        ''' the others.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_rec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumMdrPreferencial_rec_J Is Nothing Then
                    _NumMdrPreferencial_rec_J = TearOff.NumMdrPreferencial_rec
                End If
                ' Like the rest, this returns the field, so the result is Nothing only while
                ' TearOff keeps answering Nothing.
                Return _NumMdrPreferencial_rec_J
            End Get
        End Property


#End Region


        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Wraps an existing JoinParameter and exposes its key columns as conditions that
            ''' are created on first read. A Nothing clause is accepted here without complaint
            ''' and only fails, with a NullReferenceException, on the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As DAL.JoinParameter)
                ' Only the reference is stored. No condition is created and JoinConditions is not
                ' read until one of the five properties below is read.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The key is spelled "Empresa_rec" with a lowercase r, unlike the other four key
            ''' columns. VB's case-insensitive identifiers do not apply to string keys, so use
            ''' this exact spelling wherever the condition is looked up by name.
            ''' </summary>
            Public ReadOnly Property Empresa_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Both branches assign where, so it is never returned unassigned.
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' This is get-or-add. If a condition is already held under this key, that
                    ' object is returned unchanged. Reading the property twice, or from two
                    ' helpers over the same clause, therefore yields one equality test on this
                    ' column, not two stacked conditions.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_rec") Then
                        ' The indexer uses the same literal as the ContainsKey test, so this
                        ' branch returns exactly the entry that test found.
                        where = Me._clause.JoinConditions("Empresa_rec")
                    Else
                        ' The lookup above finds this condition again only if it is stored
                        ' under the same string. Keep the name literal here identical to the
                        ' key passed to ContainsKey and to the indexer. Otherwise the getter
                        ' misses on every read and builds a fresh condition each time.
                        where = New Talledex.UAU.DAL.JoinCondition("Empresa_rec", _Recebidas.Parameters.Empresa_rec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Registration happens only in this branch, after construction. The
                        ' caller gets back the object the clause now holds, so settings made
                        ' on it show up in the clause's join. Callers must not add it to the
                        ' clause a second time.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The result is either the condition found under the key or the one just
                    ' registered. In both cases it is the instance the clause holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace for a clause with no "NumVend_Rec" entry: the first read builds the condition
            ''' and passes it to AddJoinCondition. Provided that stores it under its name, the
            ''' second read takes the ContainsKey branch and adds nothing.
            ''' </summary>
            Public ReadOnly Property NumVend_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same get-or-add as Empresa_rec. The key here and the name argument below
                    ' must both stay "NumVend_Rec".
                    If Me._clause.JoinConditions.ContainsKey("NumVend_Rec") Then
                        where = Me._clause.JoinConditions("NumVend_Rec")
                    Else
                        ' All five key-column conditions share one shape: Operand.Equal, an
                        ' empty third argument, False, Nothing and the table name "Recebidas".
                        ' Only the column name and its _Recebidas.Parameters entry vary, so a
                        ' new key column should copy this call with both literals changed
                        ' together.
                        where = New Talledex.UAU.DAL.JoinCondition("NumVend_Rec", _Recebidas.Parameters.NumVend_Rec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The caller receives the clause's own condition either way. Any change made
                    ' to it affects the join this JoinParameter describes.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_Rec is read-only and has no backing field. Every read goes to the clause's
            ''' JoinConditions, so a condition placed there by other code under "Obra_Rec" is what
            ''' comes back.
            ''' </summary>
            Public ReadOnly Property Obra_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same get-or-add as Empresa_rec. The key here and the name argument below
                    ' must both stay "Obra_Rec".
                    If Me._clause.JoinConditions.ContainsKey("Obra_Rec") Then
                        where = Me._clause.JoinConditions("Obra_Rec")
                    Else
                        ' The second argument comes from _Recebidas.Parameters under the same
                        ' column name. Passing another column's Parameters entry would pair this
                        ' key with the wrong parameter.
                        where = New Talledex.UAU.DAL.JoinCondition("Obra_Rec", _Recebidas.Parameters.Obra_Rec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' This is the only place a new Obra_Rec condition enters the clause. A hit
                        ' on the key above skips it entirely.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumParc_Rec needs no earlier call to any of the other four properties. Each of the
            ''' five checks only its own key.
            ''' </summary>
            Public ReadOnly Property NumParc_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same get-or-add as Empresa_rec. The key here and the name argument below
                    ' must both stay "NumParc_Rec".
                    If Me._clause.JoinConditions.ContainsKey("NumParc_Rec") Then
                        where = Me._clause.JoinConditions("NumParc_Rec")
                    Else
                        ' Operand.Equal makes this an equality test on NumParc_Rec. A different
                        ' comparison would need a different operand passed here.
                        where = New Talledex.UAU.DAL.JoinCondition("NumParc_Rec", _Recebidas.Parameters.NumParc_Rec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ParcType_Rec, like the other four, gives every helper wrapping the same
            ''' JoinParameter the same condition object, since the lookup is in the shared
            ''' JoinConditions.
            ''' </summary>
            Public ReadOnly Property ParcType_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same get-or-add as Empresa_rec. The key here and the name argument below
                    ' must both stay "ParcType_Rec".
                    If Me._clause.JoinConditions.ContainsKey("ParcType_Rec") Then
                        where = Me._clause.JoinConditions("ParcType_Rec")
                    Else
                        ' The last argument names the table, "Recebidas", and is the same literal
                        ' in all five constructor calls.
                        where = New Talledex.UAU.DAL.JoinCondition("ParcType_Rec", _Recebidas.Parameters.ParcType_Rec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The result is returned whether it was found or newly built, so a caller
                    ' cannot tell which branch ran. If that matters, call
                    ' JoinConditions.ContainsKey("ParcType_Rec") before reading the property.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Assigned only by the constructor. The helper keeps no conditions of its own, so
            ''' everything it creates lives in this clause's JoinConditions. Helpers sharing one
            ''' JoinParameter see the same entries.
            ''' </summary>
            Private _clause As DAL.JoinParameter

        End Class

    End Class

#End Region

End Class
