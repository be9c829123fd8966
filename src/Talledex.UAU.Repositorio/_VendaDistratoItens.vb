' Maps the VendaDistratoItens table to an ADO recordset entity. It builds INSERT, UPDATE and
' DELETE commands from a fixed set of nine column parameters, loads rows either all at once or by
' a seven-column primary key, and copies rows to and from VendaDistratoItensInfo objects. Query
' building goes through three lazily created helpers, Where, Aggregate and Joins, which register
' column conditions with the base Query object. The Parameters class supplies parameter names and
' types to the command builders, LoadByPrimaryKey and the tear-off helpers, and the insert builder
' strips the leading @ from those names to get column names. The Info-based methods validate
' first, then delegate to the base class and keep the in-memory recordset in step with deletes.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
'''		Encapsulates the 'VendaDistratoItens' table
''' </summary>
Public MustInherit Class _VendaDistratoItens
	Inherits SqlClientEntity

	''' <summary>
	''' Sets the table name that every SQL builder here reads through QuerySource. It must be in
	''' place before any command or load method runs, and the where tear-off passes it along when
	''' registering conditions.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "VendaDistratoItens"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column. The condition is created through the tear-off on
	''' first read and reused after that, so reading Where.Obra_vdi twice yields one condition, not
	''' two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Tear-off properties are not cached. Each read builds a new equality WhereParameter and
		''' adds it to the entity's query, so reading the same property twice adds two conditions on
		''' that column. Use it directly only when more than one condition per column is wanted.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_vdi() As WhereParameter
				Get
					' The column name and a fresh Parameter from Parameters give the condition its
					' SQL column and type, and each condition is created with the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdi, Parameters.Empresa_vdi, WhereParameter.Operand.Equal)
					' The condition is added to the query under this entity's QuerySource before
					' it is returned to the caller.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdi, Parameters.Obra_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdi, Parameters.NumVend_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdi, Parameters.NumVhist_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_vdi, Parameters.NumProd_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPerson_vdi, Parameters.CodPerson_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMinimo_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMinimo_vdi, Parameters.ValMinimo_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrigido_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCorrigido_vdi, Parameters.ValCorrigido_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVdd_vdi, Parameters.NumVdd_vdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		
		''' <summary>
		''' Lazily creates one tear-off per WhereClause. The tear-off holds no per-column state,
		''' only the link back to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

#End Region	

		''' <summary>
		''' The first read registers the condition through the tear-off and caches it. Later reads
		''' return the cached object without touching the query. After WhereClauseReset, the next
		''' read registers a fresh condition.
		''' </summary>
		Public ReadOnly Property Empresa_vdi() As WhereParameter 
			Get
				If _Empresa_vdi_W Is Nothing Then
					_Empresa_vdi_W = TearOff.Empresa_vdi
				End If
				Return _Empresa_vdi_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdi() As WhereParameter 
			Get
				If _Obra_vdi_W Is Nothing Then
					_Obra_vdi_W = TearOff.Obra_vdi
				End If
				Return _Obra_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdi() As WhereParameter 
			Get
				If _NumVend_vdi_W Is Nothing Then
					_NumVend_vdi_W = TearOff.NumVend_vdi
				End If
				Return _NumVend_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdi() As WhereParameter 
			Get
				If _NumVhist_vdi_W Is Nothing Then
					_NumVhist_vdi_W = TearOff.NumVhist_vdi
				End If
				Return _NumVhist_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumProd_vdi() As WhereParameter 
			Get
				If _NumProd_vdi_W Is Nothing Then
					_NumProd_vdi_W = TearOff.NumProd_vdi
				End If
				Return _NumProd_vdi_W
			End Get
		End Property

		Public ReadOnly Property CodPerson_vdi() As WhereParameter 
			Get
				If _CodPerson_vdi_W Is Nothing Then
					_CodPerson_vdi_W = TearOff.CodPerson_vdi
				End If
				Return _CodPerson_vdi_W
			End Get
		End Property

		Public ReadOnly Property ValMinimo_vdi() As WhereParameter 
			Get
				If _ValMinimo_vdi_W Is Nothing Then
					_ValMinimo_vdi_W = TearOff.ValMinimo_vdi
				End If
				Return _ValMinimo_vdi_W
			End Get
		End Property

		Public ReadOnly Property ValCorrigido_vdi() As WhereParameter 
			Get
				If _ValCorrigido_vdi_W Is Nothing Then
					_ValCorrigido_vdi_W = TearOff.ValCorrigido_vdi
				End If
				Return _ValCorrigido_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdi() As WhereParameter 
			Get
				If _NumVdd_vdi_W Is Nothing Then
					_NumVdd_vdi_W = TearOff.NumVdd_vdi
				End If
				Return _NumVdd_vdi_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means no condition has been registered for that column
		''' since creation or the last reset.
		''' </summary>
		Private _Empresa_vdi_W As WhereParameter = Nothing
		Private _Obra_vdi_W As WhereParameter = Nothing
		Private _NumVend_vdi_W As WhereParameter = Nothing
		Private _NumVhist_vdi_W As WhereParameter = Nothing
		Private _NumProd_vdi_W As WhereParameter = Nothing
		Private _CodPerson_vdi_W As WhereParameter = Nothing
		Private _ValMinimo_vdi_W As WhereParameter = Nothing
		Private _ValCorrigido_vdi_W As WhereParameter = Nothing
		Private _NumVdd_vdi_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides of the state: the cached slots and the query's where list. Clearing
		''' only the slots would leave old conditions in the query. Flushing only the query would
		''' let the properties hand back cached conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_vdi_W = Nothing
		_Obra_vdi_W = Nothing
		_NumVend_vdi_W = Nothing
		_NumVhist_vdi_W = Nothing
		_NumProd_vdi_W = Nothing
		_CodPerson_vdi_W = Nothing
		_ValMinimo_vdi_W = Nothing
		_ValCorrigido_vdi_W = Nothing
		_NumVdd_vdi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created on first read and kept for the entity's lifetime, so conditions built through Where
	''' accumulate across reads until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then 
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: one cached AggregateParameter per column,
	''' registered with the query on first read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-off, every read creates and registers a new AggregateParameter,
		''' here without a QuerySource argument.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdi, Parameters.Empresa_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdi, Parameters.Obra_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdi, Parameters.NumVend_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdi, Parameters.NumVhist_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_vdi, Parameters.NumProd_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPerson_vdi, Parameters.CodPerson_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMinimo_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValMinimo_vdi, Parameters.ValMinimo_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrigido_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCorrigido_vdi, Parameters.ValCorrigido_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVdd_vdi, Parameters.NumVdd_vdi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		
		''' <summary>
		''' One tear-off per AggregateClause, created on first use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

#End Region	

		''' <summary>
		''' The first read registers through the tear-off and caches the result, so repeated reads
		''' add the column to the aggregate list only once.
		''' </summary>
		Public ReadOnly Property Empresa_vdi() As AggregateParameter 
			Get
				If _Empresa_vdi_W Is Nothing Then
					_Empresa_vdi_W = TearOff.Empresa_vdi
				End If
				Return _Empresa_vdi_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdi() As AggregateParameter 
			Get
				If _Obra_vdi_W Is Nothing Then
					_Obra_vdi_W = TearOff.Obra_vdi
				End If
				Return _Obra_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdi() As AggregateParameter 
			Get
				If _NumVend_vdi_W Is Nothing Then
					_NumVend_vdi_W = TearOff.NumVend_vdi
				End If
				Return _NumVend_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdi() As AggregateParameter 
			Get
				If _NumVhist_vdi_W Is Nothing Then
					_NumVhist_vdi_W = TearOff.NumVhist_vdi
				End If
				Return _NumVhist_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumProd_vdi() As AggregateParameter 
			Get
				If _NumProd_vdi_W Is Nothing Then
					_NumProd_vdi_W = TearOff.NumProd_vdi
				End If
				Return _NumProd_vdi_W
			End Get
		End Property

		Public ReadOnly Property CodPerson_vdi() As AggregateParameter 
			Get
				If _CodPerson_vdi_W Is Nothing Then
					_CodPerson_vdi_W = TearOff.CodPerson_vdi
				End If
				Return _CodPerson_vdi_W
			End Get
		End Property

		Public ReadOnly Property ValMinimo_vdi() As AggregateParameter 
			Get
				If _ValMinimo_vdi_W Is Nothing Then
					_ValMinimo_vdi_W = TearOff.ValMinimo_vdi
				End If
				Return _ValMinimo_vdi_W
			End Get
		End Property

		Public ReadOnly Property ValCorrigido_vdi() As AggregateParameter 
			Get
				If _ValCorrigido_vdi_W Is Nothing Then
					_ValCorrigido_vdi_W = TearOff.ValCorrigido_vdi
				End If
				Return _ValCorrigido_vdi_W
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdi() As AggregateParameter 
			Get
				If _NumVdd_vdi_W Is Nothing Then
					_NumVdd_vdi_W = TearOff.NumVdd_vdi
				End If
				Return _NumVdd_vdi_W
			End Get
		End Property

		Private _Empresa_vdi_W As AggregateParameter = Nothing
		Private _Obra_vdi_W As AggregateParameter = Nothing
		Private _NumVend_vdi_W As AggregateParameter = Nothing
		Private _NumVhist_vdi_W As AggregateParameter = Nothing
		Private _NumProd_vdi_W As AggregateParameter = Nothing
		Private _CodPerson_vdi_W As AggregateParameter = Nothing
		Private _ValMinimo_vdi_W As AggregateParameter = Nothing
		Private _ValCorrigido_vdi_W As AggregateParameter = Nothing
		Private _NumVdd_vdi_W As AggregateParameter = Nothing

		''' <summary>
		''' The same two-sided reset as WhereClauseReset: cached slots are cleared and the query's
		''' aggregate parameters are flushed, so the two never disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_vdi_W = Nothing
		_Obra_vdi_W = Nothing
		_NumVend_vdi_W = Nothing
		_NumVhist_vdi_W = Nothing
		_NumProd_vdi_W = Nothing
		_CodPerson_vdi_W = Nothing
		_ValMinimo_vdi_W = Nothing
		_ValCorrigido_vdi_W = Nothing
		_NumVdd_vdi_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created on first read and kept for the entity's lifetime, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing	
