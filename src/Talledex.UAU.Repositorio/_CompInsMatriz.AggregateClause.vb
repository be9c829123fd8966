' Builds and caches the aggregate entries for the CompInsMatriz columns on the owning entity's
' query. Each column property asks the nested TearOffAggregateParameter for a new
' AggregateParameter. The tear-off registers that parameter with the entity's query before
' returning it, and the property keeps it in a slot so later reads hand back the same object.
' AggregateClauseReset empties every slot and then flushes the query's aggregates, so the slots
' and the query's list stay in step. After a reset, the next read of a column property registers a
' new entry.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CompInsMatriz
	
	<System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

		''' <summary>
		''' Aggregates are registered on the entity's query. This object only caches one per column.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Stored once and never reassigned; every column property and the reset reach the
			' query only through this reference.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Private, but the nested tear-off reads it directly through its _clause reference, which
		''' VB allows for nested types.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' One slot per column, fourteen in all, matching ColumnNames. Each is Nothing until its
		''' property is first read, and again after AggregateClauseReset.
		''' </summary>
		Private m_Empresa_CinsM_W As AggregateParameter = Nothing 
		Private m_Obra_CinsM_W As AggregateParameter = Nothing 
		Private m_Item_CInsM_W As AggregateParameter = Nothing 
		Private m_Serv_CInsM_W As AggregateParameter = Nothing 
		Private m_Prod_CInsM_W As AggregateParameter = Nothing 
		Private m_Contrato_CInsM_W As AggregateParameter = Nothing 
		Private m_Ins_CinsM_W As AggregateParameter = Nothing 
		Private m_Coef_CinsM_W As AggregateParameter = Nothing 
		Private m_Preco_CInsM_W As AggregateParameter = Nothing 
		Private m_UsrCad_CinsM_W As AggregateParameter = Nothing 
		Private m_DataCad_CInsM_W As AggregateParameter = Nothing 
		Private m_UsrAlt_CInsM_W As AggregateParameter = Nothing 
		Private m_DataAlt_CInsM_W As AggregateParameter = Nothing 
		Private m_Anexos_CInsM_W As AggregateParameter = Nothing 
		
		''' <summary>
		''' Shared by all fourteen column properties. AggregateClauseReset does not clear it,
		''' because it holds nothing per column.
		''' </summary>
		Private m_tearOff As TearOffAggregateParameter

		''' <summary>
		''' Built on first use. Unlike the join tear-off, its properties do no lookup.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If (m_tearOff Is Nothing) Then
					m_tearOff = New TearOffAggregateParameter(Me)
				End If
				
				Return m_tearOff
			End Get
		End Property
		
		''' <summary>
		''' The first read registers one aggregate for the column and caches it. Later reads return
		''' the same one until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_CinsM() As AggregateParameter 
			Get
				If (Me.m_Empresa_CinsM_W Is Nothing) Then
					' The tear-off has already added the aggregate to the query when this
					' assignment runs, so the slot and the query hold the same object.
					Me.m_Empresa_CinsM_W = TearOff.Empresa_CinsM
				End If
				
				' Going to TearOff directly instead of through this slot would add one more
				' aggregate to the query on every read.
				Return m_Empresa_CinsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Obra_CinsM() As AggregateParameter 
			Get
				If (Me.m_Obra_CinsM_W Is Nothing) Then
					Me.m_Obra_CinsM_W = TearOff.Obra_CinsM
				End If
				
				Return m_Obra_CinsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Item_CInsM() As AggregateParameter 
			Get
				If (Me.m_Item_CInsM_W Is Nothing) Then
					Me.m_Item_CInsM_W = TearOff.Item_CInsM
				End If
				
				Return m_Item_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Serv_CInsM() As AggregateParameter 
			Get
				If (Me.m_Serv_CInsM_W Is Nothing) Then
					Me.m_Serv_CInsM_W = TearOff.Serv_CInsM
				End If
				
				Return m_Serv_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Prod_CInsM() As AggregateParameter 
			Get
				If (Me.m_Prod_CInsM_W Is Nothing) Then
					Me.m_Prod_CInsM_W = TearOff.Prod_CInsM
				End If
				
				Return m_Prod_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Contrato_CInsM() As AggregateParameter 
			Get
				If (Me.m_Contrato_CInsM_W Is Nothing) Then
					Me.m_Contrato_CInsM_W = TearOff.Contrato_CInsM
				End If
				
				Return m_Contrato_CInsM_W
			End Get
			
		End Property
		
		''' <summary>
		''' Same pattern for Ins_CinsM: the first read registers, and later reads reuse the slot.
		''' </summary>
		Public ReadOnly Property Ins_CinsM() As AggregateParameter 
			Get
				If (Me.m_Ins_CinsM_W Is Nothing) Then
					Me.m_Ins_CinsM_W = TearOff.Ins_CinsM
				End If
				
				Return m_Ins_CinsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Coef_CinsM() As AggregateParameter 
			Get
				If (Me.m_Coef_CinsM_W Is Nothing) Then
					Me.m_Coef_CinsM_W = TearOff.Coef_CinsM
				End If
				
				Return m_Coef_CinsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property Preco_CInsM() As AggregateParameter 
			Get
				If (Me.m_Preco_CInsM_W Is Nothing) Then
					Me.m_Preco_CInsM_W = TearOff.Preco_CInsM
				End If
				
				Return m_Preco_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property UsrCad_CinsM() As AggregateParameter 
			Get
				If (Me.m_UsrCad_CinsM_W Is Nothing) Then
					Me.m_UsrCad_CinsM_W = TearOff.UsrCad_CinsM
				End If
				
				Return m_UsrCad_CinsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property DataCad_CInsM() As AggregateParameter 
			Get
				If (Me.m_DataCad_CInsM_W Is Nothing) Then
					Me.m_DataCad_CInsM_W = TearOff.DataCad_CInsM
				End If
				
				Return m_DataCad_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property UsrAlt_CInsM() As AggregateParameter 
			Get
				If (Me.m_UsrAlt_CInsM_W Is Nothing) Then
					Me.m_UsrAlt_CInsM_W = TearOff.UsrAlt_CInsM
				End If
				
				Return m_UsrAlt_CInsM_W
			End Get
			
		End Property
		
		Public ReadOnly Property DataAlt_CInsM() As AggregateParameter 
			Get
				If (Me.m_DataAlt_CInsM_W Is Nothing) Then
					Me.m_DataAlt_CInsM_W = TearOff.DataAlt_CInsM
				End If
				
				Return m_DataAlt_CInsM_W
			End Get
			
		End Property
		
		''' <summary>
		''' Anexos_CInsM is the last of the fourteen cached columns; its slot is cleared along with
		''' the others in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Anexos_CInsM() As AggregateParameter 
			Get
				If (Me.m_Anexos_CInsM_W Is Nothing) Then
					Me.m_Anexos_CInsM_W = TearOff.Anexos_CInsM
				End If
				
				Return m_Anexos_CInsM_W
			End Get
			
		End Property
		
		''' <summary>
		''' Clears the caches and flushes the query's aggregates together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The slots are cleared before the flush. If the flush throws, the next read still
		' registers a fresh aggregate and does not return an old one.
		m_Empresa_CinsM_W = Nothing
		m_Obra_CinsM_W = Nothing
		m_Item_CInsM_W = Nothing
		m_Serv_CInsM_W = Nothing
		m_Prod_CInsM_W = Nothing
		m_Contrato_CInsM_W = Nothing
		m_Ins_CinsM_W = Nothing
		m_Coef_CinsM_W = Nothing
		m_Preco_CInsM_W = Nothing
		m_UsrCad_CinsM_W = Nothing
		m_DataCad_CInsM_W = Nothing
		m_UsrAlt_CInsM_W = Nothing
		m_DataAlt_CInsM_W = Nothing
		m_Anexos_CInsM_W = Nothing
			' Without this call, a read after the reset would register a second entry for the same
			' column, with the earlier entry still on the query.
			Me._entity.Query.FlushAggregateParameters()
			
		End Sub
	
        ''' <summary>
        ''' Holds the clause, not the entity, and reaches the query through _clause._entity on every
        ''' read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Private _clause as AggregateClause
		
		''' <summary>
		''' Every read adds another aggregate to the query. Reading the property twice therefore
		''' adds two entries for the column.
		''' </summary>
		Public ReadOnly Property Empresa_CinsM() As AggregateParameter
			Get
				' Pairs the ColumnNames constant with a new Parameters instance, so the aggregate
				' carries that column's parameter type and size, for example VarChar 5 for
				' Obra_CinsM.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_CinsM, Parameters.Empresa_CinsM)
				' Registration comes before the return, so the query keeps the aggregate even when
				' the caller discards the returned object.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_CinsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_CinsM, Parameters.Obra_CinsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_CInsM, Parameters.Item_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_CInsM, Parameters.Serv_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_CInsM, Parameters.Prod_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_CInsM, Parameters.Contrato_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_CinsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_CinsM, Parameters.Ins_CinsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Coef_CinsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Coef_CinsM, Parameters.Coef_CinsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_CInsM, Parameters.Preco_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_CinsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CinsM, Parameters.UsrCad_CinsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CInsM, Parameters.DataCad_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CInsM, Parameters.UsrAlt_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_CInsM() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CInsM, Parameters.DataAlt_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_CInsM() As AggregateParameter
			Get
				' As with every other tear-off property, nothing is cached here; two reads of
				' Anexos_CInsM add two aggregates.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_CInsM, Parameters.Anexos_CInsM)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		End Class
	
	End Class
	
End Class
