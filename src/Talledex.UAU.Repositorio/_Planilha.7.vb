' Builds column-by-column join conditions for queries on the Planilha table. JoinsProxy looks up a
' join parameter by alias and wraps it in a JoinClause. TearOffJoinParameter holds that
' JoinParameter, and each of its column properties returns the condition already stored in the
' parameter's JoinConditions under the column name, or else builds an Equal condition bound to the
' matching _Planilha.Parameters entry, registers it and returns it. JoinClause's Num_pla and
' Predecessoras_pla sit on top of TearOff and keep the first condition they get, so later reads
' skip the lookup. The shared state is the JoinConditions collection of the wrapped JoinParameter,
' and reading a column property can add to it.
Imports System.Data.SqlTypes
Imports System.ComponentModel

Partial Public MustInherit Class _Planilha
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "JoinsProxy"
		''' <summary>
		''' ComVisible(False) hides this type from COM clients, so it is usable only from .NET code.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


			''' <summary>
			''' Does nothing beyond the base constructor, so the proxy starts with whatever contents
			''' ListJoinsParameter gives a new instance.
			''' </summary>
			Public Sub New()
				MyBase.New
			End Sub

			''' <summary>
			''' Default property, so callers can write proxy("alias") and get a typed
			''' _Planilha.JoinClause instead of the base list's element type; Overloads is needed
			''' because it shadows the base Item by name with a different return type.
			''' </summary>
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _Planilha.JoinClause
				Get
					' Checking Contains first means an unknown alias returns Nothing rather than
					' reaching the base indexer, so callers must test the result for Nothing
					' before using it.
					If Me.Contains(JoinedAlias) Then
						' Every read builds a new JoinClause around the stored parameter, so
						' proxy("x") read twice gives two distinct wrapper objects and not one
						' shared instance.
						Return New _Planilha.JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property


		End Class


		Partial Public Class JoinClause
	
	
			''' <summary>
			''' Get-or-create accessors for join conditions, one per Planilha column, all working on
			''' the single JoinParameter passed to the constructor; like JoinsProxy it is hidden
			''' from COM.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffJoinParameter

				''' <summary>
				''' The clause is stored without a check, and every property dereferences it at
				''' once, so passing Nothing makes the first property read throw a
				''' NullReferenceException.
				''' </summary>
				Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
					Me._clause = clause
				End Sub


				''' <summary>
				''' Reads JoinConditions keyed by the column name; on a miss it builds, registers
				''' and returns a new condition. Example: on a clause with no conditions, the first
				''' read finds no "Empresa_pla" key, creates the condition and adds it; a later read
				''' that finds the key returns the stored entry and creates nothing.
				''' </summary>
				Public ReadOnly Property Empresa_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Empresa_pla") Then
							Return Me._clause.JoinConditions("Empresa_pla")
						Else
							' The constructor arguments are, in order, the column name, the
							' column's entry in _Planilha.Parameters, an empty string,
							' Operand.Equal, False, Nothing and the table name "Planilha"; every
							' property uses this same list, changing only the name and the
							' parameter.
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_pla", _Planilha.Parameters.Empresa_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							' Registering before returning makes a plain property read change the
							' clause: any read, even one made only to inspect the value, leaves a
							' condition for this column behind.
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Same get-or-create pattern for Obra_pla; the literal in ContainsKey, in the
				''' lookup and in the new condition must stay identical, or lookups miss and a fresh
				''' condition is built on every read.
				''' </summary>
				Public ReadOnly Property Obra_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Obra_pla") Then
							Return Me._clause.JoinConditions("Obra_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_pla", _Planilha.Parameters.Obra_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' NumOrca_pla follows the same steps, keyed and named "NumOrca_pla", bound to
				''' _Planilha.Parameters.NumOrca_pla.
				''' </summary>
				Public ReadOnly Property NumOrca_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("NumOrca_pla") Then
							Return Me._clause.JoinConditions("NumOrca_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumOrca_pla", _Planilha.Parameters.NumOrca_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' For Serv_pla a new condition again defaults to Operand.Equal; nothing here sets
				''' any other operand.
				''' </summary>
				Public ReadOnly Property Serv_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Serv_pla") Then
							Return Me._clause.JoinConditions("Serv_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Serv_pla", _Planilha.Parameters.Serv_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Item_pla is keyed by "Item_pla", which is not the same key as "ItemPai_pla" or
				''' "ItemQtdeUnid_pla" further down, so each of these columns gets its own
				''' condition.
				''' </summary>
				Public ReadOnly Property Item_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Item_pla") Then
							Return Me._clause.JoinConditions("Item_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Item_pla", _Planilha.Parameters.Item_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Descr_pla works the same way; reading it only creates the condition, and no
				''' value for the join is set here.
				''' </summary>
				Public ReadOnly Property Descr_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Descr_pla") Then
							Return Me._clause.JoinConditions("Descr_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Descr_pla", _Planilha.Parameters.Descr_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Unid_pla follows the standard lookup, then create and register.
				''' </summary>
				Public ReadOnly Property Unid_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Unid_pla") Then
							Return Me._clause.JoinConditions("Unid_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Unid_pla", _Planilha.Parameters.Unid_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Prodeq_pla is keyed by the literal "Prodeq_pla", spelled exactly as the property
				''' name.
				''' </summary>
				Public ReadOnly Property Prodeq_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Prodeq_pla") Then
							Return Me._clause.JoinConditions("Prodeq_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Prodeq_pla", _Planilha.Parameters.Prodeq_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Custo_pla is looked up under "Custo_pla" only; the other cost columns
				''' (CustoPorcent, CustoUnit*, CustoTot) each have their own key, so reading one
				''' never returns another's condition.
				''' </summary>
				Public ReadOnly Property Custo_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Custo_pla") Then
							Return Me._clause.JoinConditions("Custo_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Custo_pla", _Planilha.Parameters.Custo_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Qdade_pla follows the same pattern, bound to _Planilha.Parameters.Qdade_pla.
				''' </summary>
				Public ReadOnly Property Qdade_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Qdade_pla") Then
							Return Me._clause.JoinConditions("Qdade_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Qdade_pla", _Planilha.Parameters.Qdade_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Dini_pla works the same way; the parameter object, not this code, carries the
				''' column's type.
				''' </summary>
				Public ReadOnly Property Dini_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Dini_pla") Then
							Return Me._clause.JoinConditions("Dini_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Dini_pla", _Planilha.Parameters.Dini_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Dfim_pla is built independently of Dini_pla; reading both adds two separate
				''' conditions, each defaulting to Equal.
				''' </summary>
				Public ReadOnly Property Dfim_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Dfim_pla") Then
							Return Me._clause.JoinConditions("Dfim_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Dfim_pla", _Planilha.Parameters.Dfim_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' BDI_pla uses the upper-case key "BDI_pla", matching the property and parameter
				''' names.
				''' </summary>
				Public ReadOnly Property BDI_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("BDI_pla") Then
							Return Me._clause.JoinConditions("BDI_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("BDI_pla", _Planilha.Parameters.BDI_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoPorcent_pla follows the same lookup, then create and register.
				''' </summary>
				Public ReadOnly Property CustoPorcent_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoPorcent_pla") Then
							Return Me._clause.JoinConditions("CustoPorcent_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoPorcent_pla", _Planilha.Parameters.CustoPorcent_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnitMao_pla is keyed by its full name, like the other unit-cost columns.
				''' </summary>
				Public ReadOnly Property CustoUnitMao_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnitMao_pla") Then
							Return Me._clause.JoinConditions("CustoUnitMao_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnitMao_pla", _Planilha.Parameters.CustoUnitMao_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnitEquip_pla follows the same pattern, bound to its own parameter.
				''' </summary>
				Public ReadOnly Property CustoUnitEquip_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnitEquip_pla") Then
							Return Me._clause.JoinConditions("CustoUnitEquip_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnitEquip_pla", _Planilha.Parameters.CustoUnitEquip_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnitMat_pla follows the same pattern.
				''' </summary>
				Public ReadOnly Property CustoUnitMat_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnitMat_pla") Then
							Return Me._clause.JoinConditions("CustoUnitMat_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnitMat_pla", _Planilha.Parameters.CustoUnitMat_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnitServ_pla follows the same pattern.
				''' </summary>
				Public ReadOnly Property CustoUnitServ_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnitServ_pla") Then
							Return Me._clause.JoinConditions("CustoUnitServ_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnitServ_pla", _Planilha.Parameters.CustoUnitServ_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnit_pla is a separate key from the CustoUnitX_pla columns above, although
				''' its name is their common prefix; the keys are compared whole.
				''' </summary>
				Public ReadOnly Property CustoUnit_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnit_pla") Then
							Return Me._clause.JoinConditions("CustoUnit_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnit_pla", _Planilha.Parameters.CustoUnit_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoTot_pla follows the same lookup, then create and register.
				''' </summary>
				Public ReadOnly Property CustoTot_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoTot_pla") Then
							Return Me._clause.JoinConditions("CustoTot_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoTot_pla", _Planilha.Parameters.CustoTot_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CustoUnitTrans_pla follows the same pattern, though it sits after CustoTot_pla
				''' here; declaration order has no effect on lookups.
				''' </summary>
				Public ReadOnly Property CustoUnitTrans_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CustoUnitTrans_pla") Then
							Return Me._clause.JoinConditions("CustoUnitTrans_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CustoUnitTrans_pla", _Planilha.Parameters.CustoUnitTrans_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CivilPes_pla follows the same pattern.
				''' </summary>
				Public ReadOnly Property CivilPes_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CivilPes_pla") Then
							Return Me._clause.JoinConditions("CivilPes_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CivilPes_pla", _Planilha.Parameters.CivilPes_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Anexos_Pla is spelled with a capital P in the property, the key and the
				''' parameter; any rename must change all three literals together.
				''' </summary>
				Public ReadOnly Property Anexos_Pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Anexos_Pla") Then
							Return Me._clause.JoinConditions("Anexos_Pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_Pla", _Planilha.Parameters.Anexos_Pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' DescrDetalhe_Pla uses the same capital-P spelling and must be renamed the same
				''' way.
				''' </summary>
				Public ReadOnly Property DescrDetalhe_Pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("DescrDetalhe_Pla") Then
							Return Me._clause.JoinConditions("DescrDetalhe_Pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DescrDetalhe_Pla", _Planilha.Parameters.DescrDetalhe_Pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CodCateg_Pla is also capital-P and follows the standard lookup, then create and
				''' register.
				''' </summary>
				Public ReadOnly Property CodCateg_Pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CodCateg_Pla") Then
							Return Me._clause.JoinConditions("CodCateg_Pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodCateg_Pla", _Planilha.Parameters.CodCateg_Pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' ItemQtdeUnid_pla goes back to the lower-case "_pla" suffix used by most columns.
				''' </summary>
				Public ReadOnly Property ItemQtdeUnid_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ItemQtdeUnid_pla") Then
							Return Me._clause.JoinConditions("ItemQtdeUnid_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ItemQtdeUnid_pla", _Planilha.Parameters.ItemQtdeUnid_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' ItemPai_pla follows the same pattern and is keyed separately from Item_pla.
				''' </summary>
				Public ReadOnly Property ItemPai_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ItemPai_pla") Then
							Return Me._clause.JoinConditions("ItemPai_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ItemPai_pla", _Planilha.Parameters.ItemPai_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Agrupador_pla follows the same pattern.
				''' </summary>
				Public ReadOnly Property Agrupador_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Agrupador_pla") Then
							Return Me._clause.JoinConditions("Agrupador_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Agrupador_pla", _Planilha.Parameters.Agrupador_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Totalizador_pla follows the same pattern.
				''' </summary>
				Public ReadOnly Property Totalizador_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Totalizador_pla") Then
							Return Me._clause.JoinConditions("Totalizador_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Totalizador_pla", _Planilha.Parameters.Totalizador_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Integrado_pla follows the same pattern, bound to
				''' _Planilha.Parameters.Integrado_pla.
				''' </summary>
				Public ReadOnly Property Integrado_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Integrado_pla") Then
							Return Me._clause.JoinConditions("Integrado_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Integrado_pla", _Planilha.Parameters.Integrado_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' CodExternoInteg_pla follows the same lookup, then create and register.
				''' </summary>
				Public ReadOnly Property CodExternoInteg_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CodExternoInteg_pla") Then
							Return Me._clause.JoinConditions("CodExternoInteg_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodExternoInteg_pla", _Planilha.Parameters.CodExternoInteg_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Num_pla is also read and cached by JoinClause.Num_pla below; the TearOff version
				''' itself keeps nothing and checks JoinConditions on every read.
				''' </summary>
				Public ReadOnly Property Num_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Num_pla") Then
							Return Me._clause.JoinConditions("Num_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Num_pla", _Planilha.Parameters.Num_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property

				''' <summary>
				''' Predecessoras_pla is the last column accessor, and JoinClause.Predecessoras_pla
				''' caches it the same way.
				''' </summary>
				Public ReadOnly Property Predecessoras_pla() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("Predecessoras_pla") Then
							Return Me._clause.JoinConditions("Predecessoras_pla")
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Predecessoras_pla", _Planilha.Parameters.Predecessoras_pla, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Planilha")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property


				''' <summary>
				''' The only state of the tear-off. It is set once in the constructor and never
				''' replaced, and every property reads from and adds to its JoinConditions, so two
				''' tear-offs over the same JoinParameter see each other's conditions.
				''' </summary>
				Private _clause as Talledex.UAU.DAL.JoinParameter
			End Class


	
	
			''' <summary>
			''' On the first read, the condition is fetched through TearOff and kept in _Num_pla_J.
			''' Later reads return the kept object without asking TearOff again, so a condition
			''' later removed from or replaced in the clause is not seen here until
			''' ClearJoinConditions resets _Num_pla_J.
			''' </summary>
			Public ReadOnly Property Num_pla() As Talledex.UAU.DAL.JoinCondition
				Get
					' The Nothing test is the only guard, so TearOff is asked again only while the
					' field still holds Nothing.
					If _Num_pla_J Is Nothing Then
						_Num_pla_J = Me.TearOff.Num_pla
					End If
					Return _Num_pla_J
				End Get
			End Property
			''' <summary>
			''' Caches the Predecessoras_pla condition in _Predecessoras_pla_J in the same way as
			''' Num_pla. Example: the first read finds the field Nothing, gets the condition from
			''' TearOff (which may create and register it) and stores it; a second read returns that
			''' stored object without touching TearOff, even if the clause's entry for
			''' "Predecessoras_pla" has since been changed.
			''' </summary>
			Public ReadOnly Property Predecessoras_pla() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Predecessoras_pla_J Is Nothing Then
						_Predecessoras_pla_J = Me.TearOff.Predecessoras_pla
					End If
					Return _Predecessoras_pla_J
				End Get
			End Property

		End Class

	#End Region	

End Class
