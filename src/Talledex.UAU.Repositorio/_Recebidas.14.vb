' Builds equality filters for the _Recebidas entity's query, one read-only property per column.
' Each getter creates a WhereParameter from a column-name literal, the matching entry in
' Parameters and the Equal operand. It then registers that condition on the entity's Query under
' the entity's QuerySource and returns it. Reading a property is what adds the filter, and every
' read adds another one, so read each property once for each condition you want. The entity is
' reached through _clause and its _entity.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property adds a new ParcType_Rec equality condition to the entity's
            ''' query. The getter keeps no cache, so a second read registers a second, separate
            ''' condition on the same column.
            ''' </summary>
            Public ReadOnly Property ParcType_Rec() As WhereParameter
                Get
                    ' The column literal and the Parameters member must name the same column.
                    ' Nothing here checks that they agree, so renaming one without the other
                    ' produces a mismatched condition.
                    Dim where As WhereParameter = New WhereParameter("ParcType_Rec", Parameters.ParcType_Rec, WhereParameter.Operand.Equal)
                    ' Registration happens before the return, so the query already holds this
                    ' condition even if the caller ignores the returned value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The getter's result is the condition it just built. The change to the query
                    ' in the previous step is a side effect of reading the property.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an equality condition on Tipo_Rec each time it is read, with
            ''' Parameters.Tipo_Rec as its parameter entry.
            ''' </summary>
            Public ReadOnly Property Tipo_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_Rec", Parameters.Tipo_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same build, register and return steps as ParcType_Rec, for column
            ''' NumParcGer_Rec. A read changes the query; it is not a plain lookup.
            ''' </summary>
            Public ReadOnly Property NumParcGer_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParcGer_Rec", Parameters.NumParcGer_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filters NumReceb_Rec by equality. Each read yields its own registered condition, so
            ''' two reads give two conditions on this column.
            ''' </summary>
            Public ReadOnly Property NumReceb_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumReceb_Rec", Parameters.NumReceb_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The square brackets only escape the identifier. The property is still named
            ''' Data_Rec, and the literal matches that name.
            ''' </summary>
            Public ReadOnly Property [Data_Rec]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Data_Rec", Parameters.Data_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an Equal condition on PorcentVl_Rec against the entity's QuerySource, the
            ''' same source every property in this class uses.
            ''' </summary>
            Public ReadOnly Property PorcentVl_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentVl_Rec", Parameters.PorcentVl_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a Valor_Rec equality filter. Evaluating this property in a debugger watch also
            ''' runs the getter and can add a condition.
            ''' </summary>
            Public ReadOnly Property Valor_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Valor_Rec", Parameters.Valor_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorConf_Rec is a separate column from Valor_Rec. Each has its own literal and
            ''' Parameters entry, so the two filters are independent.
            ''' </summary>
            Public ReadOnly Property ValorConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorConf_Rec", Parameters.ValorConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality condition on VlCorrecao_Rec. The operand is fixed to Equal at construction,
            ''' so this getter never produces any other comparison.
            ''' </summary>
            Public ReadOnly Property VlCorrecao_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecao_Rec", Parameters.VlCorrecao_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlCorrecaoConf_Rec condition. The entity is looked up through _clause._entity on
            ''' every read, so the condition goes to whatever entity that chain points to at that
            ''' moment.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecaoConf_Rec", Parameters.VlCorrecaoConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a VlMulta_Rec equality condition. The getter supplies no value of its own,
            ''' only the column name, the Parameters entry and the operand.
            ''' </summary>
            Public ReadOnly Property VlMulta_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlMulta_Rec", Parameters.VlMulta_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlMultaConf_Rec equality condition. The column literal and the Parameters member
            ''' both carry the Conf suffix and must stay in step.
            ''' </summary>
            Public ReadOnly Property VlMultaConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlMultaConf_Rec", Parameters.VlMultaConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a VlJurosParc_Rec filter. A copy of this block for a new column needs three
            ''' names changed: the property, the literal and the Parameters member.
            ''' </summary>
            Public ReadOnly Property VlJurosParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJurosParc_Rec", Parameters.VlJurosParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on VlJurosParcConf_Rec, registered under the same QuerySource as its
            ''' siblings.
            ''' </summary>
            Public ReadOnly Property VlJurosParcConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJurosParcConf_Rec", Parameters.VlJurosParcConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlJuros_Rec is a different column from VlJurosParc_Rec. Reading the wrong one of the
            ''' two filters the wrong column.
            ''' </summary>
            Public ReadOnly Property VlJuros_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJuros_Rec", Parameters.VlJuros_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on VlJurosConf_Rec, added to the query as soon as the getter runs.
            ''' </summary>
            Public ReadOnly Property VlJurosConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJurosConf_Rec", Parameters.VlJurosConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds a VlDesconto_Rec condition with Operand.Equal, registers it and returns it.
            ''' </summary>
            Public ReadOnly Property VlDesconto_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlDesconto_Rec", Parameters.VlDesconto_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlDescontoConf_Rec condition. Like its siblings, it builds a fresh WhereParameter on
            ''' each read rather than reusing an earlier one.
            ''' </summary>
            Public ReadOnly Property VlDescontoConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlDescontoConf_Rec", Parameters.VlDescontoConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlAcresConf_Rec is declared before VlAcres_Rec, unlike the other pairs. Declaration
            ''' order has no effect; conditions are registered in the order the properties are read.
            ''' </summary>
            Public ReadOnly Property VlAcresConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlAcresConf_Rec", Parameters.VlAcresConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an equality condition on VlAcres_Rec to the entity's query on every read.
            ''' </summary>
            Public ReadOnly Property VlAcres_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlAcres_Rec", Parameters.VlAcres_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Status_Rec filter. Each read appends, so a loop that reads this property adds one
            ''' condition per pass.
            ''' </summary>
            Public ReadOnly Property Status_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_Rec", Parameters.Status_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an equality test on User_Rec under the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property User_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("User_Rec", Parameters.User_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UserDesc_Rec condition, built the same way as User_Rec but on its own column with
            ''' its own Parameters entry.
            ''' </summary>
            Public ReadOnly Property UserDesc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UserDesc_Rec", Parameters.UserDesc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an OrigParc_Rec equality condition to the query and returns it.
            ''' </summary>
            Public ReadOnly Property OrigParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("OrigParc_Rec", Parameters.OrigParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on DataVenci_Rec. Because the operand is fixed to Equal, this getter
            ''' cannot express a range comparison.
            ''' </summary>
            Public ReadOnly Property DataVenci_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataVenci_Rec", Parameters.DataVenci_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a Cliente_Rec equality condition on each read.
            ''' </summary>
            Public ReadOnly Property Cliente_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cliente_Rec", Parameters.Cliente_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EParte_Rec filter. The getter has no guard, so _clause and its _entity must be set
            ''' before any property here is read.
            ''' </summary>
            Public ReadOnly Property EParte_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EParte_Rec", Parameters.EParte_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a JurosParc_Rec equality condition to the entity's query.
            ''' </summary>
            Public ReadOnly Property JurosParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("JurosParc_Rec", Parameters.JurosParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ComoParc_Rec equality filter, appended again on every read.
            ''' </summary>
            Public ReadOnly Property ComoParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ComoParc_Rec", Parameters.ComoParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IdxReaj_Rec condition built from Parameters.IdxReaj_Rec and Operand.Equal.
            ''' </summary>
            Public ReadOnly Property IdxReaj_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IdxReaj_Rec", Parameters.IdxReaj_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an AmortParc_Rec condition and returns the same object it handed to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property AmortParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AmortParc_Rec", Parameters.AmortParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BegEndParc_Rec equality filter, registered under QuerySource.
            ''' </summary>
            Public ReadOnly Property BegEndParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BegEndParc_Rec", Parameters.BegEndParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an equality condition on DtIdxParc_Rec.
            ''' </summary>
            Public ReadOnly Property DtIdxParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtIdxParc_Rec", Parameters.DtIdxParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtJurParc_Rec equality filter, added to the query when read.
            ''' </summary>
            Public ReadOnly Property DtJurParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtJurParc_Rec", Parameters.DtJurParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Cap_Rec condition. It is distinct from the Cap-prefixed columns further down, each
            ''' of which has its own property and literal.
            ''' </summary>
            Public ReadOnly Property Cap_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cap_Rec", Parameters.Cap_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TotParc_Rec equality filter on the entity's query.
            ''' </summary>
            Public ReadOnly Property TotParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TotParc_Rec", Parameters.TotParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtParc_Rec condition, registered against the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property DtParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtParc_Rec", Parameters.DtParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorResiduo_Rec equality filter, built from its matching Parameters entry.
            ''' </summary>
            Public ReadOnly Property ValorResiduo_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorResiduo_Rec", Parameters.ValorResiduo_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' GrupoIdx_Rec condition, appended each time the getter runs.
            ''' </summary>
            Public ReadOnly Property GrupoIdx_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GrupoIdx_Rec", Parameters.GrupoIdx_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' GrupoParc_Rec equality filter. It is separate from GrupoIdx_Rec, so reading both
            ''' adds two conditions.
            ''' </summary>
            Public ReadOnly Property GrupoParc_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GrupoParc_Rec", Parameters.GrupoParc_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtCalReaj_Rec condition using Parameters.DtCalReaj_Rec.
            ''' </summary>
            Public ReadOnly Property DtCalReaj_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtCalReaj_Rec", Parameters.DtCalReaj_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlrDescAdiant_Rec filter. It uses a Vlr prefix where most columns use Vl, and the
            ''' literal reproduces that exactly.
            ''' </summary>
            Public ReadOnly Property VlrDescAdiant_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrDescAdiant_Rec", Parameters.VlrDescAdiant_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlCorrecaoAtrConf_Rec equality condition, added on read.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoAtrConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecaoAtrConf_Rec", Parameters.VlCorrecaoAtrConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlCorrecaoAtr_Rec filter, separate from VlCorrecao_Rec and VlCorrecaoEmb_Rec despite
            ''' the shared stem.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoAtr_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecaoAtr_Rec", Parameters.VlCorrecaoAtr_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapCorrecaoAtr_Rec equality condition registered on the entity's query.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_Rec", Parameters.CapCorrecaoAtr_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapJuros_Rec equality filter, built fresh on each read.
            ''' </summary>
            Public ReadOnly Property CapJuros_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapJuros_Rec", Parameters.CapJuros_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapCorrecao_Rec condition. It is distinct from CapCorrecaoAtr_Rec above.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCorrecao_Rec", Parameters.CapCorrecao_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapMulta_Rec equality filter, registered under QuerySource.
            ''' </summary>
            Public ReadOnly Property CapMulta_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapMulta_Rec", Parameters.CapMulta_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapJurosAtr_Rec condition, appended when read.
            ''' </summary>
            Public ReadOnly Property CapJurosAtr_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapJurosAtr_Rec", Parameters.CapJurosAtr_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapAcrescimo_Rec equality filter with Operand.Equal.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapAcrescimo_Rec", Parameters.CapAcrescimo_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapDesconto_Rec condition. It is separate from CapDescontoAntec_Rec below.
            ''' </summary>
            Public ReadOnly Property CapDesconto_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDesconto_Rec", Parameters.CapDesconto_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_Rec equality filter, added to the query on each read like every other
            ''' property here.
            ''' </summary>
            Public ReadOnly Property Anexos_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_Rec", Parameters.Anexos_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoAntec_Rec condition, built from its own Parameters entry.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_Rec", Parameters.CapDescontoAntec_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlJurosParcEmb_Rec equality filter, registered on read.
            ''' </summary>
            Public ReadOnly Property VlJurosParcEmb_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJurosParcEmb_Rec", Parameters.VlJurosParcEmb_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlJurosParcEmbConf_Rec condition. It pairs with the property above but filters its
            ''' own column.
            ''' </summary>
            Public ReadOnly Property VlJurosParcEmbConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlJurosParcEmbConf_Rec", Parameters.VlJurosParcEmbConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlCorrecaoEmb_Rec equality filter on the entity's query.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmb_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmb_Rec", Parameters.VlCorrecaoEmb_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlCorrecaoEmbConf_Rec condition, appended each time it is read.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmbConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmbConf_Rec", Parameters.VlCorrecaoEmbConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapTaxaBol_Rec equality filter using Parameters.CapTaxaBol_Rec.
            ''' </summary>
            Public ReadOnly Property CapTaxaBol_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapTaxaBol_Rec", Parameters.CapTaxaBol_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlTaxaBol_Rec condition, registered under the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property VlTaxaBol_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlTaxaBol_Rec", Parameters.VlTaxaBol_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlTaxaBolConf_Rec equality filter, independent of VlTaxaBol_Rec.
            ''' </summary>
            Public ReadOnly Property VlTaxaBolConf_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlTaxaBolConf_Rec", Parameters.VlTaxaBolConf_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCtp_Rec condition, added to the query on read.
            ''' </summary>
            Public ReadOnly Property NumCtp_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCtp_Rec", Parameters.NumCtp_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OrigemCusta_Rec equality filter built with Operand.Equal.
            ''' </summary>
            Public ReadOnly Property OrigemCusta_Rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("OrigemCusta_Rec", Parameters.OrigemCusta_Rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Visual Basic treats the property name case-insensitively, but the literal passes the
            ''' lowercase rec suffix exactly as written, and the Parameters member is spelled the
            ''' same way.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarMulta_rec", Parameters.CobrarMulta_rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarJurosAtr_rec condition. Its literal keeps the same lowercase suffix as the
            ''' property name.
            ''' </summary>
            Public ReadOnly Property CobrarJurosAtr_rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_rec", Parameters.CobrarJurosAtr_rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarTxAdm_rec equality filter, the last of these getters. Like the rest, it
            ''' registers a new condition on every read.
            ''' </summary>
            Public ReadOnly Property CobrarTxAdm_rec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarTxAdm_rec", Parameters.CobrarTxAdm_rec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region	' TearOff's 

    End Class
#End Region	' Where Clause


End Class
