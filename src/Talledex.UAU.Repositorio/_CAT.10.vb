' Gives the _CAT class one join condition per column on a join clause, and a proxy that finds the
' join clause for a joined alias. A caller indexes JoinsProxy with an alias and gets a new
' JoinClause wrapping the stored join parameter. The caller then reads a column property on the
' nested TearOffJoinParameter. Each property looks its column name up in _clause.JoinConditions
' and creates and registers a JoinCondition only when that name is absent. That dictionary is the
' state all the properties share, so the alias must already be in the list, and a column's
' condition exists only after its property has been read once.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports System.Data.Common

Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity


#Region "Joins"
    Partial Public Class JoinClause
    Partial Public Class TearOffJoinParameter

		''' <summary>
		''' Returns the condition for CRMMedico_cat and creates it only on the first read. Later
		''' reads on the same _clause return that same object, so settings made on it are kept, not
		''' reset. Every property in this class follows this pattern.
		''' </summary>
		Public ReadOnly Property CRMMedico_cat() As JoinCondition
			Get
					' Both branches below assign where, so the value returned is either the stored
					' condition or the one just created. The Nothing start value is never returned
					' on its own.
					Dim where As JoinCondition = Nothing
					' The key checked here and the name given to the constructor below are the
					' same literal. Keep them identical on any rename, or the lookup will miss and
					' a new condition will be added on every read.
					If Me._clause.JoinConditions.ContainsKey("CRMMedico_cat") Then
						' The indexer runs only after ContainsKey has returned True, so a name not
						' yet stored never reaches it and never raises a missing-key error here.
						where = Me._clause.JoinConditions("CRMMedico_cat")
					Else
						' Every condition is built with the Equal operand, False, Nothing and the
						' trailing "CAT" argument. Only the name and the Parameters member change
						' from one column to the next.
						where = New JoinCondition("CRMMedico_cat", Parameters.CRMMedico_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						' Without this call nothing is stored, and each read would build a new
						' condition.
						Me._clause.AddJoinCondition(where)
					End If
					' The caller gets the instance held in JoinConditions, so changes made through
					' this reference are the ones the clause keeps.
					Return where
				End Get
		End Property

		''' <summary>
		''' Worked trace for any property here: on a clause with no conditions, the first read of
		''' UFMedico_cat misses the key, builds one condition and stores it, so the clause holds 1.
		''' A second read finds the key and returns that same object, and the count stays at 1.
		''' </summary>
		Public ReadOnly Property UFMedico_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UFMedico_cat") Then
						where = Me._clause.JoinConditions("UFMedico_cat")
					Else
						where = New JoinCondition("UFMedico_cat", Parameters.UFMedico_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						' Reading the property is enough to register a condition; there is no
						' separate step. The entry is added whether or not the caller goes on to
						' set anything on it, and nothing in this class removes it again.
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' Conditions are stored per column name, so reading Observacao_cat adds no entry for any
		''' other column. Each column's entry appears only once its own property has been read.
		''' </summary>
		Public ReadOnly Property Observacao_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Observacao_cat") Then
						where = Me._clause.JoinConditions("Observacao_cat")
					Else
						where = New JoinCondition("Observacao_cat", Parameters.Observacao_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' All 28 properties use distinct keys, even if case is ignored, so each entry this class
		''' puts into JoinConditions belongs to exactly one property.
		''' </summary>
		Public ReadOnly Property NumCatOrigem_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumCatOrigem_cat") Then
						where = Me._clause.JoinConditions("NumCatOrigem_cat")
					Else
						where = New JoinCondition("NumCatOrigem_cat", Parameters.NumCatOrigem_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' The operand is fixed to Equal at creation for this column as for every other. Any other
		''' setting has to be made on the returned object, because this constructor call runs only
		''' while the key is absent.
		''' </summary>
		Public ReadOnly Property DataAlt_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataAlt_cat") Then
						where = Me._clause.JoinConditions("DataAlt_cat")
					Else
						where = New JoinCondition("DataAlt_cat", Parameters.DataAlt_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' Parameters.UsrAlt_cat is read only on the branch that creates the condition. Once the
		''' key is stored, later reads return the stored object and do not consult Parameters again.
		''' </summary>
		Public ReadOnly Property UsrAlt_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_cat") Then
						where = Me._clause.JoinConditions("UsrAlt_cat")
					Else
						where = New JoinCondition("UsrAlt_cat", Parameters.UsrAlt_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' Some names end in "_Cat" and others in "_cat". Copy each spelling exactly into the key,
		''' the constructor and the Parameters member, because a changed casing may not match the
		''' key already stored.
		''' </summary>
		Public ReadOnly Property DataAcidente_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataAcidente_Cat") Then
						where = Me._clause.JoinConditions("DataAcidente_Cat")
					Else
						where = New JoinCondition("DataAcidente_Cat", Parameters.DataAcidente_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' When adding a column, copy one of these blocks whole and change the name in all four
		''' places it appears: the property, ContainsKey, the indexer and the constructor. Changing
		''' only some of them makes the property read another column's entry.
		''' </summary>
		Public ReadOnly Property NumEnd_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumEnd_cat") Then
						where = Me._clause.JoinConditions("NumEnd_cat")
					Else
						where = New JoinCondition("NumEnd_cat", Parameters.NumEnd_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property Anexos_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Anexos_cat") Then
						where = Me._clause.JoinConditions("Anexos_cat")
					Else
						where = New JoinCondition("Anexos_cat", Parameters.Anexos_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' CodLesao_cat and TipoLesao_cat are separate keys, so reading one neither creates nor
		''' returns the other. A join on both columns needs both properties read.
		''' </summary>
		Public ReadOnly Property CodLesao_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodLesao_cat") Then
						where = Me._clause.JoinConditions("CodLesao_cat")
					Else
						where = New JoinCondition("CodLesao_cat", Parameters.CodLesao_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property TipoLesao_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoLesao_cat") Then
						where = Me._clause.JoinConditions("TipoLesao_cat")
					Else
						where = New JoinCondition("TipoLesao_cat", Parameters.TipoLesao_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' A read that finds the key returns the object as it was left by earlier callers. Code
		''' that expects a freshly built condition with its constructor defaults will not get one
		''' after the first read.
		''' </summary>
		Public ReadOnly Property CatEmitida_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CatEmitida_cat") Then
						where = Me._clause.JoinConditions("CatEmitida_cat")
					Else
						where = New JoinCondition("CatEmitida_cat", Parameters.CatEmitida_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property ObservEmitente_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ObservEmitente_cat") Then
						where = Me._clause.JoinConditions("ObservEmitente_cat")
					Else
						where = New JoinCondition("ObservEmitente_cat", Parameters.ObservEmitente_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' The same clause can hold any mix of these column conditions. Their number equals the
		''' count of distinct properties read on that clause, from 0 up to 28.
		''' </summary>
		Public ReadOnly Property DescCompLesao_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DescCompLesao_cat") Then
						where = Me._clause.JoinConditions("DescCompLesao_cat")
					Else
						where = New JoinCondition("DescCompLesao_cat", Parameters.DescCompLesao_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property DataObito_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataObito_cat") Then
						where = Me._clause.JoinConditions("DataObito_cat")
					Else
						where = New JoinCondition("DataObito_cat", Parameters.DataObito_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' The trailing "CAT" argument is the same literal in every constructor call of this class.
		''' A new column should keep it unless the other conditions change with it.
		''' </summary>
		Public ReadOnly Property EmpLocAcid_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("EmpLocAcid_cat") Then
						where = Me._clause.JoinConditions("EmpLocAcid_cat")
					Else
						where = New JoinCondition("EmpLocAcid_cat", Parameters.EmpLocAcid_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' CodParteAtingida_Cat and TipoTabParteAtingida_Cat are stored under separate keys, as are
		''' the other Cod and TipoTab pairs below. Read each one the join needs, since neither
		''' creates the other.
		''' </summary>
		Public ReadOnly Property CodParteAtingida_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodParteAtingida_Cat") Then
						where = Me._clause.JoinConditions("CodParteAtingida_Cat")
					Else
						where = New JoinCondition("CodParteAtingida_Cat", Parameters.CodParteAtingida_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property TipoTabParteAtingida_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoTabParteAtingida_Cat") Then
						where = Me._clause.JoinConditions("TipoTabParteAtingida_Cat")
					Else
						where = New JoinCondition("TipoTabParteAtingida_Cat", Parameters.TipoTabParteAtingida_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' Two reads on different JoinClause wrappers reach the same stored condition only when
		''' both wrappers hold the same _clause object. The lookup is per clause, not global.
		''' </summary>
		Public ReadOnly Property Lateralidade_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Lateralidade_cat") Then
						where = Me._clause.JoinConditions("Lateralidade_cat")
					Else
						where = New JoinCondition("Lateralidade_cat", Parameters.Lateralidade_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property CodAgenteCausador_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodAgenteCausador_Cat") Then
						where = Me._clause.JoinConditions("CodAgenteCausador_Cat")
					Else
						where = New JoinCondition("CodAgenteCausador_Cat", Parameters.CodAgenteCausador_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property TipoTabAgenteCausador_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoTabAgenteCausador_Cat") Then
						where = Me._clause.JoinConditions("TipoTabAgenteCausador_Cat")
					Else
						where = New JoinCondition("TipoTabAgenteCausador_Cat", Parameters.TipoTabAgenteCausador_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' No argument is checked here. The name literal and the Parameters member are passed as
		''' they stand, and the empty third argument is the same for every column.
		''' </summary>
		Public ReadOnly Property DscLograd_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DscLograd_cat") Then
						where = Me._clause.JoinConditions("DscLograd_cat")
					Else
						where = New JoinCondition("DscLograd_cat", Parameters.DscLograd_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property CodPais_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodPais_Cat") Then
						where = Me._clause.JoinConditions("CodPais_Cat")
					Else
						where = New JoinCondition("CodPais_Cat", Parameters.CodPais_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property TipoTabPais_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoTabPais_Cat") Then
						where = Me._clause.JoinConditions("TipoTabPais_Cat")
					Else
						where = New JoinCondition("TipoTabPais_Cat", Parameters.TipoTabPais_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' CodPostal_cat follows the lowercase spelling while neighbouring country entries use
		''' _Cat. The key must be copied exactly as written here when it is looked up elsewhere.
		''' </summary>
		Public ReadOnly Property CodPostal_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodPostal_cat") Then
						where = Me._clause.JoinConditions("CodPostal_cat")
					Else
						where = New JoinCondition("CodPostal_cat", Parameters.CodPostal_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		Public ReadOnly Property ObraLocAcid_Cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ObraLocAcid_Cat") Then
						where = Me._clause.JoinConditions("ObraLocAcid_Cat")
					Else
						where = New JoinCondition("ObraLocAcid_Cat", Parameters.ObraLocAcid_Cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' The property is ReadOnly: callers cannot replace the stored condition through it, only
		''' get it and change it.
		''' </summary>
		Public ReadOnly Property DataReferencia_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataReferencia_cat") Then
						where = Me._clause.JoinConditions("DataReferencia_cat")
					Else
						where = New JoinCondition("DataReferencia_cat", Parameters.DataReferencia_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
		End Property

		''' <summary>
		''' Num_cat and NumCatOrigem_cat are different keys. ContainsKey matches whole names, so
		''' neither read finds the other's entry.
		''' </summary>
		Public ReadOnly Property Num_cat() As JoinCondition
			Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Num_cat") Then
						where = Me._clause.JoinConditions("Num_cat")
					Else
						where = New JoinCondition("Num_cat", Parameters.Num_cat, "", WhereParameter.Operand.Equal, False, Nothing, "CAT")
						Me._clause.AddJoinCondition(where)
					End If
					' Returning the stored or new object keeps this getter's result equal to what
					' JoinConditions("Num_cat") holds after the call.
					Return where
				End Get
		End Property


	End Class

	End Class

    ''' <summary>
    ''' Keeps this type out of COM type export and registration.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
		Inherits ListJoinsParameter	

		''' <summary>
		''' Lets callers write proxy("alias") to get the join clause for a joined alias. An alias
		''' not in the list returns Nothing, not an exception, so check the result before reading a
		''' column property from it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first so that a missing alias returns Nothing and
				' MyBase.Item is never called with an unknown key.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so two lookups of the same alias
					' give different wrapper objects. Compare or keep the conditions they return,
					' not the wrappers.
					Return New JoinClause(MyBase.Item(JoinedAlias))
					
				Else
					' A caller that writes proxy(alias).Column directly gets a
					' NullReferenceException at the call site when the alias is absent, not an
					' error from inside this class.
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

#End Region

End Class
