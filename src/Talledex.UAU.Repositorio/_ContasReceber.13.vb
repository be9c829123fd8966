' Lets a caller build equality join conditions on ContasReceber columns by reading properties
' instead of constructing JoinCondition objects by hand. TearOffJoinParameter wraps one
' JoinParameter. For each column property, the first read creates a JoinCondition with
' Operand.Equal, bound to the matching _ContasReceber.Parameters entry, and registers it with
' AddJoinCondition; later reads return the condition found under the column name. The wrapped
' clause's JoinConditions collection is the shared state that decides whether a read creates or
' reuses. The JoinClause properties at the end read through TearOff and keep each result in a
' per-column backing field, so TearOff is consulted only while that field is still Nothing.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
	Inherits SqlClientEntity

#Region "Where Clause"
       Partial Public Class JoinClause

           <System.Runtime.InteropServices.ComVisible(False)>
           Partial Public Class TearOffJoinParameter

               ''' <summary>
               ''' The join parameter whose JoinConditions collection every property of this class
               ''' reads and extends. No getter checks it for Nothing, so a Nothing clause fails
               ''' with a NullReferenceException on the first property read rather than at
               ''' construction.
               ''' </summary>
               Private _clause As Talledex.UAU.DAL.JoinParameter

               ''' <summary>
               ''' Stores the clause without validating it. Every condition created later through
               ''' this wrapper is added via this clause's AddJoinCondition, so its effect is
               ''' visible only through that JoinParameter.
               ''' </summary>
               Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                   _clause = clause
               End Sub

               ''' <summary>
               ''' Get-or-create pattern shared by every column property in this class: the column
               ''' name is the lookup key, and a newly built condition is registered before it is
               ''' returned. Reading NumParc_Prc twice therefore does not add a second condition for
               ''' that column.
               ''' </summary>
               Public ReadOnly Property NumParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       ' ContainsKey is checked first so that construction and AddJoinCondition
                       ' happen only when the clause holds nothing under this column name yet.
                       If Not (_clause.JoinConditions.ContainsKey("NumParc_Prc")) Then
                           ' Built with Operand.Equal and tagged "ContasReceber". The other
                           ' arguments ("", False, Nothing) are identical for every column in this
                           ' class; only the name and the Parameters entry vary from property to
                           ' property.
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParc_Prc", _ContasReceber.Parameters.NumParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           ' Registration has to come before the return: without it the next read
                           ' would fail ContainsKey again and build a fresh, separate condition on
                           ' every access.
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           ' Later reads land here. Trace: the first read of NumParc_Prc finds no
                           ' key, creates condition A and adds it; the second finds the key and
                           ' returns what the clause holds under "NumParc_Prc", which is A
                           ' provided AddJoinCondition stored it under that name.
                           Return _clause.JoinConditions("NumParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Tipo_Prc, bound to _ContasReceber.Parameters.Tipo_Prc. The
               ''' name literal appears in the check, the constructor and the retrieval; changing
               ''' one copy alone makes the check and the created condition disagree.
               ''' </summary>
               Public ReadOnly Property Tipo_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       ' A miss here on every read would mean a new condition is added each time,
                       ' so this key must stay the same as the name given to the constructor
                       ' below.
                       If Not (_clause.JoinConditions.ContainsKey("Tipo_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tipo_Prc", _ContasReceber.Parameters.Tipo_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Tipo_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on NumParcGer_Prc, created once per clause and afterwards
               ''' fetched from JoinConditions under the same name.
               ''' </summary>
               Public ReadOnly Property NumParcGer_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("NumParcGer_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParcGer_Prc", _ContasReceber.Parameters.NumParcGer_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("NumParcGer_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Empresa_prc. The key spells its suffix in lower case, like
               ''' the Parameters member it binds; a lookup elsewhere using "Empresa_Prc" would find
               ''' this entry only if JoinConditions compares keys without regard to case.
               ''' </summary>
               Public ReadOnly Property Empresa_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Empresa_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_prc", _ContasReceber.Parameters.Empresa_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Empresa_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Obra_Prc, bound to _ContasReceber.Parameters.Obra_Prc; the
               ''' first read adds it to the wrapped clause.
               ''' </summary>
               Public ReadOnly Property Obra_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Obra_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_Prc", _ContasReceber.Parameters.Obra_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Obra_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on NumVend_prc, another lower-case suffix that the key
               ''' literal, the Parameters member and the retrieval all repeat exactly.
               ''' </summary>
               Public ReadOnly Property NumVend_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("NumVend_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumVend_prc", _ContasReceber.Parameters.NumVend_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("NumVend_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Data_Prc. The operand is fixed at Equal here regardless of
               ''' the column's type, so nothing in this getter builds a range or inequality.
               ''' </summary>
               Public ReadOnly Property Data_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Data_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Data_Prc", _ContasReceber.Parameters.Data_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Data_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Valor_Prc, bound to _ContasReceber.Parameters.Valor_Prc and
               ''' reused on every read after the first.
               ''' </summary>
               Public ReadOnly Property Valor_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       ' For a clause that already holds a Valor_Prc condition, this check skips
                       ' construction entirely and falls through to the retrieval below.
                       If Not (_clause.JoinConditions.ContainsKey("Valor_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Valor_Prc", _ContasReceber.Parameters.Valor_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Valor_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Status_Prc; like every getter here it mutates the wrapped
               ''' clause on first read, so merely reading the property adds the condition.
               ''' </summary>
               Public ReadOnly Property Status_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Status_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_Prc", _ContasReceber.Parameters.Status_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Status_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on EmBanco_Prc, registered in the clause under "EmBanco_Prc"
               ''' the first time it is read.
               ''' </summary>
               Public ReadOnly Property EmBanco_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("EmBanco_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmBanco_Prc", _ContasReceber.Parameters.EmBanco_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("EmBanco_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Origem_Prc, bound to _ContasReceber.Parameters.Origem_Prc.
               ''' </summary>
               Public ReadOnly Property Origem_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Origem_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Origem_Prc", _ContasReceber.Parameters.Origem_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Origem_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Cliente_Prc. Two tear-offs wrapping the same clause share
               ''' it, because the decision to create comes from the clause's collection, not from
               ''' this object.
               ''' </summary>
               Public ReadOnly Property Cliente_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Cliente_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cliente_Prc", _ContasReceber.Parameters.Cliente_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Cliente_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on DataPror_Prc, created once and afterwards returned from the
               ''' clause.
               ''' </summary>
               Public ReadOnly Property DataPror_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("DataPror_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataPror_Prc", _ContasReceber.Parameters.DataPror_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("DataPror_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on JurosParc_Prc, bound to
               ''' _ContasReceber.Parameters.JurosParc_Prc.
               ''' </summary>
               Public ReadOnly Property JurosParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("JurosParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("JurosParc_Prc", _ContasReceber.Parameters.JurosParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("JurosParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on ComoParc_Prc; the key and the constructor's name argument
               ''' are the same literal.
               ''' </summary>
               Public ReadOnly Property ComoParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("ComoParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ComoParc_Prc", _ContasReceber.Parameters.ComoParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("ComoParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on IdxReaj_Prc, added to the clause on first access.
               ''' </summary>
               Public ReadOnly Property IdxReaj_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("IdxReaj_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("IdxReaj_Prc", _ContasReceber.Parameters.IdxReaj_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("IdxReaj_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on AmortParc_Prc, bound to
               ''' _ContasReceber.Parameters.AmortParc_Prc.
               ''' </summary>
               Public ReadOnly Property AmortParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("AmortParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("AmortParc_Prc", _ContasReceber.Parameters.AmortParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("AmortParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on BegEndParc_Prc, looked up and stored under
               ''' "BegEndParc_Prc".
               ''' </summary>
               Public ReadOnly Property BegEndParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("BegEndParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BegEndParc_Prc", _ContasReceber.Parameters.BegEndParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("BegEndParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on DtIdxParc_Prc, created with Operand.Equal like every other
               ''' column here.
               ''' </summary>
               Public ReadOnly Property DtIdxParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("DtIdxParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtIdxParc_Prc", _ContasReceber.Parameters.DtIdxParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("DtIdxParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on DtJurParc_Prc, reused from the clause after its first
               ''' creation.
               ''' </summary>
               Public ReadOnly Property DtJurParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("DtJurParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtJurParc_Prc", _ContasReceber.Parameters.DtJurParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("DtJurParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Cap_Prc, bound to _ContasReceber.Parameters.Cap_Prc.
               ''' </summary>
               Public ReadOnly Property Cap_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Cap_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cap_Prc", _ContasReceber.Parameters.Cap_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Cap_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on TotParc_Prc, registered through AddJoinCondition on the
               ''' first read.
               ''' </summary>
               Public ReadOnly Property TotParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("TotParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TotParc_Prc", _ContasReceber.Parameters.TotParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("TotParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on DtParc_Prc, keyed by "DtParc_Prc" in the wrapped clause.
               ''' </summary>
               Public ReadOnly Property DtParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("DtParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtParc_Prc", _ContasReceber.Parameters.DtParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("DtParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on ValorResiduo_Prc, bound to
               ''' _ContasReceber.Parameters.ValorResiduo_Prc.
               ''' </summary>
               Public ReadOnly Property ValorResiduo_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("ValorResiduo_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValorResiduo_Prc", _ContasReceber.Parameters.ValorResiduo_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("ValorResiduo_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on GrupoIdx_Prc, created once per wrapped clause.
               ''' </summary>
               Public ReadOnly Property GrupoIdx_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("GrupoIdx_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("GrupoIdx_Prc", _ContasReceber.Parameters.GrupoIdx_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("GrupoIdx_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on GrupoParc_Prc, looked up before being built so repeated
               ''' reads reuse it.
               ''' </summary>
               Public ReadOnly Property GrupoParc_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("GrupoParc_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("GrupoParc_Prc", _ContasReceber.Parameters.GrupoParc_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("GrupoParc_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on StatusCbr_Prc, bound to
               ''' _ContasReceber.Parameters.StatusCbr_Prc.
               ''' </summary>
               Public ReadOnly Property StatusCbr_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("StatusCbr_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("StatusCbr_Prc", _ContasReceber.Parameters.StatusCbr_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("StatusCbr_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapCorrecaoAtr_Prc, stored under that exact name on first
               ''' read.
               ''' </summary>
               Public ReadOnly Property CapCorrecaoAtr_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapCorrecaoAtr_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapCorrecaoAtr_Prc", _ContasReceber.Parameters.CapCorrecaoAtr_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapCorrecaoAtr_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapJuros_Prc, bound to
               ''' _ContasReceber.Parameters.CapJuros_Prc.
               ''' </summary>
               Public ReadOnly Property CapJuros_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapJuros_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapJuros_Prc", _ContasReceber.Parameters.CapJuros_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapJuros_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapCorrecao_Prc; distinct key from CapCorrecaoAtr_Prc, so
               ''' both can live in the same clause.
               ''' </summary>
               Public ReadOnly Property CapCorrecao_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapCorrecao_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapCorrecao_Prc", _ContasReceber.Parameters.CapCorrecao_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapCorrecao_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapMulta_Prc, created on first access and then returned
               ''' from JoinConditions.
               ''' </summary>
               Public ReadOnly Property CapMulta_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapMulta_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapMulta_Prc", _ContasReceber.Parameters.CapMulta_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapMulta_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapJurosAtr_Prc; its key differs from CapJuros_Prc, so the
               ''' two columns get separate conditions.
               ''' </summary>
               Public ReadOnly Property CapJurosAtr_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapJurosAtr_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapJurosAtr_Prc", _ContasReceber.Parameters.CapJurosAtr_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapJurosAtr_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapAcrescimo_Prc, bound to
               ''' _ContasReceber.Parameters.CapAcrescimo_Prc.
               ''' </summary>
               Public ReadOnly Property CapAcrescimo_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapAcrescimo_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapAcrescimo_Prc", _ContasReceber.Parameters.CapAcrescimo_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapAcrescimo_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapDesconto_Prc, kept apart from CapDescontoAntec_Prc by
               ''' its own key.
               ''' </summary>
               Public ReadOnly Property CapDesconto_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapDesconto_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapDesconto_Prc", _ContasReceber.Parameters.CapDesconto_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapDesconto_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on Anexos_Prc, added to the wrapped clause the first time it
               ''' is read.
               ''' </summary>
               Public ReadOnly Property Anexos_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("Anexos_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_Prc", _ContasReceber.Parameters.Anexos_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("Anexos_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapDescontoAntec_Prc, bound to
               ''' _ContasReceber.Parameters.CapDescontoAntec_Prc.
               ''' </summary>
               Public ReadOnly Property CapDescontoAntec_Prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapDescontoAntec_Prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapDescontoAntec_Prc", _ContasReceber.Parameters.CapDescontoAntec_Prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapDescontoAntec_Prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CapTaxaBol_prc; lower-case suffix repeated identically in
               ''' the key, the Parameters member and the retrieval.
               ''' </summary>
               Public ReadOnly Property CapTaxaBol_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CapTaxaBol_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapTaxaBol_prc", _ContasReceber.Parameters.CapTaxaBol_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CapTaxaBol_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on ValorTaxaBol_prc, keyed with the same lower-case suffix as
               ''' its Parameters member.
               ''' </summary>
               Public ReadOnly Property ValorTaxaBol_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("ValorTaxaBol_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValorTaxaBol_prc", _ContasReceber.Parameters.ValorTaxaBol_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("ValorTaxaBol_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on NumCtp_prc, created once and then fetched under
               ''' "NumCtp_prc".
               ''' </summary>
               Public ReadOnly Property NumCtp_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("NumCtp_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumCtp_prc", _ContasReceber.Parameters.NumCtp_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("NumCtp_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on OrigemCusta_prc, bound to
               ''' _ContasReceber.Parameters.OrigemCusta_prc.
               ''' </summary>
               Public ReadOnly Property OrigemCusta_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("OrigemCusta_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("OrigemCusta_prc", _ContasReceber.Parameters.OrigemCusta_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("OrigemCusta_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CobrarMulta_prc, registered in the clause on first read.
               ''' </summary>
               Public ReadOnly Property CobrarMulta_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CobrarMulta_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CobrarMulta_prc", _ContasReceber.Parameters.CobrarMulta_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CobrarMulta_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CobrarJurosAtr_prc; its key has a lower-case suffix, unlike
               ''' the CapJurosAtr_Prc key above.
               ''' </summary>
               Public ReadOnly Property CobrarJurosAtr_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CobrarJurosAtr_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CobrarJurosAtr_prc", _ContasReceber.Parameters.CobrarJurosAtr_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CobrarJurosAtr_prc")
                       End If
                   End Get
               End Property

               ''' <summary>
               ''' Equality condition on CobrarTxAdm_prc, the last column exposed by the tear-off;
               ''' same get-or-create steps as the rest.
               ''' </summary>
               Public ReadOnly Property CobrarTxAdm_prc() As Talledex.UAU.DAL.JoinCondition
                   Get
                       If Not (_clause.JoinConditions.ContainsKey("CobrarTxAdm_prc")) Then
                           Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CobrarTxAdm_prc", _ContasReceber.Parameters.CobrarTxAdm_prc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContasReceber")
                           Me._clause.AddJoinCondition(where)
                           Return where
                       Else
                           Return _clause.JoinConditions("CobrarTxAdm_prc")
                       End If
                   End Get
               End Property

           End Class

           ''' <summary>
           ''' Memoizes the DataSegJuros_prc condition in _DataSegJuros_prc_J: only a read that
           ''' finds the field Nothing goes through TearOff, and every later read returns the stored
           ''' reference.
           ''' </summary>
           Public ReadOnly Property DataSegJuros_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   ' Nothing means not yet fetched. Once filled, the field keeps its first result
                   ' even if TearOff would now hand back a different object.
                   If Me._DataSegJuros_prc_J Is Nothing Then
                       ' If TearOff.DataSegJuros_prc returns Nothing, the field stays Nothing and
                       ' the next read asks TearOff again.
                       Me._DataSegJuros_prc_J = TearOff.DataSegJuros_prc
                   End If
                   Return Me._DataSegJuros_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Same memoization for PorcSegJuros_prc, cached in _PorcSegJuros_prc_J after the first
           ''' read through TearOff.
           ''' </summary>
           Public ReadOnly Property PorcSegJuros_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._PorcSegJuros_prc_J Is Nothing Then
                       Me._PorcSegJuros_prc_J = TearOff.PorcSegJuros_prc
                   End If
                   Return Me._PorcSegJuros_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches the CarenciaAtraso_prc condition in _CarenciaAtraso_prc_J; TearOff is read
           ''' only while that field is Nothing.
           ''' </summary>
           Public ReadOnly Property CarenciaAtraso_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._CarenciaAtraso_prc_J Is Nothing Then
                       Me._CarenciaAtraso_prc_J = TearOff.CarenciaAtraso_prc
                   End If
                   Return Me._CarenciaAtraso_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches CarenciaAtrasoCorrecao_prc in its own field, separate from CarenciaAtraso_prc,
           ''' so each is fetched independently.
           ''' </summary>
           Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._CarenciaAtrasoCorrecao_prc_J Is Nothing Then
                       Me._CarenciaAtrasoCorrecao_prc_J = TearOff.CarenciaAtrasoCorrecao_prc
                   End If
                   Return Me._CarenciaAtrasoCorrecao_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches the CobrarJurosProRata_prc condition from TearOff in _CobrarJurosProRata_prc_J
           ''' on first access.
           ''' </summary>
           Public ReadOnly Property CobrarJurosProRata_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._CobrarJurosProRata_prc_J Is Nothing Then
                       Me._CobrarJurosProRata_prc_J = TearOff.CobrarJurosProRata_prc
                   End If
                   Return Me._CobrarJurosProRata_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches TipoSeguro_prc; repeated reads return the reference held in _TipoSeguro_prc_J.
           ''' </summary>
           Public ReadOnly Property TipoSeguro_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._TipoSeguro_prc_J Is Nothing Then
                       Me._TipoSeguro_prc_J = TearOff.TipoSeguro_prc
                   End If
                   Return Me._TipoSeguro_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches CobrarJurosProRataPrimeiroMes_prc in its own field, independent of the
           ''' CobrarJurosProRata_prc cache above.
           ''' </summary>
           Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._CobrarJurosProRataPrimeiroMes_prc_J Is Nothing Then
                       Me._CobrarJurosProRataPrimeiroMes_prc_J = TearOff.CobrarJurosProRataPrimeiroMes_prc
                   End If
                   Return Me._CobrarJurosProRataPrimeiroMes_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches the CapDescontoCondicional_prc condition in _CapDescontoCondicional_prc_J
           ''' after the first read through TearOff.
           ''' </summary>
           Public ReadOnly Property CapDescontoCondicional_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._CapDescontoCondicional_prc_J Is Nothing Then
                       Me._CapDescontoCondicional_prc_J = TearOff.CapDescontoCondicional_prc
                   End If
                   Return Me._CapDescontoCondicional_prc_J
               End Get
           End Property

           ''' <summary>
           ''' Caches NumMdrPreferencial_prc, the last memoized column; like the others it goes back
           ''' to TearOff only while its field is Nothing.
           ''' </summary>
           Public ReadOnly Property NumMdrPreferencial_prc() As Talledex.UAU.DAL.JoinCondition
               Get
                   If Me._NumMdrPreferencial_prc_J Is Nothing Then
                       Me._NumMdrPreferencial_prc_J = TearOff.NumMdrPreferencial_prc
                   End If
                   Return Me._NumMdrPreferencial_prc_J
               End Get
           End Property

       End Class
#End Region

End Class
