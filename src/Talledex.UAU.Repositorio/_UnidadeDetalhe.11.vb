' Adds column-by-column join conditions to the detail-unit entity's join clause, and a lookup that
' finds joins by their alias. Each read-only property in TearOffJoinParameter works lazily on the
' shared JoinConditions collection of the enclosing clause, held in _clause. It first checks for a
' condition under the column's name and builds one only when that name is absent. A new condition
' is bound to the matching _UnidadeDetalhe.Parameters entry, uses the Equal operand and is tagged
' "UnidadeDetalhe". JoinsProxy maps an alias to a new JoinClause that wraps the stored join, or to
' Nothing when the alias is not present.
Imports System

Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _UnidadeDetalhe
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Reading this property can change the clause. On a clause with no entry named
			''' "Anuncio_udt", the first read builds a condition and adds it through
			''' AddJoinCondition. Later reads then take the ContainsKey branch, provided the add
			''' stored the condition under that name.
			''' </summary>
			Public ReadOnly Property Anuncio_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					' The same literal is used for the existence check, for the Item lookup and as
					' the new condition's name. All three must stay identical, or a read would
					' never find the condition that an earlier read added.
					If Me._clause.JoinConditions.ContainsKey("Anuncio_udt") Then
						e = Me._clause.JoinConditions.Item("Anuncio_udt")
					Else
						' The column's parameter comes from _UnidadeDetalhe.Parameters, so this
						' getter supplies only the name, the Equal operand and the
						' "UnidadeDetalhe" tag around it.
						e = New DAL.JoinCondition("Anuncio_udt", _UnidadeDetalhe.Parameters.Anuncio_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						' The condition is registered before it is returned, so the caller always
						' receives a condition that the clause already holds, not a detached one.
						Me._clause.AddJoinCondition(e)
					End If
					' Both branches end here: e is either the condition already stored under the
					' name or the one just created and added.
					Return e
				End Get
			End Property

			''' <summary>
			''' Example: reading CodPesRespon_udt twice. The first read finds no key, creates the
			''' condition with Parameters.CodPesRespon_udt and Equal, and adds it. The second read
			''' finds the key and returns the stored entry instead of adding a second one.
			''' </summary>
			Public ReadOnly Property CodPesRespon_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodPesRespon_udt") Then
						e = Me._clause.JoinConditions.Item("CodPesRespon_udt")
					Else
						e = New DAL.JoinCondition("CodPesRespon_udt", _UnidadeDetalhe.Parameters.CodPesRespon_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter follows the same lookup-or-create path, keyed by "ReterPrimAluguel_udt"
			''' and bound to the parameter of the same name.
			''' </summary>
			Public ReadOnly Property ReterPrimAluguel_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ReterPrimAluguel_udt") Then
						e = Me._clause.JoinConditions.Item("ReterPrimAluguel_udt")
					Else
						' A fresh condition always starts with the Equal operand. Any other
						' comparison has to be set on the returned object, because this getter
						' does not take an operand.
						e = New DAL.JoinCondition("ReterPrimAluguel_udt", _UnidadeDetalhe.Parameters.ReterPrimAluguel_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "NaoDeclaraDimob_udt". As with every property here, only the
			''' name decides reuse: a condition already stored under that name is returned
			''' unchanged, whatever its parameter or operand.
			''' </summary>
			Public ReadOnly Property NaoDeclaraDimob_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NaoDeclaraDimob_udt") Then
						e = Me._clause.JoinConditions.Item("NaoDeclaraDimob_udt")
					Else
						e = New DAL.JoinCondition("NaoDeclaraDimob_udt", _UnidadeDetalhe.Parameters.NaoDeclaraDimob_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The key "TipoImovel_Udt" uses a capital U, unlike most keys in this class. The
			''' property name, the lookup literal and the Parameters member all use that exact
			''' spelling.
			''' </summary>
			Public ReadOnly Property TipoImovel_Udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoImovel_Udt") Then
						e = Me._clause.JoinConditions.Item("TipoImovel_Udt")
					Else
						e = New DAL.JoinCondition("TipoImovel_Udt", _UnidadeDetalhe.Parameters.TipoImovel_Udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "Descr_udt". It creates at most one condition per read and
			''' none when the name is already present.
			''' </summary>
			Public ReadOnly Property Descr_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descr_udt") Then
						e = Me._clause.JoinConditions.Item("Descr_udt")
					Else
						e = New DAL.JoinCondition("Descr_udt", _UnidadeDetalhe.Parameters.Descr_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeParcPrimAluguel_udt" and bound to
			''' Parameters.QtdeParcPrimAluguel_udt under the same add-on-first-read rule.
			''' </summary>
			Public ReadOnly Property QtdeParcPrimAluguel_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeParcPrimAluguel_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeParcPrimAluguel_udt")
					Else
						e = New DAL.JoinCondition("QtdeParcPrimAluguel_udt", _UnidadeDetalhe.Parameters.QtdeParcPrimAluguel_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "PorcPrimAluguel_udt". Reading this property and
			''' QtdeParcPrimAluguel_udt above adds two separate conditions, one per name.
			''' </summary>
			Public ReadOnly Property PorcPrimAluguel_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorcPrimAluguel_udt") Then
						e = Me._clause.JoinConditions.Item("PorcPrimAluguel_udt")
					Else
						e = New DAL.JoinCondition("PorcPrimAluguel_udt", _UnidadeDetalhe.Parameters.PorcPrimAluguel_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeAnuncio_udt". This name differs from "Anuncio_udt", so
			''' the two properties never share a condition.
			''' </summary>
			Public ReadOnly Property QtdeAnuncio_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeAnuncio_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeAnuncio_udt")
					Else
						e = New DAL.JoinCondition("QtdeAnuncio_udt", _UnidadeDetalhe.Parameters.QtdeAnuncio_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeQuarto_udt" and bound to Parameters.QtdeQuarto_udt.
			''' </summary>
			Public ReadOnly Property QtdeQuarto_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeQuarto_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeQuarto_udt")
					Else
						e = New DAL.JoinCondition("QtdeQuarto_udt", _UnidadeDetalhe.Parameters.QtdeQuarto_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeSuite_udt" and uses the same branch structure: look up,
			''' otherwise build with Equal and register.
			''' </summary>
			Public ReadOnly Property QtdeSuite_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeSuite_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeSuite_udt")
					Else
						e = New DAL.JoinCondition("QtdeSuite_udt", _UnidadeDetalhe.Parameters.QtdeSuite_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeGaragem_udt" and bound to Parameters.QtdeGaragem_udt.
			''' </summary>
			Public ReadOnly Property QtdeGaragem_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeGaragem_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeGaragem_udt")
					Else
						e = New DAL.JoinCondition("QtdeGaragem_udt", _UnidadeDetalhe.Parameters.QtdeGaragem_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "TipoUnidShop_udt". The other Shop properties below use
			''' their own keys, so each adds its own entry to JoinConditions.
			''' </summary>
			Public ReadOnly Property TipoUnidShop_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoUnidShop_udt") Then
						e = Me._clause.JoinConditions.Item("TipoUnidShop_udt")
					Else
						e = New DAL.JoinCondition("TipoUnidShop_udt", _UnidadeDetalhe.Parameters.TipoUnidShop_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "NumLojaShop_udt" and bound to Parameters.NumLojaShop_udt.
			''' </summary>
			Public ReadOnly Property NumLojaShop_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumLojaShop_udt") Then
						e = Me._clause.JoinConditions.Item("NumLojaShop_udt")
					Else
						e = New DAL.JoinCondition("NumLojaShop_udt", _UnidadeDetalhe.Parameters.NumLojaShop_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "FrenteShop_udt" under the same create-once-per-name rule.
			''' </summary>
			Public ReadOnly Property FrenteShop_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("FrenteShop_udt") Then
						e = Me._clause.JoinConditions.Item("FrenteShop_udt")
					Else
						e = New DAL.JoinCondition("FrenteShop_udt", _UnidadeDetalhe.Parameters.FrenteShop_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "LarguraShop_udt" and bound to Parameters.LarguraShop_udt.
			''' </summary>
			Public ReadOnly Property LarguraShop_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("LarguraShop_udt") Then
						e = Me._clause.JoinConditions.Item("LarguraShop_udt")
					Else
						e = New DAL.JoinCondition("LarguraShop_udt", _UnidadeDetalhe.Parameters.LarguraShop_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "ProfundShop_udt" and bound to Parameters.ProfundShop_udt.
			''' </summary>
			Public ReadOnly Property ProfundShop_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ProfundShop_udt") Then
						e = Me._clause.JoinConditions.Item("ProfundShop_udt")
					Else
						e = New DAL.JoinCondition("ProfundShop_udt", _UnidadeDetalhe.Parameters.ProfundShop_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "AreaUtilConstruida_udt". It is distinct from
			''' AreaTotalConstruida_udt and AreaTerreno_udt, which are keyed by their own names.
			''' </summary>
			Public ReadOnly Property AreaUtilConstruida_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AreaUtilConstruida_udt") Then
						e = Me._clause.JoinConditions.Item("AreaUtilConstruida_udt")
					Else
						e = New DAL.JoinCondition("AreaUtilConstruida_udt", _UnidadeDetalhe.Parameters.AreaUtilConstruida_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "NumFatorLocal_udt" and bound to
			''' Parameters.NumFatorLocal_udt.
			''' </summary>
			Public ReadOnly Property NumFatorLocal_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumFatorLocal_udt") Then
						e = Me._clause.JoinConditions.Item("NumFatorLocal_udt")
					Else
						e = New DAL.JoinCondition("NumFatorLocal_udt", _UnidadeDetalhe.Parameters.NumFatorLocal_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "DataContrato_udt". Like the others, it starts with the
			''' Equal operand.
			''' </summary>
			Public ReadOnly Property DataContrato_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataContrato_udt") Then
						e = Me._clause.JoinConditions.Item("DataContrato_udt")
					Else
						e = New DAL.JoinCondition("DataContrato_udt", _UnidadeDetalhe.Parameters.DataContrato_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "UnidadesCRD_udt" and bound to Parameters.UnidadesCRD_udt.
			''' </summary>
			Public ReadOnly Property UnidadesCRD_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UnidadesCRD_udt") Then
						e = Me._clause.JoinConditions.Item("UnidadesCRD_udt")
					Else
						e = New DAL.JoinCondition("UnidadesCRD_udt", _UnidadeDetalhe.Parameters.UnidadesCRD_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "ValorM2_udt" and bound to Parameters.ValorM2_udt.
			''' </summary>
			Public ReadOnly Property ValorM2_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorM2_udt") Then
						e = Me._clause.JoinConditions.Item("ValorM2_udt")
					Else
						e = New DAL.JoinCondition("ValorM2_udt", _UnidadeDetalhe.Parameters.ValorM2_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "PorcentCRD_udt". It is independent of UnidadesCRD_udt,
			''' because each name gets its own entry.
			''' </summary>
			Public ReadOnly Property PorcentCRD_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorcentCRD_udt") Then
						e = Me._clause.JoinConditions.Item("PorcentCRD_udt")
					Else
						e = New DAL.JoinCondition("PorcentCRD_udt", _UnidadeDetalhe.Parameters.PorcentCRD_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "AreaTotalConstruida_udt" and bound to
			''' Parameters.AreaTotalConstruida_udt.
			''' </summary>
			Public ReadOnly Property AreaTotalConstruida_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AreaTotalConstruida_udt") Then
						e = Me._clause.JoinConditions.Item("AreaTotalConstruida_udt")
					Else
						e = New DAL.JoinCondition("AreaTotalConstruida_udt", _UnidadeDetalhe.Parameters.AreaTotalConstruida_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "NumEnd_udt" and follows the same lookup-then-create path.
			''' </summary>
			Public ReadOnly Property NumEnd_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumEnd_udt") Then
						e = Me._clause.JoinConditions.Item("NumEnd_udt")
					Else
						e = New DAL.JoinCondition("NumEnd_udt", _UnidadeDetalhe.Parameters.NumEnd_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "AreaTerreno_udt" and bound to Parameters.AreaTerreno_udt.
			''' </summary>
			Public ReadOnly Property AreaTerreno_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AreaTerreno_udt") Then
						e = Me._clause.JoinConditions.Item("AreaTerreno_udt")
					Else
						e = New DAL.JoinCondition("AreaTerreno_udt", _UnidadeDetalhe.Parameters.AreaTerreno_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "QtdeBanheiros_udt" and bound to
			''' Parameters.QtdeBanheiros_udt.
			''' </summary>
			Public ReadOnly Property QtdeBanheiros_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeBanheiros_udt") Then
						e = Me._clause.JoinConditions.Item("QtdeBanheiros_udt")
					Else
						e = New DAL.JoinCondition("QtdeBanheiros_udt", _UnidadeDetalhe.Parameters.QtdeBanheiros_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "TipoImovelDAI_udt". It is a separate entry from
			''' TipoImovel_Udt, since the names differ.
			''' </summary>
			Public ReadOnly Property TipoImovelDAI_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoImovelDAI_udt") Then
						e = Me._clause.JoinConditions.Item("TipoImovelDAI_udt")
					Else
						e = New DAL.JoinCondition("TipoImovelDAI_udt", _UnidadeDetalhe.Parameters.TipoImovelDAI_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "NumQT_udt" and bound to Parameters.NumQT_udt.
			''' </summary>
			Public ReadOnly Property NumQT_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumQT_udt") Then
						e = Me._clause.JoinConditions.Item("NumQT_udt")
					Else
						e = New DAL.JoinCondition("NumQT_udt", _UnidadeDetalhe.Parameters.NumQT_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "Pavimento_udt" and bound to Parameters.Pavimento_udt.
			''' </summary>
			Public ReadOnly Property Pavimento_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Pavimento_udt") Then
						e = Me._clause.JoinConditions.Item("Pavimento_udt")
					Else
						e = New DAL.JoinCondition("Pavimento_udt", _UnidadeDetalhe.Parameters.Pavimento_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "IdentificacaoOnus_udt" and bound to
			''' Parameters.IdentificacaoOnus_udt.
			''' </summary>
			Public ReadOnly Property IdentificacaoOnus_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IdentificacaoOnus_udt") Then
						e = Me._clause.JoinConditions.Item("IdentificacaoOnus_udt")
					Else
						e = New DAL.JoinCondition("IdentificacaoOnus_udt", _UnidadeDetalhe.Parameters.IdentificacaoOnus_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "ClassificacaoDirecionamento_udt" and bound to the
			''' Parameters member of the same name.
			''' </summary>
			Public ReadOnly Property ClassificacaoDirecionamento_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ClassificacaoDirecionamento_udt") Then
						e = Me._clause.JoinConditions.Item("ClassificacaoDirecionamento_udt")
					Else
						e = New DAL.JoinCondition("ClassificacaoDirecionamento_udt", _UnidadeDetalhe.Parameters.ClassificacaoDirecionamento_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "StatusUnidade_udt". The first read adds the condition, and
			''' later reads return what is stored.
			''' </summary>
			Public ReadOnly Property StatusUnidade_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("StatusUnidade_udt") Then
						e = Me._clause.JoinConditions.Item("StatusUnidade_udt")
					Else
						e = New DAL.JoinCondition("StatusUnidade_udt", _UnidadeDetalhe.Parameters.StatusUnidade_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This getter is keyed by "TipoUnidMultipropriedade_udt" and bound to
			''' Parameters.TipoUnidMultipropriedade_udt.
			''' </summary>
			Public ReadOnly Property TipoUnidMultipropriedade_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoUnidMultipropriedade_udt") Then
						e = Me._clause.JoinConditions.Item("TipoUnidMultipropriedade_udt")
					Else
						e = New DAL.JoinCondition("TipoUnidMultipropriedade_udt", _UnidadeDetalhe.Parameters.TipoUnidMultipropriedade_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This is the last column property, keyed by "NumUnidFisica_udt". A new column needs
			''' its own property with the same literal in all three places, plus a matching
			''' _UnidadeDetalhe.Parameters member.
			''' </summary>
			Public ReadOnly Property NumUnidFisica_udt() As DAL.JoinCondition
				Get
					Dim e As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumUnidFisica_udt") Then
						e = Me._clause.JoinConditions.Item("NumUnidFisica_udt")
					Else
						e = New DAL.JoinCondition("NumUnidFisica_udt", _UnidadeDetalhe.Parameters.NumUnidFisica_udt, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property
		End Class

	End Class

	''' <summary>
	''' ComVisible(false) hides this proxy from COM clients. Callers reach joins through it by
	''' alias, on top of the list that ListJoinsParameter keeps.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' This constructor does no work of its own beyond the base class's construction.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' As the default property, this allows proxy("alias") syntax. Each read builds a new
		''' JoinClause around the base item, so two reads of the same alias give two wrapper objects
		''' over the same stored join.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An alias that is missing returns Nothing instead of going to MyBase.Item, so
				' callers must check the result before using it.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

End Class
