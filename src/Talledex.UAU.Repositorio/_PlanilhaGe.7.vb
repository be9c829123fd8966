' Hands out reusable equality join conditions on the PlanilhaGe columns for a dynamic query, plus
' a by-alias view of a list of joins. Each TearOffJoinParameter property is a get-or-create
' accessor over the owning clause's JoinConditions dictionary. It returns the condition already
' stored under the column name, or builds one bound to the matching Parameters entry with the
' Equal operand and the alias "PlanilhaGe", registers it through AddJoinCondition and returns it.
' Reading a property is therefore not side-effect free: the first read adds a condition to the
' clause. JoinsProxy looks joins up by alias and returns Nothing for aliases it does not hold.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PlanilhaGe
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "JoinClause"

    Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create accessor for the Serv_pla condition; every sibling property below
			''' follows the same three steps with its own column name and Parameters member.
			''' </summary>
			Public ReadOnly Property Serv_pla() As JoinCondition
				Get
					' Starts as Nothing, but both branches assign it, so the getter never returns
					' Nothing.
					Dim where As JoinCondition = Nothing
					' The lookup key is the same literal passed as the name to the new condition
					' below. Keep the two identical, or a later read may miss the stored condition
					' and add a second one.
					If Me._clause.JoinConditions.ContainsKey("Serv_pla") Then
						' Reuse path: returns the stored instance, so settings a caller changed on
						' it after an earlier read are still there.
						where = Me._clause.JoinConditions("Serv_pla")
					Else
						' Creation path: binds the column's shared parameter definition, starts
						' with the Equal operand and qualifies it with the "PlanilhaGe" alias. The
						' remaining arguments are fixed defaults that are the same for every
						' column.
						where = New JoinCondition("Serv_pla", Parameters.Serv_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						' Registering before returning is what makes later reads hit the reuse
						' branch. For example, the first read of Serv_pla finds no key, creates
						' and adds it, and the second read finds the key and returns that same
						' object.
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create pattern, keyed on "Item_pla" and bound to Parameters.Item_pla.
			''' </summary>
			Public ReadOnly Property Item_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Item_pla") Then
						where = Me._clause.JoinConditions("Item_pla")
					Else
						where = New JoinCondition("Item_pla", Parameters.Item_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed on "Descr_pla"; a first read adds this condition to the clause even if the
			''' caller only inspects it.
			''' </summary>
			Public ReadOnly Property Descr_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Descr_pla") Then
						where = Me._clause.JoinConditions("Descr_pla")
					Else
						where = New JoinCondition("Descr_pla", Parameters.Descr_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Unid_pla; the key, the name argument and the Parameters member all
			''' use that one name.
			''' </summary>
			Public ReadOnly Property Unid_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Unid_pla") Then
						where = Me._clause.JoinConditions("Unid_pla")
					Else
						where = New JoinCondition("Unid_pla", Parameters.Unid_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for ProdEq_pla, created with the Equal operand on first access.
			''' </summary>
			Public ReadOnly Property ProdEq_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ProdEq_pla") Then
						where = Me._clause.JoinConditions("ProdEq_pla")
					Else
						where = New JoinCondition("ProdEq_pla", Parameters.ProdEq_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Custo_pla; distinct from the other Custo… properties, each of which
			''' has its own dictionary key.
			''' </summary>
			Public ReadOnly Property Custo_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Custo_pla") Then
						where = Me._clause.JoinConditions("Custo_pla")
					Else
						where = New JoinCondition("Custo_pla", Parameters.Custo_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Qdade_pla.
			''' </summary>
			Public ReadOnly Property Qdade_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Qdade_pla") Then
						where = Me._clause.JoinConditions("Qdade_pla")
					Else
						where = New JoinCondition("Qdade_pla", Parameters.Qdade_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Dini_pla. Like every property here, it starts as an equality
			''' comparison and uses no other operand on creation.
			''' </summary>
			Public ReadOnly Property Dini_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dini_pla") Then
						where = Me._clause.JoinConditions("Dini_pla")
					Else
						where = New JoinCondition("Dini_pla", Parameters.Dini_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Dfim_pla.
			''' </summary>
			Public ReadOnly Property Dfim_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dfim_pla") Then
						where = Me._clause.JoinConditions("Dfim_pla")
					Else
						where = New JoinCondition("Dfim_pla", Parameters.Dfim_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for BDI_pla; the key is case-sensitive only as far as the dictionary's
			''' comparer is, so keep the exact spelling.
			''' </summary>
			Public ReadOnly Property BDI_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("BDI_pla") Then
						where = Me._clause.JoinConditions("BDI_pla")
					Else
						where = New JoinCondition("BDI_pla", Parameters.BDI_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoPorcent_pla.
			''' </summary>
			Public ReadOnly Property CustoPorcent_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoPorcent_pla") Then
						where = Me._clause.JoinConditions("CustoPorcent_pla")
					Else
						where = New JoinCondition("CustoPorcent_pla", Parameters.CustoPorcent_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnitMao_pla.
			''' </summary>
			Public ReadOnly Property CustoUnitMao_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnitMao_pla") Then
						where = Me._clause.JoinConditions("CustoUnitMao_pla")
					Else
						where = New JoinCondition("CustoUnitMao_pla", Parameters.CustoUnitMao_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnitEquip_pla.
			''' </summary>
			Public ReadOnly Property CustoUnitEquip_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnitEquip_pla") Then
						where = Me._clause.JoinConditions("CustoUnitEquip_pla")
					Else
						where = New JoinCondition("CustoUnitEquip_pla", Parameters.CustoUnitEquip_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnitMat_pla.
			''' </summary>
			Public ReadOnly Property CustoUnitMat_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnitMat_pla") Then
						where = Me._clause.JoinConditions("CustoUnitMat_pla")
					Else
						where = New JoinCondition("CustoUnitMat_pla", Parameters.CustoUnitMat_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnitServ_pla.
			''' </summary>
			Public ReadOnly Property CustoUnitServ_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnitServ_pla") Then
						where = Me._clause.JoinConditions("CustoUnitServ_pla")
					Else
						where = New JoinCondition("CustoUnitServ_pla", Parameters.CustoUnitServ_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnit_pla, which is keyed separately from the CustoUnit…
			''' variants above.
			''' </summary>
			Public ReadOnly Property CustoUnit_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnit_pla") Then
						where = Me._clause.JoinConditions("CustoUnit_pla")
					Else
						where = New JoinCondition("CustoUnit_pla", Parameters.CustoUnit_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoTot_pla.
			''' </summary>
			Public ReadOnly Property CustoTot_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoTot_pla") Then
						where = Me._clause.JoinConditions("CustoTot_pla")
					Else
						where = New JoinCondition("CustoTot_pla", Parameters.CustoTot_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CustoUnitTrans_pla.
			''' </summary>
			Public ReadOnly Property CustoUnitTrans_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CustoUnitTrans_pla") Then
						where = Me._clause.JoinConditions("CustoUnitTrans_pla")
					Else
						where = New JoinCondition("CustoUnitTrans_pla", Parameters.CustoUnitTrans_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CivilPes_pla.
			''' </summary>
			Public ReadOnly Property CivilPes_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CivilPes_pla") Then
						where = Me._clause.JoinConditions("CivilPes_pla")
					Else
						where = New JoinCondition("CivilPes_pla", Parameters.CivilPes_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Anexos_pla.
			''' </summary>
			Public ReadOnly Property Anexos_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Anexos_pla") Then
						where = Me._clause.JoinConditions("Anexos_pla")
					Else
						where = New JoinCondition("Anexos_pla", Parameters.Anexos_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for DescrDetalhe_pla; it is separate from Descr_pla.
			''' </summary>
			Public ReadOnly Property DescrDetalhe_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DescrDetalhe_pla") Then
						where = Me._clause.JoinConditions("DescrDetalhe_pla")
					Else
						where = New JoinCondition("DescrDetalhe_pla", Parameters.DescrDetalhe_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for CodCateg_pla.
			''' </summary>
			Public ReadOnly Property CodCateg_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodCateg_pla") Then
						where = Me._clause.JoinConditions("CodCateg_pla")
					Else
						where = New JoinCondition("CodCateg_pla", Parameters.CodCateg_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for ItemQtdeUnid_pla.
			''' </summary>
			Public ReadOnly Property ItemQtdeUnid_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ItemQtdeUnid_pla") Then
						where = Me._clause.JoinConditions("ItemQtdeUnid_pla")
					Else
						where = New JoinCondition("ItemQtdeUnid_pla", Parameters.ItemQtdeUnid_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for ItemPai_pla.
			''' </summary>
			Public ReadOnly Property ItemPai_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ItemPai_pla") Then
						where = Me._clause.JoinConditions("ItemPai_pla")
					Else
						where = New JoinCondition("ItemPai_pla", Parameters.ItemPai_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Agrupador_pla.
			''' </summary>
			Public ReadOnly Property Agrupador_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Agrupador_pla") Then
						where = Me._clause.JoinConditions("Agrupador_pla")
					Else
						where = New JoinCondition("Agrupador_pla", Parameters.Agrupador_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Totalizador_pla.
			''' </summary>
			Public ReadOnly Property Totalizador_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Totalizador_pla") Then
						where = Me._clause.JoinConditions("Totalizador_pla")
					Else
						where = New JoinCondition("Totalizador_pla", Parameters.Totalizador_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for NumGe_pla, separate from Num_pla below.
			''' </summary>
			Public ReadOnly Property NumGe_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumGe_pla") Then
						where = Me._clause.JoinConditions("NumGe_pla")
					Else
						where = New JoinCondition("NumGe_pla", Parameters.NumGe_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for Num_pla.
			''' </summary>
			Public ReadOnly Property Num_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Num_pla") Then
						where = Me._clause.JoinConditions("Num_pla")
					Else
						where = New JoinCondition("Num_pla", Parameters.Num_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last get-or-create accessor, for Predecessoras_pla. A new column needs its own
			''' property with the key, the name argument and the Parameters member all matching.
			''' </summary>
			Public ReadOnly Property Predecessoras_pla() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Predecessoras_pla") Then
						where = Me._clause.JoinConditions("Predecessoras_pla")
					Else
						where = New JoinCondition("Predecessoras_pla", Parameters.Predecessoras_pla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class

    End Class

#End Region

    ''' <summary>
    ''' Hides this proxy from COM clients.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Explicit parameterless constructor; all list behaviour comes from ListJoinsParameter.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Default property, so callers can index the proxy by alias, as in proxy("alias").
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim join As JoinClause = Nothing
                ' Checking Contains first means an unknown alias returns Nothing instead of
                ' reaching the base indexer, so callers must test the result for Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    ' A fresh JoinClause is constructed from the stored entry on every read, so
                    ' two reads with the same alias yield two distinct JoinClause objects.
                    join = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    join = Nothing
                End If
                Return join
            End Get
        End Property

    End Class


End Class