#End Region	

	''' <summary>
	''' Builds a parameterized INSERT covering every column appended by CreateParameters, in that
	''' order. With the nine parameters it yields INSERT INTO [VendaDistratoItens]
	''' ([Empresa_vdi],[Obra_vdi],...,[NumVdd_vdi]) VALUES (?,?,?,?,?,?,?,?,?), with positional
	''' placeholders matching parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim Sql As New StringBuilder
		Dim values As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		' Appends one bracketed column and one ? per parameter, so the two lists always have the
		' same count.
		For Each p As Parameter In cmd.Parameters
			Sql.Append("[")
			' The column name comes from the parameter name with @ removed; for example,
			' "@Obra_vdi" becomes [Obra_vdi]. Renaming a parameter therefore changes the column
			' written.
			Sql.Append(p.Name.Replace("@", ""))
			Sql.Append("],")
			values.Append("?,")
		Next					
	
		' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
		' parameter, which CreateParameters supplies nine times over.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Sql.ToString(0, Sql.Length - 1), values.ToString(0, values.Length - 1))					
			
		Return cmd
	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert; the base class builds the UPDATE text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Only the seven key parameters are appended, in table column order, leaving out ValMinimo_vdi
	''' and ValCorrigido_vdi. The command text is the declaration text built from those parameters,
	''' followed by the DELETE with the base class's primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass
		
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(Parameters.Empresa_vdi)
		cmd.Parameters.Append(Parameters.Obra_vdi)
		cmd.Parameters.Append(Parameters.NumVend_vdi)
		cmd.Parameters.Append(Parameters.NumVhist_vdi)
		cmd.Parameters.Append(Parameters.NumProd_vdi)
		cmd.Parameters.Append(Parameters.CodPerson_vdi)
		cmd.Parameters.Append(Parameters.NumVdd_vdi)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' += appends to the declaration prefix instead of replacing it.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Fixed column order shared by insert and update; the insert column list and placeholder
	''' positions follow it. Adding a column means adding it here as well as in Parameters,
	''' ColumnNames, the typed properties and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_vdi)
		cmd.Parameters.Append(Parameters.Obra_vdi)
		cmd.Parameters.Append(Parameters.NumVend_vdi)
		cmd.Parameters.Append(Parameters.NumVhist_vdi)
		cmd.Parameters.Append(Parameters.NumProd_vdi)
		cmd.Parameters.Append(Parameters.CodPerson_vdi)
		cmd.Parameters.Append(Parameters.ValMinimo_vdi)
		cmd.Parameters.Append(Parameters.ValCorrigido_vdi)
		cmd.Parameters.Append(Parameters.NumVdd_vdi)
	End Sub
	
	''' <summary>
	''' Lists the seven key columns in alphabetical order, which is also the argument order of
	''' LoadByPrimaryKey and Delete. The two Val columns are not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodPerson_vdi", "Empresa_vdi", "NumProd_vdi", "NumVdd_vdi", "NumVend_vdi", "NumVhist_vdi", "Obra_vdi"}
	End Function
	
	''' <summary>
	''' Rewinds, then steps forward to the zero-based row Index. An Index of 0 or below stays on the
	''' first row. An Index equal to or above RowCount takes RowCount - 1 steps and ends on the last
	''' row. With RowCount 3, Index 2 takes two steps to the third row, and Index 5 takes two steps
	''' to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' With RowCount 0, any Index of 0 or more lands here: Rewind runs and the loop range 0 To
		' -2 is empty, so no MoveNext is attempted.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		
		MyBase.Rewind()
		
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
			
	End Sub
	
#Region "VendaDistratoItensColumnNames Class With COM Support"

	''' <summary>
	''' COM-visible counterpart of ColumnNames. It returns the same literals through instance
	''' properties and is reached through ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class VendaDistratoItensColumnNames

