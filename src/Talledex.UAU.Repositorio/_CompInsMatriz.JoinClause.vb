' Exposes join conditions and result columns for a CompInsMatriz table that takes part in a join.
' Everything is stored in the wrapped JoinParameter, whose JoinConditions dictionary is keyed by
' column name. The column properties cache one JoinCondition per instance and get it from
' TearOffJoinParameter. The tear-off looks up the bare column name first and adds a condition only
' when the name is absent, so repeated reads reuse one condition. AddJoinCondition follows the
' same lookup-then-add rule for keys that may be qualified with another clause's alias.
' ClearJoinConditions empties the dictionary and the per-instance slots together.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Class _CompInsMatriz

	<System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause
        
		''' <summary>
		''' Per-instance slots for the fourteen columns. They are filled on first read and set back
		''' to Nothing only by ClearJoinConditions.
		''' </summary>
		Private m_Empresa_CinsM_J As JoinCondition = Nothing
		Private m_Obra_CinsM_J As JoinCondition = Nothing
		Private m_Item_CInsM_J As JoinCondition = Nothing
		Private m_Serv_CInsM_J As JoinCondition = Nothing
		Private m_Prod_CInsM_J As JoinCondition = Nothing
		Private m_Contrato_CInsM_J As JoinCondition = Nothing
		Private m_Ins_CinsM_J As JoinCondition = Nothing
		Private m_Coef_CinsM_J As JoinCondition = Nothing
		Private m_Preco_CInsM_J As JoinCondition = Nothing
		Private m_UsrCad_CinsM_J As JoinCondition = Nothing
		Private m_DataCad_CInsM_J As JoinCondition = Nothing
		Private m_UsrAlt_CInsM_J As JoinCondition = Nothing
		Private m_DataAlt_CInsM_J As JoinCondition = Nothing
		Private m_Anexos_CInsM_J As JoinCondition = Nothing
		
		''' <summary>
		''' Set by the constructor and never replaced. The tear-off receives the same reference, so
		''' both write into a single condition dictionary.
		''' </summary>
		Private m_JoinParameter As JoinParameter 
		Private m_tearOff As TearOffJoinParameter

		''' <summary>
		''' Wraps one joined table's JoinParameter. All conditions and result columns are stored
		''' there, not in this object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me.m_JoinParameter = JParameter
		End Sub
		
		''' <summary>
		''' Built on first use. Its properties look up an existing condition by column name before
		''' adding one, so repeated reads never duplicate a condition.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If (m_tearOff Is Nothing) Then
					' The tear-off is given the JoinParameter rather than this clause, so it works
					' only through the dictionary and never touches the slots above.
					m_tearOff = New TearOffJoinParameter(Me.m_JoinParameter)
				End If
				
				Return m_tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adds a column from the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me.m_JoinParameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
        
		''' <summary>
		''' Touches only the result columns; the join conditions stay until ClearJoinConditions
		''' runs.
		''' </summary>
		Public Sub ClearResultColumn()
			Me.m_JoinParameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		Protected Sub ClearJoinConditions()
			' The dictionary and the slots are cleared together. If only the dictionary were
			' cleared, a slot would keep returning a condition the join no longer holds.
			Me.m_JoinParameter.JoinConditions.Clear()
			Me.m_Empresa_CinsM_J = Nothing
			Me.m_Obra_CinsM_J = Nothing
			Me.m_Item_CInsM_J = Nothing
			Me.m_Serv_CInsM_J = Nothing
			Me.m_Prod_CInsM_J = Nothing
			Me.m_Contrato_CInsM_J = Nothing
			Me.m_Ins_CinsM_J = Nothing
			Me.m_Coef_CinsM_J = Nothing
			Me.m_Preco_CInsM_J = Nothing
			Me.m_UsrCad_CinsM_J = Nothing
			Me.m_DataCad_CInsM_J = Nothing
			Me.m_UsrAlt_CInsM_J = Nothing
			Me.m_DataAlt_CInsM_J = Nothing
			Me.m_Anexos_CInsM_J = Nothing
		End Sub
		
		''' <summary>
		''' FromJoinClause decides the key: Nothing gives the bare column name, otherwise the name
		''' is qualified with that clause's alias. Operand is used only when a new condition is
		''' created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim myCondition As JoinCondition
			Dim ColumnName As String
			
			If FromJoinClause Is Nothing Then
				' A parameter named "@Obra_CinsM" gives the key "Obra_CinsM", the same key the
				' tear-off uses, so both paths share one condition.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With an alias A this gives "[A].[Obra_CinsM]". Reading FromJoinClause's private
				' m_JoinParameter is allowed because it is the same class.
				ColumnName = "[" & FromJoinClause.m_JoinParameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' The lookup is by the full key, so one column reached through two different aliases
			' produces two separate conditions.
			If Me.m_JoinParameter.JoinConditions.ContainsKey(ColumnName) Then
				myCondition = Me.m_JoinParameter.JoinConditions(ColumnName)
			Else
				' Unlike the tear-off, which passes "CompInsMatriz" as the last argument, this
				' passes Nothing there.
				myCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me.m_JoinParameter.AddJoinCondition(myCondition)
			End If
			
			' When the key already existed, this is the earlier condition with its original
			' operand, and the Operand argument has no effect.
			Return myCondition
		End Function
		
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so
		''' repeat lookups share the condition through the key check in TearOffJoinParameter.
		''' </summary>
		Public ReadOnly Property Empresa_CinsM ( ) As JoinCondition
			Get
				' The tear-off would return the same dictionary entry even without this slot; the
				' slot only skips the lookup on later reads.
				If (Me.m_Empresa_CinsM_J Is Nothing) Then
					Me.m_Empresa_CinsM_J = Me.TearOff.Empresa_CinsM
				End If
				
				Return m_Empresa_CinsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Obra_CinsM ( ) As JoinCondition
			Get
				If (Me.m_Obra_CinsM_J Is Nothing) Then
					Me.m_Obra_CinsM_J = Me.TearOff.Obra_CinsM
				End If
				
				Return m_Obra_CinsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Item_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Item_CInsM_J Is Nothing) Then
					Me.m_Item_CInsM_J = Me.TearOff.Item_CInsM
				End If
				
				Return m_Item_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Serv_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Serv_CInsM_J Is Nothing) Then
					Me.m_Serv_CInsM_J = Me.TearOff.Serv_CInsM
				End If
				
				Return m_Serv_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Prod_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Prod_CInsM_J Is Nothing) Then
					Me.m_Prod_CInsM_J = Me.TearOff.Prod_CInsM
				End If
				
				Return m_Prod_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Contrato_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Contrato_CInsM_J Is Nothing) Then
					Me.m_Contrato_CInsM_J = Me.TearOff.Contrato_CInsM
				End If
				
				Return m_Contrato_CInsM_J
			End Get
			
		End Property
		
		''' <summary>
		''' Same pattern for Ins_CinsM, which is one of the seven primary-key columns.
		''' </summary>
		Public ReadOnly Property Ins_CinsM ( ) As JoinCondition
			Get
				If (Me.m_Ins_CinsM_J Is Nothing) Then
					Me.m_Ins_CinsM_J = Me.TearOff.Ins_CinsM
				End If
				
				Return m_Ins_CinsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Coef_CinsM ( ) As JoinCondition
			Get
				If (Me.m_Coef_CinsM_J Is Nothing) Then
					Me.m_Coef_CinsM_J = Me.TearOff.Coef_CinsM
				End If
				
				Return m_Coef_CinsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Preco_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Preco_CInsM_J Is Nothing) Then
					Me.m_Preco_CInsM_J = Me.TearOff.Preco_CInsM
				End If
				
				Return m_Preco_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property UsrCad_CinsM ( ) As JoinCondition
			Get
				If (Me.m_UsrCad_CinsM_J Is Nothing) Then
					Me.m_UsrCad_CinsM_J = Me.TearOff.UsrCad_CinsM
				End If
				
				Return m_UsrCad_CinsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property DataCad_CInsM ( ) As JoinCondition
			Get
				If (Me.m_DataCad_CInsM_J Is Nothing) Then
					Me.m_DataCad_CInsM_J = Me.TearOff.DataCad_CInsM
				End If
				
				Return m_DataCad_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property UsrAlt_CInsM ( ) As JoinCondition
			Get
				If (Me.m_UsrAlt_CInsM_J Is Nothing) Then
					Me.m_UsrAlt_CInsM_J = Me.TearOff.UsrAlt_CInsM
				End If
				
				Return m_UsrAlt_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property DataAlt_CInsM ( ) As JoinCondition
			Get
				If (Me.m_DataAlt_CInsM_J Is Nothing) Then
					Me.m_DataAlt_CInsM_J = Me.TearOff.DataAlt_CInsM
				End If
				
				Return m_DataAlt_CInsM_J
			End Get
			
		End Property
		
		Public ReadOnly Property Anexos_CInsM ( ) As JoinCondition
			Get
				If (Me.m_Anexos_CInsM_J Is Nothing) Then
					Me.m_Anexos_CInsM_J = Me.TearOff.Anexos_CInsM
				End If
				
				Return m_Anexos_CInsM_J
			End Get
			
		End Property
		
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, reading a property here twice returns the same
        ''' condition, because each property checks the dictionary first.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New( ByVal clause As JoinParameter)
				Me.m_clause = clause
			End Sub
			
			Private m_clause As JoinParameter
			
			''' <summary>
			''' Keyed by the bare column name, bound to the CompInsMatriz table, and Equal by
			''' default.
			''' </summary>
			Public ReadOnly Property Empresa_CinsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					' The literal key must match the ColumnNames constant and the bare name that
					' AddJoinCondition builds when FromJoinClause is Nothing; otherwise the two
					' paths would create separate conditions.
					If Me.m_clause.JoinConditions.ContainsKey("Empresa_CinsM") Then
						where = Me.m_clause.JoinConditions("Empresa_CinsM")
					Else
						' The table name is the literal "CompInsMatriz", not the entity's
						' QuerySource, and the operand is always Equal.
						where = New JoinCondition("Empresa_CinsM", Parameters.Empresa_CinsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CinsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Obra_CinsM") Then
						where = Me.m_clause.JoinConditions("Obra_CinsM")
					Else
						where = New JoinCondition("Obra_CinsM", Parameters.Obra_CinsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Item_CInsM") Then
						where = Me.m_clause.JoinConditions("Item_CInsM")
					Else
						where = New JoinCondition("Item_CInsM", Parameters.Item_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Serv_CInsM") Then
						where = Me.m_clause.JoinConditions("Serv_CInsM")
					Else
						where = New JoinCondition("Serv_CInsM", Parameters.Serv_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Prod_CInsM") Then
						where = Me.m_clause.JoinConditions("Prod_CInsM")
					Else
						where = New JoinCondition("Prod_CInsM", Parameters.Prod_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Contrato_CInsM") Then
						where = Me.m_clause.JoinConditions("Contrato_CInsM")
					Else
						where = New JoinCondition("Contrato_CInsM", Parameters.Contrato_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_CinsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Ins_CinsM") Then
						where = Me.m_clause.JoinConditions("Ins_CinsM")
					Else
						where = New JoinCondition("Ins_CinsM", Parameters.Ins_CinsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Coef_CinsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Coef_CinsM") Then
						where = Me.m_clause.JoinConditions("Coef_CinsM")
					Else
						' Coef_CinsM gets an Equal condition as well, even though it is a double
						' column.
						where = New JoinCondition("Coef_CinsM", Parameters.Coef_CinsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Preco_CInsM") Then
						where = Me.m_clause.JoinConditions("Preco_CInsM")
					Else
						where = New JoinCondition("Preco_CInsM", Parameters.Preco_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_CinsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("UsrCad_CinsM") Then
						where = Me.m_clause.JoinConditions("UsrCad_CinsM")
					Else
						where = New JoinCondition("UsrCad_CinsM", Parameters.UsrCad_CinsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("DataCad_CInsM") Then
						where = Me.m_clause.JoinConditions("DataCad_CInsM")
					Else
						where = New JoinCondition("DataCad_CInsM", Parameters.DataCad_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("UsrAlt_CInsM") Then
						where = Me.m_clause.JoinConditions("UsrAlt_CInsM")
					Else
						where = New JoinCondition("UsrAlt_CInsM", Parameters.UsrAlt_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("DataAlt_CInsM") Then
						where = Me.m_clause.JoinConditions("DataAlt_CInsM")
					Else
						where = New JoinCondition("DataAlt_CInsM", Parameters.DataAlt_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_CInsM ( ) As JoinCondition
				Get
					Dim where As JoinCondition
					If Me.m_clause.JoinConditions.ContainsKey("Anexos_CInsM") Then
						where = Me.m_clause.JoinConditions("Anexos_CInsM")
					Else
						' As for every column, the condition is added only when "Anexos_CInsM" is
						' not yet a key.
						where = New JoinCondition("Anexos_CInsM", Parameters.Anexos_CInsM,"" , WhereParameter.Operand.Equal, False, Nothing, "CompInsMatriz")
						Me.m_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property


			
		End Class
		
    End Class
	
End Class
