' Gives a dynamic query typed, per-column access to join conditions on the ParametroCobranca
' table. JoinsProxy finds a stored join by alias and wraps it in a new JoinClause. Each JoinClause
' column property asks its TearOff member for that column's condition and keeps the first
' non-Nothing answer in a field. TearOffJoinParameter does the underlying work over one
' JoinParameter. A column property returns the condition already filed under the column name, or
' else builds an Equal condition and registers it. The JoinParameter's JoinConditions collection
' is the shared state, so reading a column property is enough to add that column to the join.
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ParametroCobranca
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "JoinsProxy"
	<ComVisible(False)> _
	Public partial class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' The proxy adds no state of its own. Contains and Item below come from the base
		''' ListJoinsParameter, which holds the joins looked up by alias.
		''' </summary>
		Public Sub New()
		End Sub
		
		''' <summary>
		''' Returns Nothing for an alias the list does not contain, so callers must test the result
		''' before reading join conditions from it. Each read wraps the stored entry in a new
		''' JoinClause, so the cached fields of one JoinClause are not shared with the result of
		''' another read of the same alias.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias gives Nothing and is never passed
				' to MyBase.Item.
				If(MyBase.Contains(JoinedAlias))Then
					' New runs on every read, so reading proxy(alias) twice gives two different
					' JoinClause objects and Is between them is False. Keep one JoinClause when
					' several column reads should share its cached conditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Chaining a column property straight onto the indexer, as in
					' proxy(alias).Config07_pcb, throws NullReferenceException when the alias is
					' unknown, because this branch returns Nothing.
					Return nothing
				End If
			End Get
		End Property
		
	End Class
#End Region
#Region "Join Clause"
	Partial Public Class JoinClause
		
		''' <summary>
		''' Each property of this kind takes its condition from TearOff on the first read and keeps
		''' it in a private field. Later reads return that field without going back to TearOff, so
		''' they keep returning the first object even if what TearOff would give changes.
		''' </summary>
		Public ReadOnly Property Config07_pcb() As JoinCondition
			Get
				' The field stays Nothing until the first read. If TearOff returns Nothing, the
				' field stays empty and the next read asks TearOff again.
				If(_Config07_pcb_J Is Nothing)Then
					' The field is assigned only here, so it holds whatever TearOff.Config07_pcb
					' gave on the first read that returned something other than Nothing. For
					' example, if the first answer is not Nothing, three reads call TearOff once
					' and return that same object three times.
					_Config07_pcb_J = TearOff.Config07_pcb
				End If
				Return _Config07_pcb_J
			End Get
		End Property
		
		''' <summary>
		''' Config08_pcb and every property after it repeat the Config07_pcb pattern. In each one,
		''' the tested field, the assigned field, the TearOff member and the returned field must all
		''' name the same column. Otherwise a read of one column would return or overwrite another
		''' column's cached condition.
		''' </summary>
		Public ReadOnly Property Config08_pcb() As JoinCondition
			Get
				If(_Config08_pcb_J Is Nothing)Then
					_Config08_pcb_J = TearOff.Config08_pcb
				End If
				Return _Config08_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property GeraArqAux_pcb() As JoinCondition
			Get
				If(_GeraArqAux_pcb_J Is Nothing)Then
					_GeraArqAux_pcb_J = TearOff.GeraArqAux_pcb
				End If
				Return _GeraArqAux_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property ImprimirBoleto_pcb() As JoinCondition
			Get
				If(_ImprimirBoleto_pcb_J Is Nothing)Then
					_ImprimirBoleto_pcb_J = TearOff.ImprimirBoleto_pcb
				End If
				Return _ImprimirBoleto_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property NumMensMbl_pcb() As JoinCondition
			Get
				If(_NumMensMbl_pcb_J Is Nothing)Then
					_NumMensMbl_pcb_J = TearOff.NumMensMbl_pcb
				End If
				Return _NumMensMbl_pcb_J
			End Get
		End Property
		
		''' <summary>
		''' NumMensImpMbl_pcb and NumMensMbl_pcb differ only by "Imp". When editing, keep each
		''' getter pointed at its own field and its own TearOff member.
		''' </summary>
		Public ReadOnly Property NumMensImpMbl_pcb() As JoinCondition
			Get
				If(_NumMensImpMbl_pcb_J Is Nothing)Then
					_NumMensImpMbl_pcb_J = TearOff.NumMensImpMbl_pcb
				End If
				Return _NumMensImpMbl_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property EmpAlterRemessa_pcb() As JoinCondition
			Get
				If(_EmpAlterRemessa_pcb_J Is Nothing)Then
					_EmpAlterRemessa_pcb_J = TearOff.EmpAlterRemessa_pcb
				End If
				Return _EmpAlterRemessa_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property CedenteRemessa_pcb() As JoinCondition
			Get
				If(_CedenteRemessa_pcb_J Is Nothing)Then
					_CedenteRemessa_pcb_J = TearOff.CedenteRemessa_pcb
				End If
				Return _CedenteRemessa_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property Config09_pcb() As JoinCondition
			Get
				If(_Config09_pcb_J Is Nothing)Then
					' Each cached field is checked on its own. Reading Config09_pcb neither fills
					' nor looks at the field behind Config10_pcb, so each column's first read is
					' the one that calls TearOff for it.
					_Config09_pcb_J = TearOff.Config09_pcb
				End If
				Return _Config09_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property Config10_pcb() As JoinCondition
			Get
				If(_Config10_pcb_J Is Nothing)Then
					_Config10_pcb_J = TearOff.Config10_pcb
				End If
				Return _Config10_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property Config11_pcb() As JoinCondition
			Get
				If(_Config11_pcb_J Is Nothing)Then
					_Config11_pcb_J = TearOff.Config11_pcb
				End If
				Return _Config11_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property Config12_pcb() As JoinCondition
			Get
				If(_Config12_pcb_J Is Nothing)Then
					_Config12_pcb_J = TearOff.Config12_pcb
				End If
				Return _Config12_pcb_J
			End Get
		End Property
		
		Public ReadOnly Property UsarIntermediarioDigital_pcb() As JoinCondition
			Get
				If(_UsarIntermediarioDigital_pcb_J Is Nothing)Then
					_UsarIntermediarioDigital_pcb_J = TearOff.UsarIntermediarioDigital_pcb
				End If
				Return _UsarIntermediarioDigital_pcb_J
			End Get
		End Property
		
		''' <summary>
		''' A new column handled here needs its own cached field, a property of this shape and a
		''' TearOff member of the same name.
		''' </summary>
		Public ReadOnly Property BoletoHibrido_pcb() As JoinCondition
			Get
				If(_BoletoHibrido_pcb_J Is Nothing)Then
					_BoletoHibrido_pcb_J = TearOff.BoletoHibrido_pcb
				End If
				Return _BoletoHibrido_pcb_J
			End Get
		End Property
		
		
		''' <summary>
		''' Gives out one JoinCondition per ParametroCobranca column for a single JoinParameter.
		''' Each property first returns the condition the clause already holds under the column
		''' name. Otherwise it builds one and registers it, so later reads for that column get the
		''' same object.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter
			''' <summary>
			''' The clause is not checked. Every property dereferences it, so passing Nothing fails
			''' with NullReferenceException on the first property read, not here.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' Nothing else is set up here. Every per-column condition is created lazily by the
				' getters below, so a new instance adds nothing to the clause until one of its
				' properties is read.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The parameter argument is read from _ParametroCobranca.Parameters only on the build
			''' path. Once a condition is filed under the key, later reads return it without
			''' touching Parameters again.
			''' </summary>
			Public ReadOnly Property Empresa_pcb() As JoinCondition
				Get
					' The key tested here is the same literal passed as the new condition's name
					' below. Keep the two identical when a column is renamed, because this check
					' is the only guard against adding a second condition for the same column.
					If (_clause.JoinConditions.ContainsKey("Empresa_pcb")) Then
						' CType throws InvalidCastException if something other than a
						' JoinCondition was stored under this key.
						return CType(_clause.JoinConditions("Empresa_pcb"), JoinCondition) 
					Else
						' Every property in this class builds its condition with the same
						' arguments apart from the column name and parameter: Equal, an empty
						' string, False, Nothing and "ParametroCobranca". A change to one of them
						' belongs in all of them.
						Dim where As JoinCondition = new JoinCondition("Empresa_pcb", _ParametroCobranca.Parameters.Empresa_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						' The condition is registered on the clause before it is returned, so just
						' reading this property adds it to the join, even if the caller never uses
						' the result.
						_clause.AddJoinCondition(where)
						' The object returned is the same one just passed to AddJoinCondition. A
						' caller that keeps it and changes it is working on the condition handed
						' to the clause, not on a separate copy.
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Num_pcb() As JoinCondition
				Get
					' Example on a clause with no "Num_pcb" entry: the first read misses, builds a
					' condition and adds it. A second read finds the key and returns the stored
					' entry, so AddJoinCondition runs once for the two reads. This holds provided
					' AddJoinCondition files the condition under its name, as this ContainsKey
					' test assumes.
					If (_clause.JoinConditions.ContainsKey("Num_pcb")) Then
						return CType(_clause.JoinConditions("Num_pcb"), JoinCondition) 
					Else
						' Same pattern as Empresa_pcb. The literal in ContainsKey must match the
						' condition name given here, and the same holds for every property below.
						Dim where As JoinCondition = new JoinCondition("Num_pcb", _ParametroCobranca.Parameters.Num_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Anexos_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Anexos_pcb")) Then
						' If Nothing is stored under "Anexos_pcb", CType returns Nothing. Because
						' the key exists, the getter never builds a replacement, so every read of
						' this column gives Nothing.
						return CType(_clause.JoinConditions("Anexos_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Anexos_pcb", _ParametroCobranca.Parameters.Anexos_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Descr_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Descr_pcb")) Then
						return CType(_clause.JoinConditions("Descr_pcb"), JoinCondition) 
					Else
						' The operand is fixed at Equal on this path, so this getter cannot
						' produce a Descr_pcb condition of any other kind.
						Dim where As JoinCondition = new JoinCondition("Descr_pcb", _ParametroCobranca.Parameters.Descr_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property NumeroBanco_pcb() As JoinCondition
				Get
					' The hit path makes two lookups, ContainsKey and then the indexer. Both use
					' the same literal, so changing it in only one of them breaks this getter
					' whenever the first lookup succeeds.
					If (_clause.JoinConditions.ContainsKey("NumeroBanco_pcb")) Then
						return CType(_clause.JoinConditions("NumeroBanco_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("NumeroBanco_pcb", _ParametroCobranca.Parameters.NumeroBanco_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property ContaBanco_pcb() As JoinCondition
				Get
					' A condition that other code filed under "ContaBanco_pcb" is returned as it
					' is, whatever operand or parameter it carries. So this getter yields an Equal
					' condition only when it built the condition itself.
					If (_clause.JoinConditions.ContainsKey("ContaBanco_pcb")) Then
						return CType(_clause.JoinConditions("ContaBanco_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("ContaBanco_pcb", _ParametroCobranca.Parameters.ContaBanco_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property AtInat_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("AtInat_pcb")) Then
						return CType(_clause.JoinConditions("AtInat_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("AtInat_pcb", _ParametroCobranca.Parameters.AtInat_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property BancoCbc_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("BancoCbc_pcb")) Then
						return CType(_clause.JoinConditions("BancoCbc_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("BancoCbc_pcb", _ParametroCobranca.Parameters.BancoCbc_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property TipoCobrancaCbc_pcb() As JoinCondition
				Get
					' Reading TipoCobrancaCbc_pcb and then CarteiraCbc_pcb on a clause that has
					' neither calls AddJoinCondition twice, once per column, in the order of the
					' reads.
					If (_clause.JoinConditions.ContainsKey("TipoCobrancaCbc_pcb")) Then
						return CType(_clause.JoinConditions("TipoCobrancaCbc_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("TipoCobrancaCbc_pcb", _ParametroCobranca.Parameters.TipoCobrancaCbc_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property CarteiraCbc_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("CarteiraCbc_pcb")) Then
						return CType(_clause.JoinConditions("CarteiraCbc_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("CarteiraCbc_pcb", _ParametroCobranca.Parameters.CarteiraCbc_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property UsrCad_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("UsrCad_pcb")) Then
						return CType(_clause.JoinConditions("UsrCad_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("UsrCad_pcb", _ParametroCobranca.Parameters.UsrCad_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property DataCad_pcb() As JoinCondition
				Get
					' The cast runs on every hit, not once. A non-JoinCondition stored later under
					' "DataCad_pcb" therefore fails only the next time this column is read.
					If (_clause.JoinConditions.ContainsKey("DataCad_pcb")) Then
						return CType(_clause.JoinConditions("DataCad_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("DataCad_pcb", _ParametroCobranca.Parameters.DataCad_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property CobCompartilhada_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("CobCompartilhada_pcb")) Then
						return CType(_clause.JoinConditions("CobCompartilhada_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("CobCompartilhada_pcb", _ParametroCobranca.Parameters.CobCompartilhada_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config01_pcb() As JoinCondition
				Get
					' Each read here repeats the ContainsKey test and keeps nothing in this
					' object. The JoinClause properties differ: they cache their first answer in a
					' field.
					If (_clause.JoinConditions.ContainsKey("Config01_pcb")) Then
						return CType(_clause.JoinConditions("Config01_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config01_pcb", _ParametroCobranca.Parameters.Config01_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config02_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config02_pcb")) Then
						return CType(_clause.JoinConditions("Config02_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config02_pcb", _ParametroCobranca.Parameters.Config02_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						' The property name, the key literal and the Parameters member line up one
						' to one in every getter. Together with the ContainsKey guard, this is
						' what keeps each column to a single condition per clause.
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config03_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config03_pcb")) Then
						return CType(_clause.JoinConditions("Config03_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config03_pcb", _ParametroCobranca.Parameters.Config03_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config04_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config04_pcb")) Then
						return CType(_clause.JoinConditions("Config04_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config04_pcb", _ParametroCobranca.Parameters.Config04_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config05_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config05_pcb")) Then
						return CType(_clause.JoinConditions("Config05_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config05_pcb", _ParametroCobranca.Parameters.Config05_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config06_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config06_pcb")) Then
						return CType(_clause.JoinConditions("Config06_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config06_pcb", _ParametroCobranca.Parameters.Config06_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			''' <summary>
			''' JoinClause.Config07_pcb keeps the first value it gets for this column from TearOff.
			''' Reads through that property after the first one do not reach this getter again.
			''' </summary>
			Public ReadOnly Property Config07_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config07_pcb")) Then
						return CType(_clause.JoinConditions("Config07_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config07_pcb", _ParametroCobranca.Parameters.Config07_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config08_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config08_pcb")) Then
						return CType(_clause.JoinConditions("Config08_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config08_pcb", _ParametroCobranca.Parameters.Config08_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property GeraArqAux_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("GeraArqAux_pcb")) Then
						return CType(_clause.JoinConditions("GeraArqAux_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("GeraArqAux_pcb", _ParametroCobranca.Parameters.GeraArqAux_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property ImprimirBoleto_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("ImprimirBoleto_pcb")) Then
						return CType(_clause.JoinConditions("ImprimirBoleto_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("ImprimirBoleto_pcb", _ParametroCobranca.Parameters.ImprimirBoleto_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property NumMensMbl_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("NumMensMbl_pcb")) Then
						return CType(_clause.JoinConditions("NumMensMbl_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("NumMensMbl_pcb", _ParametroCobranca.Parameters.NumMensMbl_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property NumMensImpMbl_pcb() As JoinCondition
				Get
					' This key differs from "NumMensMbl_pcb" only by "Imp". If a copied literal is
					' left pointing at the other column, this property returns or registers that
					' column's condition.
					If (_clause.JoinConditions.ContainsKey("NumMensImpMbl_pcb")) Then
						return CType(_clause.JoinConditions("NumMensImpMbl_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("NumMensImpMbl_pcb", _ParametroCobranca.Parameters.NumMensImpMbl_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property EmpAlterRemessa_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("EmpAlterRemessa_pcb")) Then
						return CType(_clause.JoinConditions("EmpAlterRemessa_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("EmpAlterRemessa_pcb", _ParametroCobranca.Parameters.EmpAlterRemessa_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property CedenteRemessa_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("CedenteRemessa_pcb")) Then
						return CType(_clause.JoinConditions("CedenteRemessa_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("CedenteRemessa_pcb", _ParametroCobranca.Parameters.CedenteRemessa_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config09_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config09_pcb")) Then
						return CType(_clause.JoinConditions("Config09_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config09_pcb", _ParametroCobranca.Parameters.Config09_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config10_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config10_pcb")) Then
						return CType(_clause.JoinConditions("Config10_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config10_pcb", _ParametroCobranca.Parameters.Config10_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config11_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config11_pcb")) Then
						return CType(_clause.JoinConditions("Config11_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config11_pcb", _ParametroCobranca.Parameters.Config11_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property Config12_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("Config12_pcb")) Then
						return CType(_clause.JoinConditions("Config12_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("Config12_pcb", _ParametroCobranca.Parameters.Config12_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property UsarIntermediarioDigital_pcb() As JoinCondition
				Get
					' The key is the column name alone, with no table or alias in it. Within one
					' JoinParameter, any condition named "UsarIntermediarioDigital_pcb" is
					' therefore found here, and the first one filed is the one returned.
					If (_clause.JoinConditions.ContainsKey("UsarIntermediarioDigital_pcb")) Then
						return CType(_clause.JoinConditions("UsarIntermediarioDigital_pcb"), JoinCondition) 
					Else
						Dim where As JoinCondition = new JoinCondition("UsarIntermediarioDigital_pcb", _ParametroCobranca.Parameters.UsarIntermediarioDigital_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			Public ReadOnly Property BoletoHibrido_pcb() As JoinCondition
				Get
					If (_clause.JoinConditions.ContainsKey("BoletoHibrido_pcb")) Then
						return CType(_clause.JoinConditions("BoletoHibrido_pcb"), JoinCondition) 
					Else
						' To add a column, copy this getter and change the name in all four
						' places: the ContainsKey literal, the indexer literal, the constructor's
						' first argument and the Parameters member.
						Dim where As JoinCondition = new JoinCondition("BoletoHibrido_pcb", _ParametroCobranca.Parameters.BoletoHibrido_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobranca")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			
			''' <summary>
			''' Conditions are stored in this clause and never in this object. Two
			''' TearOffJoinParameter instances built over the same clause therefore find and reuse
			''' each other's conditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class
#End Region	

End Class