#Region "ICOMVendaDistratoItensColumnNames Members"
	
		Public ReadOnly Property Empresa_vdi() As String
			Get
				Return "Empresa_vdi"
			End Get
		End Property
	
		Public ReadOnly Property Obra_vdi() As String
			Get
				Return "Obra_vdi"
			End Get
		End Property
	
		Public ReadOnly Property NumVend_vdi() As String
			Get
				Return "NumVend_vdi"
			End Get
		End Property
	
		Public ReadOnly Property NumVhist_vdi() As String
			Get
				Return "NumVhist_vdi"
			End Get
		End Property
	
		Public ReadOnly Property NumProd_vdi() As String
			Get
				Return "NumProd_vdi"
			End Get
		End Property
	
		Public ReadOnly Property CodPerson_vdi() As String
			Get
				Return "CodPerson_vdi"
			End Get
		End Property
	
		Public ReadOnly Property ValMinimo_vdi() As String
			Get
				Return "ValMinimo_vdi"
			End Get
		End Property
	
		Public ReadOnly Property ValCorrigido_vdi() As String
			Get
				Return "ValCorrigido_vdi"
			End Get
		End Property
	
		Public ReadOnly Property NumVdd_vdi() As String
			Get
				Return "NumVdd_vdi"
			End Get
		End Property
	
