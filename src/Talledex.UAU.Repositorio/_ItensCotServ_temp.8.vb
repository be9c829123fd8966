' Builds and hands out per-column join conditions for the ItensCotServ_temp table, each keyed by
' its column name. A JoinClause property returns the condition it cached earlier or, on first
' read, takes one from TearOff and keeps it in its own _J field. TearOffJoinParameter wraps a
' JoinParameter and, for each column it exposes, looks the column name up in that parameter's
' JoinConditions; if the name is absent it builds a JoinCondition with an Equal operand and the
' table name, and registers it through AddJoinCondition. Reading these properties therefore has
' side effects: the first read adds a condition to the shared JoinParameter, and later reads
' return that same object.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensCotServ_temp
	Inherits SqlClientEntity
#Region "Where Clause"


	Partial Public Class JoinClause

		''' <summary>
		''' Each property in JoinClause reads TearOff only while its _J field is Nothing and
		''' then keeps the result. Every later read returns that same JoinCondition, so settings
		''' applied to it stay in place until ClearJoinConditions resets the field.
		''' </summary>
		Public ReadOnly Property PrecoOrc_ServTemp() As JoinCondition
			Get
				' Nothing is the only marker for "not fetched yet", with no separate flag, so this
				' branch runs again on every read for as long as TearOff hands back Nothing.
				If _PrecoOrc_ServTemp_J Is Nothing Then
					' Only ClearJoinConditions clears the _J fields. A condition built
					' later behind TearOff is not seen here once a value has been cached.
					_PrecoOrc_ServTemp_J = TearOff.PrecoOrc_ServTemp
				End If
				' Worked trace: the first read finds the field Nothing, takes
				' TearOff.PrecoOrc_ServTemp and stores it, and a second read skips the If and
				' returns the identical instance. JoinCondition is compared with Is, so it is a
				' reference type, and anything set through the first reference is seen through the
				' second.
				Return _PrecoOrc_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Same read-once-then-cache pattern, backed by its own _DataConf_ServTemp_J field; every
		''' column has a separate field, so filling one cache never fills another.
		''' </summary>
		Public ReadOnly Property DataConf_ServTemp() As JoinCondition
			Get
				If _DataConf_ServTemp_J Is Nothing Then
					' TearOff is read only inside this Nothing branch, so its DataConf_ServTemp
					' member runs at most once while the field keeps its value.
					_DataConf_ServTemp_J = TearOff.DataConf_ServTemp
				End If
				Return _DataConf_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' The property name, the _J field and the TearOff member all carry the same column name. A
		''' copied getter that keeps an earlier field name would store one column's condition under
		''' another column's cache.
		''' </summary>
		Public ReadOnly Property Obs_ServTemp() As JoinCondition
			Get
				If _Obs_ServTemp_J Is Nothing Then
					_Obs_ServTemp_J = TearOff.Obs_ServTemp
				End If
				Return _Obs_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Cotada_ServTemp() As JoinCondition
			Get
				If _Cotada_ServTemp_J Is Nothing Then
					_Cotada_ServTemp_J = TearOff.Cotada_ServTemp
				End If
				Return _Cotada_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' No getter depends on the order in which columns are read; each one touches only its own
		''' field and its own TearOff member.
		''' </summary>
		Public ReadOnly Property Data_ServTemp() As JoinCondition
			Get
				If _Data_ServTemp_J Is Nothing Then
					_Data_ServTemp_J = TearOff.Data_ServTemp
				End If
				Return _Data_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property QuemAlt_ServTemp() As JoinCondition
			Get
				If _QuemAlt_ServTemp_J Is Nothing Then
					_QuemAlt_ServTemp_J = TearOff.QuemAlt_ServTemp
				End If
				Return _QuemAlt_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_ServTemp() As JoinCondition
			Get
				If _DataAlt_ServTemp_J Is Nothing Then
					_DataAlt_ServTemp_J = TearOff.DataAlt_ServTemp
				End If
				Return _DataAlt_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Reading this property is enough to make TearOff produce the condition, even if the
		''' caller never uses the returned value.
		''' </summary>
		Public ReadOnly Property Origem_ServTemp() As JoinCondition
			Get
				If _Origem_ServTemp_J Is Nothing Then
					_Origem_ServTemp_J = TearOff.Origem_ServTemp
				End If
				Return _Origem_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_ServTemp() As JoinCondition
			Get
				If _NumOrca_ServTemp_J Is Nothing Then
					_NumOrca_ServTemp_J = TearOff.NumOrca_ServTemp
				End If
				Return _NumOrca_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Nothing here checks what TearOff returns beyond Nothing, so the cached condition is
		''' whatever object TearOff.ItemOrca_ServTemp gave on that first read.
		''' </summary>
		Public ReadOnly Property ItemOrca_ServTemp() As JoinCondition
			Get
				If _ItemOrca_ServTemp_J Is Nothing Then
					_ItemOrca_ServTemp_J = TearOff.ItemOrca_ServTemp
				End If
				Return _ItemOrca_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property ItemPl_ServTemp() As JoinCondition
			Get
				If _ItemPl_ServTemp_J Is Nothing Then
					_ItemPl_ServTemp_J = TearOff.ItemPl_ServTemp
				End If
				Return _ItemPl_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property MesPl_ServTemp() As JoinCondition
			Get
				If _MesPl_ServTemp_J Is Nothing Then
					_MesPl_ServTemp_J = TearOff.MesPl_ServTemp
				End If
				Return _MesPl_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property ProdPl_ServTemp() As JoinCondition
			Get
				If _ProdPl_ServTemp_J Is Nothing Then
					_ProdPl_ServTemp_J = TearOff.ProdPl_ServTemp
				End If
				Return _ProdPl_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property ContratoPl_ServTemp() As JoinCondition
			Get
				If _ContratoPl_ServTemp_J Is Nothing Then
					_ContratoPl_ServTemp_J = TearOff.ContratoPl_ServTemp
				End If
				Return _ContratoPl_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property ItemPed_ServTemp() As JoinCondition
			Get
				If _ItemPed_ServTemp_J Is Nothing Then
					_ItemPed_ServTemp_J = TearOff.ItemPed_ServTemp
				End If
				Return _ItemPed_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Spelled with a lower-case t in Servtemp, as are DataDel_Servtemp and Excluido_Servtemp.
		''' VB identifiers ignore case, but the matching string key in TearOffJoinParameter uses
		''' this spelling, so keep it as written.
		''' </summary>
		Public ReadOnly Property UsrDel_Servtemp() As JoinCondition
			Get
				If _UsrDel_Servtemp_J Is Nothing Then
					_UsrDel_Servtemp_J = TearOff.UsrDel_Servtemp
				End If
				Return _UsrDel_Servtemp_J
			End Get
		End Property

		Public ReadOnly Property DataDel_Servtemp() As JoinCondition
			Get
				If _DataDel_Servtemp_J Is Nothing Then
					_DataDel_Servtemp_J = TearOff.DataDel_Servtemp
				End If
				Return _DataDel_Servtemp_J
			End Get
		End Property

		Public ReadOnly Property Excluido_Servtemp() As JoinCondition
			Get
				If _Excluido_Servtemp_J Is Nothing Then
					_Excluido_Servtemp_J = TearOff.Excluido_Servtemp
				End If
				Return _Excluido_Servtemp_J
			End Get
		End Property

		''' <summary>
		''' Cap_ServTemp follows the same lazy pattern; its field starts as Nothing and is filled
		''' only on the first read.
		''' </summary>
		Public ReadOnly Property Cap_ServTemp() As JoinCondition
			Get
				If _Cap_ServTemp_J Is Nothing Then
					_Cap_ServTemp_J = TearOff.Cap_ServTemp
				End If
				Return _Cap_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ServTemp() As JoinCondition
			Get
				If _Anexos_ServTemp_J Is Nothing Then
					_Anexos_ServTemp_J = TearOff.Anexos_ServTemp
				End If
				Return _Anexos_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Anexo_ServTemp() As JoinCondition
			Get
				If _Anexo_ServTemp_J Is Nothing Then
					_Anexo_ServTemp_J = TearOff.Anexo_ServTemp
				End If
				Return _Anexo_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Contrato_ServTemp() As JoinCondition
			Get
				If _Contrato_ServTemp_J Is Nothing Then
					_Contrato_ServTemp_J = TearOff.Contrato_ServTemp
				End If
				Return _Contrato_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' The cache is per JoinClause instance: two JoinClause objects each fill their own
		''' _NumAditivo_ServTemp_J on their own first read.
		''' </summary>
		Public ReadOnly Property NumAditivo_ServTemp() As JoinCondition
			Get
				If _NumAditivo_ServTemp_J Is Nothing Then
					_NumAditivo_ServTemp_J = TearOff.NumAditivo_ServTemp
				End If
				Return _NumAditivo_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property DtInicio_ServTemp() As JoinCondition
			Get
				If _DtInicio_ServTemp_J Is Nothing Then
					_DtInicio_ServTemp_J = TearOff.DtInicio_ServTemp
				End If
				Return _DtInicio_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property DtInicioOrig_ServTemp() As JoinCondition
			Get
				If _DtInicioOrig_ServTemp_J Is Nothing Then
					_DtInicioOrig_ServTemp_J = TearOff.DtInicioOrig_ServTemp
				End If
				Return _DtInicioOrig_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_ServTemp() As JoinCondition
			Get
				If _CategMovFin_ServTemp_J Is Nothing Then
					_CategMovFin_ServTemp_J = TearOff.CategMovFin_ServTemp
				End If
				Return _CategMovFin_ServTemp_J
			End Get
		End Property

		Public ReadOnly Property Especificacao_ServTemp() As JoinCondition
			Get
				If _Especificacao_ServTemp_J Is Nothing Then
					_Especificacao_ServTemp_J = TearOff.Especificacao_ServTemp
				End If
				Return _Especificacao_ServTemp_J
			End Get
		End Property

		''' <summary>
		''' Last cached column here; a new column needs a property with the same shape, its own _J
		''' field and a same-named TearOff member.
		''' </summary>
		Public ReadOnly Property TipoFrete_ServTemp() As JoinCondition
			Get
				If _TipoFrete_ServTemp_J Is Nothing Then
					_TipoFrete_ServTemp_J = TearOff.TipoFrete_ServTemp
				End If
				Return _TipoFrete_ServTemp_J
			End Get
		End Property


#Region "TearOff's"
		<ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every getter both reads and adds
			''' to; it is set once in the constructor and never replaced.
			''' </summary>
			Private _clause As JoinParameter

			''' <summary>
			''' No check is made on clause. Passing Nothing lets construction succeed and makes the
			''' first property read throw a NullReferenceException when JoinConditions is accessed.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub

			Public ReadOnly Property Empresa_ServTemp() As JoinCondition
				Get
					' Find-or-create: ContainsKey guards the add, so repeated reads of
					' Empresa_ServTemp return the stored condition instead of building another, as
					' long as AddJoinCondition files the condition under the name it was given.
					If _clause.JoinConditions.ContainsKey("Empresa_ServTemp") Then
						Return _clause.JoinConditions("Empresa_ServTemp")
					Else
						' The arguments are the column name, the column's parameter from
						' _ItensCotServ_temp.Parameters, an empty string, Equal as the operand,
						' False, Nothing, and the table name written without the leading
						' underscore of the class name.
						Dim where As New JoinCondition("Empresa_ServTemp", _ItensCotServ_temp.Parameters.Empresa_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						' Registration happens before the return, so the condition stays part of
						' the JoinParameter even if the caller drops the returned object.
						Me._clause.AddJoinCondition(where)

						' The caller gets the very instance that was just added, so settings it
						' applies afterwards act on the registered condition.
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_ServTemp() As JoinCondition
				Get
					' The key looked up and the name passed to the constructor are the same
					' literal. Keep them identical when editing, because the lookup is the only
					' thing that stops a second condition being built for this column.
					If _clause.JoinConditions.ContainsKey("Obra_ServTemp") Then
						Return _clause.JoinConditions("Obra_ServTemp")
					Else
						Dim where As New JoinCondition("Obra_ServTemp", _ItensCotServ_temp.Parameters.Obra_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumPedido_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumPedido_ServTemp") Then
						Return _clause.JoinConditions("NumPedido_ServTemp")
					Else
						' Nothing here removes a condition; once NumPedido_ServTemp is added, it
						' stays in JoinConditions until something else clears it.
						Dim where As New JoinCondition("NumPedido_ServTemp", _ItensCotServ_temp.Parameters.NumPedido_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Serv_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Serv_ServTemp") Then
						Return _clause.JoinConditions("Serv_ServTemp")
					Else
						Dim where As New JoinCondition("Serv_ServTemp", _ItensCotServ_temp.Parameters.Serv_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Cotacao_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Cotacao_ServTemp") Then
						Return _clause.JoinConditions("Cotacao_ServTemp")
					Else
						' Example: on a fresh JoinParameter, reading Cotacao_ServTemp twice. The
						' first read finds no "Cotacao_ServTemp" key, then builds and adds a
						' condition; the second finds the key and returns the stored one without
						' constructing anything.
						Dim where As New JoinCondition("Cotacao_ServTemp", _ItensCotServ_temp.Parameters.Cotacao_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Unid_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Unid_ServTemp") Then
						Return _clause.JoinConditions("Unid_ServTemp")
					Else
						Dim where As New JoinCondition("Unid_ServTemp", _ItensCotServ_temp.Parameters.Unid_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The operand does not vary by column: Qtde_ServTemp is built with Operand.Equal, as
			''' is every other getter in this class.
			''' </summary>
			Public ReadOnly Property Qtde_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Qtde_ServTemp") Then
						Return _clause.JoinConditions("Qtde_ServTemp")
					Else
						Dim where As New JoinCondition("Qtde_ServTemp", _ItensCotServ_temp.Parameters.Qtde_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QtdeCot_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("QtdeCot_ServTemp") Then
						Return _clause.JoinConditions("QtdeCot_ServTemp")
					Else
						Dim where As New JoinCondition("QtdeCot_ServTemp", _ItensCotServ_temp.Parameters.QtdeCot_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Estagio_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Estagio_ServTemp") Then
						Return _clause.JoinConditions("Estagio_ServTemp")
					Else
						' The table name literal is the same in every getter, so a condition built
						' here always names ItensCotServ_temp, whichever JoinParameter it is added
						' to.
						Dim where As New JoinCondition("Estagio_ServTemp", _ItensCotServ_temp.Parameters.Estagio_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Confirmado_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Confirmado_ServTemp") Then
						Return _clause.JoinConditions("Confirmado_ServTemp")
					Else
						' If another part of the program has already put a "Confirmado_ServTemp"
						' entry into JoinConditions, that entry is returned as is, whatever its
						' operand or parameter.
						Dim where As New JoinCondition("Confirmado_ServTemp", _ItensCotServ_temp.Parameters.Confirmado_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QuemConf_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("QuemConf_ServTemp") Then
						Return _clause.JoinConditions("QuemConf_ServTemp")
					Else
						Dim where As New JoinCondition("QuemConf_ServTemp", _ItensCotServ_temp.Parameters.QuemConf_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PrecoOrc_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PrecoOrc_ServTemp") Then
						Return _clause.JoinConditions("PrecoOrc_ServTemp")
					Else
						' The parameter object comes from the shared _ItensCotServ_temp.Parameters
						' member, so every condition built for PrecoOrc_ServTemp refers to that
						' same source.
						Dim where As New JoinCondition("PrecoOrc_ServTemp", _ItensCotServ_temp.Parameters.PrecoOrc_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataConf_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataConf_ServTemp") Then
						Return _clause.JoinConditions("DataConf_ServTemp")
					Else
						Dim where As New JoinCondition("DataConf_ServTemp", _ItensCotServ_temp.Parameters.DataConf_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obs_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Obs_ServTemp") Then
						Return _clause.JoinConditions("Obs_ServTemp")
					Else
						' The wrapper keeps no state of its own besides _clause; all memory of
						' which conditions exist lives in the JoinParameter's dictionary.
						Dim where As New JoinCondition("Obs_ServTemp", _ItensCotServ_temp.Parameters.Obs_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Cotada_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Cotada_ServTemp") Then
						Return _clause.JoinConditions("Cotada_ServTemp")
					Else
						Dim where As New JoinCondition("Cotada_ServTemp", _ItensCotServ_temp.Parameters.Cotada_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Data_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Data_ServTemp") Then
						Return _clause.JoinConditions("Data_ServTemp")
					Else
						' Two TearOffJoinParameter objects wrapping the same JoinParameter share
						' its dictionary, so whichever reads Data_ServTemp first creates the
						' condition and the other gets that one.
						Dim where As New JoinCondition("Data_ServTemp", _ItensCotServ_temp.Parameters.Data_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QuemAlt_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("QuemAlt_ServTemp") Then
						Return _clause.JoinConditions("QuemAlt_ServTemp")
					Else
						Dim where As New JoinCondition("QuemAlt_ServTemp", _ItensCotServ_temp.Parameters.QuemAlt_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataAlt_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAlt_ServTemp") Then
						Return _clause.JoinConditions("DataAlt_ServTemp")
					Else
						Dim where As New JoinCondition("DataAlt_ServTemp", _ItensCotServ_temp.Parameters.DataAlt_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Origem_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Origem_ServTemp") Then
						Return _clause.JoinConditions("Origem_ServTemp")
					Else
						' The check and the add are separate steps with no lock, so this
						' find-or-create is only guaranteed to yield one condition when a single
						' thread uses the JoinParameter.
						Dim where As New JoinCondition("Origem_ServTemp", _ItensCotServ_temp.Parameters.Origem_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumOrca_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumOrca_ServTemp") Then
						Return _clause.JoinConditions("NumOrca_ServTemp")
					Else
						Dim where As New JoinCondition("NumOrca_ServTemp", _ItensCotServ_temp.Parameters.NumOrca_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ItemOrca_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ItemOrca_ServTemp") Then
						Return _clause.JoinConditions("ItemOrca_ServTemp")
					Else
						' ItemOrca_ServTemp and NumOrca_ServTemp are separate keys, so each gets
						' its own condition; reading one never creates the other.
						Dim where As New JoinCondition("ItemOrca_ServTemp", _ItensCotServ_temp.Parameters.ItemOrca_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ItemPl_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ItemPl_ServTemp") Then
						Return _clause.JoinConditions("ItemPl_ServTemp")
					Else
						Dim where As New JoinCondition("ItemPl_ServTemp", _ItensCotServ_temp.Parameters.ItemPl_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property MesPl_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("MesPl_ServTemp") Then
						Return _clause.JoinConditions("MesPl_ServTemp")
					Else
						' Creating the condition costs one JoinCondition construction and one
						' AddJoinCondition call; every later read is a dictionary lookup only.
						Dim where As New JoinCondition("MesPl_ServTemp", _ItensCotServ_temp.Parameters.MesPl_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ProdPl_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ProdPl_ServTemp") Then
						Return _clause.JoinConditions("ProdPl_ServTemp")
					Else
						Dim where As New JoinCondition("ProdPl_ServTemp", _ItensCotServ_temp.Parameters.ProdPl_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ContratoPl_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ContratoPl_ServTemp") Then
						Return _clause.JoinConditions("ContratoPl_ServTemp")
					Else
						' ContratoPl_ServTemp is keyed apart from Contrato_ServTemp, so the two
						' never share a condition.
						Dim where As New JoinCondition("ContratoPl_ServTemp", _ItensCotServ_temp.Parameters.ContratoPl_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ItemPed_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ItemPed_ServTemp") Then
						Return _clause.JoinConditions("ItemPed_ServTemp")
					Else
						Dim where As New JoinCondition("ItemPed_ServTemp", _ItensCotServ_temp.Parameters.ItemPed_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The key keeps the lower-case t of Servtemp. A lookup spelled "UsrDel_ServTemp" would
			''' match it only if the dictionary's comparer ignores case, which this code does not
			''' decide.
			''' </summary>
			Public ReadOnly Property UsrDel_Servtemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrDel_Servtemp") Then
						Return _clause.JoinConditions("UsrDel_Servtemp")
					Else
						Dim where As New JoinCondition("UsrDel_Servtemp", _ItensCotServ_temp.Parameters.UsrDel_Servtemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataDel_Servtemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataDel_Servtemp") Then
						Return _clause.JoinConditions("DataDel_Servtemp")
					Else
						Dim where As New JoinCondition("DataDel_Servtemp", _ItensCotServ_temp.Parameters.DataDel_Servtemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Excluido_Servtemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Excluido_Servtemp") Then
						Return _clause.JoinConditions("Excluido_Servtemp")
					Else
						' Excluido_Servtemp is handled like every other column here, with an Equal
						' condition built on first read and reused afterwards.
						Dim where As New JoinCondition("Excluido_Servtemp", _ItensCotServ_temp.Parameters.Excluido_Servtemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Cap_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Cap_ServTemp") Then
						Return _clause.JoinConditions("Cap_ServTemp")
					Else
						Dim where As New JoinCondition("Cap_ServTemp", _ItensCotServ_temp.Parameters.Cap_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexos_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Anexos_ServTemp") Then
						Return _clause.JoinConditions("Anexos_ServTemp")
					Else
						' Anexos_ServTemp and Anexo_ServTemp differ by one letter but are separate
						' keys, so each builds and registers its own condition.
						Dim where As New JoinCondition("Anexos_ServTemp", _ItensCotServ_temp.Parameters.Anexos_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexo_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Anexo_ServTemp") Then
						Return _clause.JoinConditions("Anexo_ServTemp")
					Else
						Dim where As New JoinCondition("Anexo_ServTemp", _ItensCotServ_temp.Parameters.Anexo_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Last getter of the wrapper; it follows the same find, build, register and return
			''' sequence, with "Contrato_ServTemp" as both the key and the condition name.
			''' </summary>
			Public ReadOnly Property Contrato_ServTemp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Contrato_ServTemp") Then
						Return _clause.JoinConditions("Contrato_ServTemp")
					Else
						Dim where As New JoinCondition("Contrato_ServTemp", _ItensCotServ_temp.Parameters.Contrato_ServTemp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotServ_temp")
						Me._clause.AddJoinCondition(where)

						Return where
					End If
				End Get
			End Property

		End Class
#End Region

	End Class

#End Region

End Class
