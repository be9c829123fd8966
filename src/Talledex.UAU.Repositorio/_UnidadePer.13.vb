' Provides get-or-create join conditions for the UnidadePer columns, plus a proxy that finds a
' join by its alias. A caller uses JoinsProxy's default property to get a JoinClause, then reads a
' column property on its TearOffJoinParameter to fetch or register that column's JoinCondition.
' The conditions live in the JoinConditions dictionary of the shared _clause, keyed by column
' name, so reading the same property again returns the stored condition instead of building
' another one. A new condition starts with the Equal operand and the entity name UnidadePer.
Option Strict Off
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices




Partial Public MustInherit Class _UnidadePer
       Inherits SqlClientEntity

		
#Region "ColumnNames"
       	
	Partial Public Class JoinClause
		
		Partial Public Class TearOffJoinParameter
		
			''' <summary>
			''' Get-or-create accessor. The first read builds a condition and registers it on
			''' _clause. Later reads return that registered instance, so a caller can keep changing
			''' it through repeated property access.
			''' </summary>
			Public ReadOnly Property Anexos_unid() As JoinCondition
				Get	
					' The key checked here is the same literal passed as the condition's name on
					' creation. The lookup only finds the earlier condition if the two strings
					' stay identical, so a rename must change both.
					If _clause.JoinConditions.ContainsKey("Anexos_unid") Then
						Return _clause.JoinConditions("Anexos_unid")
					End If	
					' Parameters.Anexos_unid supplies the column's parameter. The operand starts
					' as Equal, and the entity name UnidadePer goes with the condition. The other
					' constructor arguments are passed as an empty string, False and Nothing.
					Dim ic As JoinCondition = New JoinCondition("Anexos_unid", Parameters.Anexos_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					' The condition is registered before it is returned, so the next read takes
					' the early return at the ContainsKey check.
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			''' <summary>
			''' Follows the same pattern as Anexos_unid, keyed by "Identificador_unid". Its key,
			''' parameter and name must stay matched in the same way.
			''' </summary>
			Public ReadOnly Property Identificador_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("Identificador_unid") Then
						Return _clause.JoinConditions("Identificador_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("Identificador_unid", Parameters.Identificador_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property UsrCad_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("UsrCad_unid") Then
						Return _clause.JoinConditions("UsrCad_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("UsrCad_unid", Parameters.UsrCad_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property DataCad_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("DataCad_unid") Then
						Return _clause.JoinConditions("DataCad_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("DataCad_unid", Parameters.DataCad_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			''' <summary>
			''' Each column accessor is independent. Reading ValPreco_unid registers only this
			''' column's condition and leaves the others absent from JoinConditions.
			''' </summary>
			Public ReadOnly Property ValPreco_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("ValPreco_unid") Then
						Return _clause.JoinConditions("ValPreco_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("ValPreco_unid", Parameters.ValPreco_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property FracaoIdeal_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("FracaoIdeal_unid") Then
						Return _clause.JoinConditions("FracaoIdeal_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("FracaoIdeal_unid", Parameters.FracaoIdeal_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property NumObe_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("NumObe_unid") Then
						Return _clause.JoinConditions("NumObe_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("NumObe_unid", Parameters.NumObe_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property ObjEspelhoTop_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("ObjEspelhoTop_unid") Then
						Return _clause.JoinConditions("ObjEspelhoTop_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("ObjEspelhoTop_unid", Parameters.ObjEspelhoTop_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property ObjEspelhoLeft_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("ObjEspelhoLeft_unid") Then
						Return _clause.JoinConditions("ObjEspelhoLeft_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("ObjEspelhoLeft_unid", Parameters.ObjEspelhoLeft_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property PorcentComissao_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("PorcentComissao_unid") Then
						Return _clause.JoinConditions("PorcentComissao_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("PorcentComissao_unid", Parameters.PorcentComissao_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property CodTipProd_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("CodTipProd_unid") Then
						Return _clause.JoinConditions("CodTipProd_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("CodTipProd_unid", Parameters.CodTipProd_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property NumCategStatus_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("NumCategStatus_unid") Then
						Return _clause.JoinConditions("NumCategStatus_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("NumCategStatus_unid", Parameters.NumCategStatus_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			''' <summary>
			''' Keys are compared as whole strings, so "FracaoIdealDecimal_unid" and
			''' "FracaoIdeal_unid" are cached as separate conditions even though one name begins
			''' with the other.
			''' </summary>
			Public ReadOnly Property FracaoIdealDecimal_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("FracaoIdealDecimal_unid") Then
						Return _clause.JoinConditions("FracaoIdealDecimal_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("FracaoIdealDecimal_unid", Parameters.FracaoIdealDecimal_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			Public ReadOnly Property DataEntregaChaves_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("DataEntregaChaves_unid") Then
						Return _clause.JoinConditions("DataEntregaChaves_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("DataEntregaChaves_unid", Parameters.DataEntregaChaves_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			''' <summary>
			''' This longest key follows the same rule. Only an exact match on
			''' "DataReconhecimentoReceitaMapa_unid" reuses the stored condition.
			''' </summary>
			Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("DataReconhecimentoReceitaMapa_unid") Then
						Return _clause.JoinConditions("DataReconhecimentoReceitaMapa_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("DataReconhecimentoReceitaMapa_unid", Parameters.DataReconhecimentoReceitaMapa_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			''' <summary>
			''' Last column accessor. Reading all of these properties leaves one condition per
			''' column in JoinConditions, and repeated reads never add a second condition for the
			''' same column.
			''' </summary>
			Public ReadOnly Property UnidadeVendidaDacao_unid() As JoinCondition
				Get	
					If _clause.JoinConditions.ContainsKey("UnidadeVendidaDacao_unid") Then
						Return _clause.JoinConditions("UnidadeVendidaDacao_unid")
					End If	
					Dim ic As JoinCondition = New JoinCondition("UnidadeVendidaDacao_unid", Parameters.UnidadeVendidaDacao_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
					_clause.AddJoinCondition(ic)
					Return ic
				End Get
			End Property		
			
		End Class
	End Class
	
       ''' <summary>
       ''' The ComVisible(false) attribute keeps this proxy type out of COM type exposure, even when
       ''' the wider assembly is COM-visible.
       ''' </summary>
       <ComVisible(false)>
       Public Class JoinsProxy : Inherits ListJoinsParameter
	
           ''' <summary>
           ''' Default property, so callers can write proxy("alias"). Each call builds a fresh
           ''' JoinClause wrapper, so two reads with the same alias return two distinct JoinClause
           ''' objects.
           ''' </summary>
           Default Public ReadOnly Property GetJoin(ByVal JoinedAlias As String) As JoinClause
               Get
                   ' The alias is checked with Contains before MyBase.Item is read, so an unknown
                   ' alias returns Nothing instead of reaching Item.
                   If (MyBase.Contains(JoinedAlias)) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       ' Callers must test for Nothing before reading TearOffJoinParameter
                       ' properties through the result. A misspelled or unregistered alias ends up
                       ' here.
                       Return Nothing
                   End If
               End Get
           End Property
				
	End Class
	#End Region	
	
	
End Class