#End Region	
	End Class
#End Region	

	''' <summary>
	''' Forwards to the base; the Info overload further down also reaches MyBase.AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row with no parameters. paramList stays Nothing, and the table name is appended
	''' without brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim paramList As ListDictionary = Nothing
	
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Arguments arrive in the alphabetical key order of GetPrimaryKeyFields, while paramList is
	''' filled in table column order. The method returns whatever LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPerson_vdi As Int32, ByVal Empresa_vdi As Int16, ByVal NumProd_vdi As Int32, ByVal NumVdd_vdi As Int32, ByVal NumVend_vdi As Int32, ByVal NumVhist_vdi As Int32, ByVal Obra_vdi As String) As Boolean

		Dim paramList As New ListDictionary()
		Dim strWhere As String = ""

		paramList.Add(Parameters.Empresa_vdi, Empresa_vdi)
		paramList.Add(Parameters.Obra_vdi, Obra_vdi)
		paramList.Add(Parameters.NumVend_vdi, NumVend_vdi)
		paramList.Add(Parameters.NumVhist_vdi, NumVhist_vdi)
		paramList.Add(Parameters.NumProd_vdi, NumProd_vdi)
		paramList.Add(Parameters.CodPerson_vdi, CodPerson_vdi)
		paramList.Add(Parameters.NumVdd_vdi, NumVdd_vdi)
		
		' The declaration prefix is built from the seven key entries, and the SELECT text follows
		' it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' strWhere is still empty here, so the text ends at "WHERE ". The key predicate is
		' assigned on the next line and joined on in the LoadFromSql call; moving the assignment
		' above this line would append the predicate twice.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily creates one column-names object per entity and returns it on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaDistratoItensColumnNames
		If Me._columndNamesCOM Is Nothing Then
			Me._columndNamesCOM = New VendaDistratoItensColumnNames
		End If

		Return Me._columndNamesCOM
	End Function
	
	Private _columndNamesCOM As VendaDistratoItensColumnNames
	
#Region "ColumnNames Class Without COM Support"

	''' <summary>
	''' 	Column names
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Empresa_vdi Column Name constant
		''' </summary>
		Public Const Empresa_vdi As String = "Empresa_vdi"
		''' <summary>
		''' Obra_vdi Column Name constant
		''' </summary>
		Public Const Obra_vdi As String = "Obra_vdi"
		''' <summary>
		''' NumVend_vdi Column Name constant
		''' </summary>
		Public Const NumVend_vdi As String = "NumVend_vdi"
		''' <summary>
		''' NumVhist_vdi Column Name constant
		''' </summary>
		Public Const NumVhist_vdi As String = "NumVhist_vdi"
		''' <summary>
		''' NumProd_vdi Column Name constant
		''' </summary>
		Public Const NumProd_vdi As String = "NumProd_vdi"
		''' <summary>
		''' CodPerson_vdi Column Name constant
		''' </summary>
		Public Const CodPerson_vdi As String = "CodPerson_vdi"
		''' <summary>
		''' ValMinimo_vdi Column Name constant
		''' </summary>
		Public Const ValMinimo_vdi As String = "ValMinimo_vdi"
		''' <summary>
		''' ValCorrigido_vdi Column Name constant
		''' </summary>
		Public Const ValCorrigido_vdi As String = "ValCorrigido_vdi"
		''' <summary>
		''' NumVdd_vdi Column Name constant
		''' </summary>
		Public Const NumVdd_vdi As String = "NumVdd_vdi"

	End Class
#End Region	

#Region "Parameters Class With Parameters Support"
	''' <summary>
	''' Each shared property builds a new Parameter on every read, so commands, paramList entries
	''' and tear-offs each get their own parameter object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_vdi As Parameter
			Get
				' The integer-typed parameters pass 0 as the size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_vdi As Parameter
			Get
				' Obra_vdi is the only text column, declared VarChar with size 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdi", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVend_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdi", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVhist_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdi", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProd_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProd_vdi", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPerson_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPerson_vdi", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValMinimo_vdi As Parameter
			Get
				' The two value columns use the ADO double type and pass 18 and 6 as extra
				' arguments, unlike the SqlDbType columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ValMinimo_vdi", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCorrigido_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCorrigido_vdi", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVdd_vdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVdd_vdi", SqlDbType.Int, 0)
			End Get
		End Property
		
	End Class
#End Region	
	
#Region "Properties" 
	''' <summary>
	''' The typed accessors read and write the current recordset row through the base class.
	''' GetField receives both the MyFields slot and the column name. Empresa_vdi is the only Int16
	''' column, matching the Int16 key argument of LoadByPrimaryKey and Delete.
	''' </summary>
	Public Overridable Property [Empresa_vdi] As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me._fields.Empresa_vdi, ColumnNames.Empresa_vdi))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me._fields.Empresa_vdi, ColumnNames.Empresa_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [Obra_vdi] As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me._fields.Obra_vdi, ColumnNames.Obra_vdi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me._fields.Obra_vdi, ColumnNames.Obra_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [NumVend_vdi] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me._fields.NumVend_vdi, ColumnNames.NumVend_vdi))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me._fields.NumVend_vdi, ColumnNames.NumVend_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [NumVhist_vdi] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me._fields.NumVhist_vdi, ColumnNames.NumVhist_vdi))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me._fields.NumVhist_vdi, ColumnNames.NumVhist_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [NumProd_vdi] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me._fields.NumProd_vdi, ColumnNames.NumProd_vdi))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me._fields.NumProd_vdi, ColumnNames.NumProd_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [CodPerson_vdi] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me._fields.CodPerson_vdi, ColumnNames.CodPerson_vdi))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me._fields.CodPerson_vdi, ColumnNames.CodPerson_vdi), Value)
		End Set
	End Property
	
	''' <summary>
	''' The Double properties pair with the adDouble parameters declared for the same columns.
	''' </summary>
	Public Overridable Property [ValMinimo_vdi] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me._fields.ValMinimo_vdi, ColumnNames.ValMinimo_vdi))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me._fields.ValMinimo_vdi, ColumnNames.ValMinimo_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [ValCorrigido_vdi] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me._fields.ValCorrigido_vdi, ColumnNames.ValCorrigido_vdi))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me._fields.ValCorrigido_vdi, ColumnNames.ValCorrigido_vdi), Value)
		End Set
	End Property
	
	Public Overridable Property [NumVdd_vdi] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me._fields.NumVdd_vdi, ColumnNames.NumVdd_vdi))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me._fields.NumVdd_vdi, ColumnNames.NumVdd_vdi), Value)
		End Set
	End Property
	

#Region "String Property Wrappers" 

	''' <summary>
	''' The string wrappers map a null column to String.Empty on read, and String.Empty to a null
	''' column on write. Because VB's = treats Nothing as an empty string, assigning Nothing also
	''' nulls the column. Any other text is converted through the base class and stored via the
	''' typed property.
	''' </summary>
	Public Overridable Property s_Empresa_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Empresa_vdi), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me._fields.Empresa_vdi, ColumnNames.Empresa_vdi)))
		End Get
		Set(ByVal value As String)
			' For example, s_Empresa_vdi = "12" stores 12 through Empresa_vdi, while s_Empresa_vdi
			' = "" sets the column to null, and reading it back then gives "".
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_vdi)
			Else
				Me.Empresa_vdi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Obra_vdi), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me._fields.Obra_vdi, ColumnNames.Obra_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_vdi)
			Else
				' Writing through Obra_vdi sends string values down the same path as typed writes.
				Me.Obra_vdi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NumVend_vdi), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.NumVend_vdi, ColumnNames.NumVend_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_vdi)
			Else
				Me.NumVend_vdi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NumVhist_vdi), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.NumVhist_vdi, ColumnNames.NumVhist_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVhist_vdi)
			Else
				Me.NumVhist_vdi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProd_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NumProd_vdi), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.NumProd_vdi, ColumnNames.NumProd_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProd_vdi)
			Else
				Me.NumProd_vdi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPerson_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.CodPerson_vdi), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.CodPerson_vdi, ColumnNames.CodPerson_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodPerson_vdi)
			Else
				Me.CodPerson_vdi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValMinimo_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.ValMinimo_vdi), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me._fields.ValMinimo_vdi, ColumnNames.ValMinimo_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValMinimo_vdi)
			Else
				Me.ValMinimo_vdi = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCorrigido_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.ValCorrigido_vdi), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me._fields.ValCorrigido_vdi, ColumnNames.ValCorrigido_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValCorrigido_vdi)
			Else
				Me.ValCorrigido_vdi = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVdd_vdi As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NumVdd_vdi), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.NumVdd_vdi, ColumnNames.NumVdd_vdi)))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVdd_vdi)
			Else
				Me.NumVdd_vdi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region	

#End Region	

#Region "Fields Struct"
	''' <summary>
	''' One instance per entity; every typed property passes its Field slot to GetField.
	''' </summary>
	Private _fields As New MyFields()
	Private Class MyFields
	
		Public Property Empresa_vdi As Field
		Public Property Obra_vdi As Field
		Public Property NumVend_vdi As Field
		Public Property NumVhist_vdi As Field
		Public Property NumProd_vdi As Field
		Public Property CodPerson_vdi As Field
		Public Property ValMinimo_vdi As Field
		Public Property ValCorrigido_vdi As Field
		Public Property NumVdd_vdi As Field
	End Class
#End Region	

#Region "Join Sub Classes"	

	''' <summary>
	''' Wraps one joined table's JoinParameter. It exposes per-column join conditions on this table,
	''' plus helpers to add arbitrary conditions and result columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Unlike the where tear-off, these properties look the column up in JoinConditions first.
		''' They create and add a condition only when none exists, so repeated reads return the same
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			
			Public ReadOnly Property Empresa_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_vdi") Then
						where = Me._clause.JoinConditions("Empresa_vdi")
					Else
						' The ContainsKey lookup above uses the same bare column name passed here
						' as the first argument. The last argument carries this table's name.
						where = New JoinCondition("Empresa_vdi", Parameters.Empresa_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_vdi") Then
						where = Me._clause.JoinConditions("Obra_vdi")
					Else
						where = New JoinCondition("Obra_vdi", Parameters.Obra_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVend_vdi") Then
						where = Me._clause.JoinConditions("NumVend_vdi")
					Else
						where = New JoinCondition("NumVend_vdi", Parameters.NumVend_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVhist_vdi") Then
						where = Me._clause.JoinConditions("NumVhist_vdi")
					Else
						where = New JoinCondition("NumVhist_vdi", Parameters.NumVhist_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumProd_vdi") Then
						where = Me._clause.JoinConditions("NumProd_vdi")
					Else
						where = New JoinCondition("NumProd_vdi", Parameters.NumProd_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodPerson_vdi") Then
						where = Me._clause.JoinConditions("CodPerson_vdi")
					Else
						where = New JoinCondition("CodPerson_vdi", Parameters.CodPerson_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMinimo_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValMinimo_vdi") Then
						where = Me._clause.JoinConditions("ValMinimo_vdi")
					Else
						where = New JoinCondition("ValMinimo_vdi", Parameters.ValMinimo_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrigido_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValCorrigido_vdi") Then
						where = Me._clause.JoinConditions("ValCorrigido_vdi")
					Else
						where = New JoinCondition("ValCorrigido_vdi", Parameters.ValCorrigido_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVdd_vdi") Then
						where = Me._clause.JoinConditions("NumVdd_vdi")
					Else
						where = New JoinCondition("NumVdd_vdi", Parameters.NumVdd_vdi, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoItens")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' The JoinParameter comes from the JoinsProxy indexer. Conditions live in it, not in this
		''' wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Forwards to the joined table's result-column list; ClearResultColumn below empties that
		''' same list.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared condition dictionary and this wrapper's cached slots together.
		''' Clearing only the dictionary would let the column properties return conditions no longer
		''' in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_vdi_J = Nothing
			Me._Obra_vdi_J = Nothing
			Me._NumVend_vdi_J = Nothing
			Me._NumVhist_vdi_J = Nothing
			Me._NumProd_vdi_J = Nothing
			Me._CodPerson_vdi_J = Nothing
			Me._ValMinimo_vdi_J = Nothing
			Me._ValCorrigido_vdi_J = Nothing
			Me._NumVdd_vdi_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim responseJoinClause As JoinCondition
			Dim fieldName As String
			If FromJoinClause Is Nothing Then
				fieldName = ColumnParameter.Name.Replace("@", "")
			Else
				fieldName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(fieldName) Then
				responseJoinClause = Me._joinparameter.JoinConditions(fieldName)
			Else
				' Passes Nothing where the column tear-offs pass the table name.
				responseJoinClause = New JoinCondition(fieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(responseJoinClause)
			End If
			Return responseJoinClause
		End Function

		''' <summary>
		''' Cached per wrapper. JoinsProxy builds a new wrapper on each indexer read, so this cache
		''' lasts only while the caller keeps the wrapper, while the condition itself stays in
		''' JoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_vdi() As JoinCondition 
			Get
				If _Empresa_vdi_J Is Nothing Then
					_Empresa_vdi_J = TearOff.Empresa_vdi
				End If
				Return _Empresa_vdi_J
			End Get
		End Property

		Public ReadOnly Property Obra_vdi() As JoinCondition 
			Get
				If _Obra_vdi_J Is Nothing Then
					_Obra_vdi_J = TearOff.Obra_vdi
				End If
				Return _Obra_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vdi() As JoinCondition 
			Get
				If _NumVend_vdi_J Is Nothing Then
					_NumVend_vdi_J = TearOff.NumVend_vdi
				End If
				Return _NumVend_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdi() As JoinCondition 
			Get
				If _NumVhist_vdi_J Is Nothing Then
					_NumVhist_vdi_J = TearOff.NumVhist_vdi
				End If
				Return _NumVhist_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumProd_vdi() As JoinCondition 
			Get
				If _NumProd_vdi_J Is Nothing Then
					_NumProd_vdi_J = TearOff.NumProd_vdi
				End If
				Return _NumProd_vdi_J
			End Get
		End Property

		Public ReadOnly Property CodPerson_vdi() As JoinCondition 
			Get
				If _CodPerson_vdi_J Is Nothing Then
					_CodPerson_vdi_J = TearOff.CodPerson_vdi
				End If
				Return _CodPerson_vdi_J
			End Get
		End Property

		Public ReadOnly Property ValMinimo_vdi() As JoinCondition 
			Get
				If _ValMinimo_vdi_J Is Nothing Then
					_ValMinimo_vdi_J = TearOff.ValMinimo_vdi
				End If
				Return _ValMinimo_vdi_J
			End Get
		End Property

		Public ReadOnly Property ValCorrigido_vdi() As JoinCondition 
			Get
				If _ValCorrigido_vdi_J Is Nothing Then
					_ValCorrigido_vdi_J = TearOff.ValCorrigido_vdi
				End If
				Return _ValCorrigido_vdi_J
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdi() As JoinCondition 
			Get
				If _NumVdd_vdi_J Is Nothing Then
					_NumVdd_vdi_J = TearOff.NumVdd_vdi
				End If
				Return _NumVdd_vdi_J
			End Get
		End Property


		Private _Empresa_vdi_J As JoinCondition = Nothing
		Private _Obra_vdi_J As JoinCondition = Nothing
		Private _NumVend_vdi_J As JoinCondition = Nothing
		Private _NumVhist_vdi_J As JoinCondition = Nothing
		Private _NumProd_vdi_J As JoinCondition = Nothing
		Private _CodPerson_vdi_J As JoinCondition = Nothing
		Private _ValMinimo_vdi_J As JoinCondition = Nothing
		Private _ValCorrigido_vdi_J As JoinCondition = Nothing
		Private _NumVdd_vdi_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Wraps the base join list so that lookups by alias return typed JoinClause objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, and otherwise a new JoinClause around the stored
		''' JoinParameter. Callers must check for Nothing before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim joinClause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					joinClause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					joinClause = Nothing
				End If
				Return joinClause
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first read and handed to the query once through SetJoins, so the query and this
	''' property share the same list afterwards.
	''' </summary>
	Public Overloads ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

#End Region	

#Region "Data Validation"	
	''' <summary>
	''' Validation entry point shared by AddNew, Insert and Alter. It runs the not-null check and
	''' rethrows with a bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objVendaDistratoItensInfo As VendaDistratoItensInfo)

		Try
			ValidaDadosNotNull(objVendaDistratoItensInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(CodPerson_vdi As Int32, Empresa_vdi As Int16, NumProd_vdi As Int32, NumVdd_vdi As Int32, NumVend_vdi As Int32, NumVhist_vdi As Int32, Obra_vdi As String)

	End Sub

	''' <summary>
	''' Collects the names of checked columns that are Nothing into a comma-terminated list and
	''' throws once at the end. Only Obra_vdi is checked; for example, Obra_vdi Nothing leads to
	''' ExceptionValoresInvalidos("", "Obra_vdi,").
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendaDistratoItensInfo As VendaDistratoItensInfo)

	Dim ValorNullo As String = ""

		Try


			If objVendaDistratoItensInfo.Obra_vdi Is Nothing Then
				ValorNullo &= "Obra_vdi," 
			End If

			If Not ValorNullo = "" Then
				Throw New ExceptionValoresInvalidos("", ValorNullo)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Funções de Banco de Dados"	

	''' <summary>
	''' Validates, then positions on a row and writes all nine columns from the Info into it. With
	''' rows loaded, a row matching the Info's key is overwritten in place. With no match, or an
	''' empty recordset, a new row is added first.
	''' </summary>
	Public Overloads Sub AddNew(objVendaDistratoItensInfo As VendaDistratoItensInfo)

		Try
			ValidaDados(objVendaDistratoItensInfo)

			' FindByPrimaryKey is tried only when rows exist; an empty recordset goes straight to
			' a new row.
			If MyBase.RowCount <> 0 Then 
				MyBase.FindByPrimaryKey(objVendaDistratoItensInfo)
				' EOF after the search means no row matched, so a new one is added. Otherwise the
				' matched row stays current and is overwritten below.
				If Me.DefaultView.EOF Then MyBase.AddNew() 	
			Else 
				MyBase.AddNew()
			End If 
			
			Me.Empresa_vdi = objVendaDistratoItensInfo.Empresa_vdi
			Me.Obra_vdi = objVendaDistratoItensInfo.Obra_vdi
			Me.NumVend_vdi = objVendaDistratoItensInfo.NumVend_vdi
			Me.NumVhist_vdi = objVendaDistratoItensInfo.NumVhist_vdi
			Me.NumProd_vdi = objVendaDistratoItensInfo.NumProd_vdi
			Me.CodPerson_vdi = objVendaDistratoItensInfo.CodPerson_vdi
			Me.ValMinimo_vdi = objVendaDistratoItensInfo.ValMinimo_vdi
			Me.ValCorrigido_vdi = objVendaDistratoItensInfo.ValCorrigido_vdi
			Me.NumVdd_vdi = objVendaDistratoItensInfo.NumVdd_vdi

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then hands the whole Info to the base Insert.
	''' </summary>
	Public Sub Insert(objVendaDistratoItensInfo As VendaDistratoItensInfo) 

		Try
			ValidaDados(objVendaDistratoItensInfo)
			MyBase.Insert(objVendaDistratoItensInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same validate-then-delegate pattern, applied to updates through the base Alter.
	''' </summary>
	Public Sub Alter(objVendaDistratoItensInfo As VendaDistratoItensInfo)

		Try
			ValidaDados(objVendaDistratoItensInfo)
			MyBase.Alter(objVendaDistratoItensInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info holding only the seven key columns and routes it through the Info overload,
	''' so both overloads share one delete path. The Val fields keep the Info's defaults.
	''' </summary>
	Public Sub Delete(CodPerson_vdi As Int32, Empresa_vdi As Int16, NumProd_vdi As Int32, NumVdd_vdi As Int32, NumVend_vdi As Int32, NumVhist_vdi As Int32, Obra_vdi As String)

		Try
			ValidaDELETE(CodPerson_vdi, Empresa_vdi, NumProd_vdi, NumVdd_vdi, NumVend_vdi, NumVhist_vdi, Obra_vdi)

			Dim objVendaDistratoItensInfo = New VendaDistratoItensInfo()

			objVendaDistratoItensInfo.Empresa_vdi = Empresa_vdi
			objVendaDistratoItensInfo.Obra_vdi = Obra_vdi
			objVendaDistratoItensInfo.NumVend_vdi = NumVend_vdi
			objVendaDistratoItensInfo.NumVhist_vdi = NumVhist_vdi
			objVendaDistratoItensInfo.NumProd_vdi = NumProd_vdi
			objVendaDistratoItensInfo.CodPerson_vdi = CodPerson_vdi
			objVendaDistratoItensInfo.NumVdd_vdi = NumVdd_vdi

			Delete(objVendaDistratoItensInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes by key through the base class. Then, if rows are loaded, it removes the matching row
	''' from the in-memory recordset too, saving and restoring position and filter around the
	''' search.
	''' </summary>
	Public Sub Delete(objVendaDistratoItensInfo As VendaDistratoItensInfo)

		Dim objVendaDistratoItens As New VendaDistratoItens()

		Try
			ValidaDELETE(objVendaDistratoItensInfo.CodPerson_vdi, objVendaDistratoItensInfo.Empresa_vdi, objVendaDistratoItensInfo.NumProd_vdi, objVendaDistratoItensInfo.NumVdd_vdi, objVendaDistratoItensInfo.NumVend_vdi, objVendaDistratoItensInfo.NumVhist_vdi, objVendaDistratoItensInfo.Obra_vdi)

			' The base delete runs first, whatever the RowCount; the in-memory cleanup below
			' depends only on rows being loaded.
			MyBase.Delete(objVendaDistratoItensInfo)

			If MyBase.RowCount <> 0 Then
				'armazena a Posição e o Where 
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate key-only Info is used for the lookup.
				Dim objVendaDistratoItensInfoKey = New VendaDistratoItensInfo()

				objVendaDistratoItensInfoKey.Empresa_vdi = objVendaDistratoItensInfo.Empresa_vdi
				objVendaDistratoItensInfoKey.Obra_vdi = objVendaDistratoItensInfo.Obra_vdi
				objVendaDistratoItensInfoKey.NumVend_vdi = objVendaDistratoItensInfo.NumVend_vdi
				objVendaDistratoItensInfoKey.NumVhist_vdi = objVendaDistratoItensInfo.NumVhist_vdi
				objVendaDistratoItensInfoKey.NumProd_vdi = objVendaDistratoItensInfo.NumProd_vdi
				objVendaDistratoItensInfoKey.CodPerson_vdi = objVendaDistratoItensInfo.CodPerson_vdi
				objVendaDistratoItensInfoKey.NumVdd_vdi = objVendaDistratoItensInfo.NumVdd_vdi
				' Moves the recordset onto the deleted key, which is why position and filter were
				' saved just before.
				MyBase.FindByPrimaryKey(objVendaDistratoItensInfoKey)
				' If the key is not among the loaded rows, nothing in memory changes; the base
				' delete above has run either way.
				If Not Me.DefaultView.EOF Then 
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 		
					'Apos a exclusão do registro é obrigatório que não existam registros na memória do recordset com dados 
					'exculidos, para isso é necessário fazer um AcceptChanges
					Me.AcceptChanges(AffectEnum.adAffectCurrent) 
				End If 

				'Restaura a Posição e o Filtro
				MyBase.RestaurarPosicaoFiltro()
			End If		

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row's nine columns into a new Info through the typed properties.
	''' </summary>
	Public Function GetInfoData() As VendaDistratoItensInfo

		Dim objInfo As VendaDistratoItensInfo = New VendaDistratoItensInfo()

		' EOF or BOF is true when the recordset has no current row. In that case the returned
		' object keeps its default values.
		If (Not DefaultView.EOF AndAlso Not DefaultView.BOF) Then 

			objInfo.Empresa_vdi = Me.Empresa_vdi
			objInfo.Obra_vdi = Me.Obra_vdi
			objInfo.NumVend_vdi = Me.NumVend_vdi
			objInfo.NumVhist_vdi = Me.NumVhist_vdi
			objInfo.NumProd_vdi = Me.NumProd_vdi
			objInfo.CodPerson_vdi = Me.CodPerson_vdi
			objInfo.ValMinimo_vdi = Me.ValMinimo_vdi
			objInfo.ValCorrigido_vdi = Me.ValCorrigido_vdi
			objInfo.NumVdd_vdi = Me.NumVdd_vdi

		End If 

		Return objInfo

	End Function


#End Region

End Class
