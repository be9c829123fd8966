' Maps the EstruturaPlanTotal table onto a recordset-backed entity. Typed and string-form
' properties read and write the current row, and LoadAll and LoadByPrimaryKey fill that row set
' from SQL. Insert, update and delete commands draw their positional parameters from the shared
' Parameters factory, so the column order in CreateParameters fixes the INSERT text. The nested
' Where, Aggregate and Joins builders register conditions with the base Query object and cache one
' condition per column until their reset methods clear both the cache and the Query. AddNew,
' Insert and Alter check the string members of an EstruturaPlanTotalInfo before writing, and
' Delete also removes the matching row from the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' Abstract entity base for the EstruturaPlanTotal table. Every SQL string and condition built here
''' takes its table name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _EstruturaPlanTotal
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by every typed
	''' property. In this class the slots are only read.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until Joins is first read. That read creates the proxy and passes it to
	''' Query.SetJoins in the same step.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Built lazily by ColumnNamesCOM and then reused, so every caller of that method on this
	''' entity shares one instance.
	''' </summary>
	Private rr As EstruturaPlanTotalColumnNames

	''' <summary>
	''' QuerySource must be set before any load or command builder runs. LoadAll, LoadByPrimaryKey,
	''' the INSERT and DELETE text and the where tear-offs all read it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EstruturaPlanTotal"
	End Sub

	''' <summary>
	''' Overloads lets this parameterless form sit beside AddNew(EstruturaPlanTotalInfo). It only
	''' forwards to the base.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table. listParams stays Nothing because the statement has no
	''' placeholders, and the Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Binds all seven key values in the order Empresa, Obra, Item, Serv, Prod, Contrato, Sequencia
	''' and loads the rows matching them. The final text is the output of CriaDeclaracaoParametros,
	''' then SELECT * FROM [EstruturaPlanTotal] WHERE, then the condition text returned by
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_ept As Integer, ByVal Empresa_ept As Short, ByVal Item_ept As String, ByVal Obra_ept As String, ByVal Prod_ept As Integer, ByVal Sequencia_ept As String, ByVal Serv_ept As String) As Boolean
		' Keys are Parameter objects from the Parameters factory and values are the method
		' arguments. The same dictionary goes to both CriaDeclaracaoParametros and LoadFromSql, so
		' the declared parameters and the bound values come from one source.
		Dim listParams As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""

		listParams.Add(Parameters.Empresa_ept, Empresa_ept)
		listParams.Add(Parameters.Obra_ept, Obra_ept)
		listParams.Add(Parameters.Item_ept, Item_ept)
		listParams.Add(Parameters.Serv_ept, Serv_ept)
		listParams.Add(Parameters.Prod_ept, Prod_ept)
		listParams.Add(Parameters.Contrato_ept, Contrato_ept)
		listParams.Add(Parameters.Sequencia_ept, Sequencia_ept)

		Dim sql As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		wherePK = MyBase.GetWherePrimaryKey()
		' The key condition is fetched from GetWherePrimaryKey at call time and appended after
		' WHERE just before the query runs.
		Return MyBase.LoadFromSql(sql & wherePK, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns one shared EstruturaPlanTotalColumnNames, built on the first call. The ColumnNames
	''' constants are marked ComVisible(False), while the returned class carries ComClass, so this
	''' instance exposes the same names to COM clients.
	''' </summary>
	Public Function ColumnNamesCOM() As EstruturaPlanTotalColumnNames
		If rr Is Nothing Then
			rr = New EstruturaPlanTotalColumnNames()
		End If
		Return rr
	End Function
		
		#Region "Where Clause"
    ''' <summary>
    ''' Fluent filter builder bound to one entity. Every condition it makes goes into that entity's
    ''' Query under its QuerySource. The column properties cache their WhereParameter, so reading
    ''' the same column twice adds only one condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Set once by the constructor. The nested tear-off reaches it through its back reference
        ''' to register conditions.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Created on first access and kept. The tear-off's only state is its back reference to
        ''' this clause, so one per clause is enough.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
		''' <summary>
		''' Uncached factory. Each property read builds a new equality WhereParameter for its column
		''' and registers it again, so reading TearOff.Obra_ept twice adds two conditions to the
		''' Query. The cached properties on WhereClause avoid that repetition.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
			Public ReadOnly Property Empresa_ept() As WhereParameter
				Get
					' QuerySource is passed with each condition, so every condition built here is
					' attached to this entity's table name. The Parameter comes from a fresh read
					' of Parameters.Empresa_ept.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ept, Parameters.Empresa_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ept() As WhereParameter
				Get
					' Same pattern as Empresa_ept. Each read creates and registers a separate
					' Obra_ept condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ept, Parameters.Obra_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ept, Parameters.Item_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ept, Parameters.Serv_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_ept, Parameters.Prod_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ept, Parameters.Contrato_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_ept, Parameters.Sequencia_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_ept() As WhereParameter
				Get
					' Non-key columns such as CodItem_ept get the same equality condition as the
					' key columns. Nothing in this class treats key and non-key filters
					' differently.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodItem_ept, Parameters.CodItem_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ept, Parameters.Tipo_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_ept() As WhereParameter
				Get
					' Qtde_ept is compared with Equal like every other column. Its Parameter is
					' the one built with DataTypeEnum.adDouble, not a SqlDbType.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ept, Parameters.Qtde_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ept() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ept, Parameters.Anexos_ept, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning WhereClause. Its private _entity is reachable here
			''' because this class is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read asks TearOff for a new condition and keeps it. Later reads return that
		''' same object without touching the Query again, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_ept() As WhereParameter 
			Get
				If _Empresa_ept_W Is Nothing Then
					_Empresa_ept_W = TearOff.Empresa_ept
				End If
				Return _Empresa_ept_W
			End Get
		End Property

		''' <summary>
		''' Cached like Empresa_ept. Calling Where.Obra_ept twice yields one object and one
		''' registered condition.
		''' </summary>
		Public ReadOnly Property Obra_ept() As WhereParameter 
			Get
				If _Obra_ept_W Is Nothing Then
					_Obra_ept_W = TearOff.Obra_ept
				End If
				Return _Obra_ept_W
			End Get
		End Property

		Public ReadOnly Property Item_ept() As WhereParameter 
			Get
				If _Item_ept_W Is Nothing Then
					_Item_ept_W = TearOff.Item_ept
				End If
				Return _Item_ept_W
			End Get
		End Property

		Public ReadOnly Property Serv_ept() As WhereParameter 
			Get
				If _Serv_ept_W Is Nothing Then
					_Serv_ept_W = TearOff.Serv_ept
				End If
				Return _Serv_ept_W
			End Get
		End Property

		Public ReadOnly Property Prod_ept() As WhereParameter 
			Get
				If _Prod_ept_W Is Nothing Then
					_Prod_ept_W = TearOff.Prod_ept
				End If
				Return _Prod_ept_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ept() As WhereParameter 
			Get
				If _Contrato_ept_W Is Nothing Then
					_Contrato_ept_W = TearOff.Contrato_ept
				End If
				Return _Contrato_ept_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_ept() As WhereParameter 
			Get
				If _Sequencia_ept_W Is Nothing Then
					_Sequencia_ept_W = TearOff.Sequencia_ept
				End If
				Return _Sequencia_ept_W
			End Get
		End Property

		''' <summary>
		''' Cached like the key columns. A filter on CodItem_ept therefore appears once in the Query
		''' no matter how often it is read.
		''' </summary>
		Public ReadOnly Property CodItem_ept() As WhereParameter 
			Get
				If _CodItem_ept_W Is Nothing Then
					_CodItem_ept_W = TearOff.CodItem_ept
				End If
				Return _CodItem_ept_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ept() As WhereParameter 
			Get
				If _Tipo_ept_W Is Nothing Then
					_Tipo_ept_W = TearOff.Tipo_ept
				End If
				Return _Tipo_ept_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ept() As WhereParameter 
			Get
				If _Qtde_ept_W Is Nothing Then
					_Qtde_ept_W = TearOff.Qtde_ept
				End If
				Return _Qtde_ept_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ept() As WhereParameter 
			Get
				If _Anexos_ept_W Is Nothing Then
					_Anexos_ept_W = TearOff.Anexos_ept
				End If
				Return _Anexos_ept_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column has no cached condition yet. WhereClauseReset sets every one of
		''' these back to Nothing.
		''' </summary>
		Private _Empresa_ept_W As WhereParameter = Nothing
		Private _Obra_ept_W As WhereParameter = Nothing
		Private _Item_ept_W As WhereParameter = Nothing
		Private _Serv_ept_W As WhereParameter = Nothing
		Private _Prod_ept_W As WhereParameter = Nothing
		Private _Contrato_ept_W As WhereParameter = Nothing
		Private _Sequencia_ept_W As WhereParameter = Nothing
		Private _CodItem_ept_W As WhereParameter = Nothing
		Private _Tipo_ept_W As WhereParameter = Nothing
		Private _Qtde_ept_W As WhereParameter = Nothing
		Private _Anexos_ept_W As WhereParameter = Nothing
    
		''' <summary>
		''' Both the cache and the Query are cleared. Clearing only the cache would leave old
		''' conditions in the Query. Flushing only the Query would leave cached objects that the
		''' next read returns without registering them again, so those filters would silently
		''' vanish.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_ept_W = Nothing
			_Obra_ept_W = Nothing
			_Item_ept_W = Nothing
			_Serv_ept_W = Nothing
			_Prod_ept_W = Nothing
			_Contrato_ept_W = Nothing
			_Sequencia_ept_W = Nothing
			_CodItem_ept_W = Nothing
			_Tipo_ept_W = Nothing
			_Qtde_ept_W = Nothing
			_Anexos_ept_W = Nothing
				' The flush comes after the cache is cleared, so the next column read creates a
				' condition and registers it in the now empty Query.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Created by the TearOff property and never reset, since it holds no per-query state.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, built on first read. Its cached conditions therefore persist
    ''' across calls until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause receives Me, so its conditions always go to this entity's Query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate items. Conditions go to Query.AddAggregateParameter
    ''' without a table name, and AggregateClauseReset flushes them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Built once per AggregateClause. It is reused because it carries only the back reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
		''' <summary>
		''' Uncached: each property read builds and registers a new AggregateParameter, so repeated
		''' reads through TearOff add repeated aggregate items.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Empresa_ept() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand and no QuerySource are supplied, only the
				' column name and its Parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ept, Parameters.Empresa_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ept, Parameters.Obra_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ept, Parameters.Item_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ept, Parameters.Serv_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_ept, Parameters.Prod_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ept, Parameters.Contrato_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_ept, Parameters.Sequencia_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodItem_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_ept, Parameters.CodItem_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ept, Parameters.Tipo_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ept, Parameters.Qtde_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_ept() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ept, Parameters.Anexos_ept)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read creates and registers the aggregate item. Later reads return the cached
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_ept() As AggregateParameter 
			Get
				If _Empresa_ept_W Is Nothing Then
					_Empresa_ept_W = TearOff.Empresa_ept
				End If
				Return _Empresa_ept_W
			End Get
		End Property

		Public ReadOnly Property Obra_ept() As AggregateParameter 
			Get
				If _Obra_ept_W Is Nothing Then
					_Obra_ept_W = TearOff.Obra_ept
				End If
				Return _Obra_ept_W
			End Get
		End Property

		Public ReadOnly Property Item_ept() As AggregateParameter 
			Get
				If _Item_ept_W Is Nothing Then
					_Item_ept_W = TearOff.Item_ept
				End If
				Return _Item_ept_W
			End Get
		End Property

		Public ReadOnly Property Serv_ept() As AggregateParameter 
			Get
				If _Serv_ept_W Is Nothing Then
					_Serv_ept_W = TearOff.Serv_ept
				End If
				Return _Serv_ept_W
			End Get
		End Property

		Public ReadOnly Property Prod_ept() As AggregateParameter 
			Get
				If _Prod_ept_W Is Nothing Then
					_Prod_ept_W = TearOff.Prod_ept
				End If
				Return _Prod_ept_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ept() As AggregateParameter 
			Get
				If _Contrato_ept_W Is Nothing Then
					_Contrato_ept_W = TearOff.Contrato_ept
				End If
				Return _Contrato_ept_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_ept() As AggregateParameter 
			Get
				If _Sequencia_ept_W Is Nothing Then
					_Sequencia_ept_W = TearOff.Sequencia_ept
				End If
				Return _Sequencia_ept_W
			End Get
		End Property

		Public ReadOnly Property CodItem_ept() As AggregateParameter 
			Get
				If _CodItem_ept_W Is Nothing Then
					_CodItem_ept_W = TearOff.CodItem_ept
				End If
				Return _CodItem_ept_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ept() As AggregateParameter 
			Get
				If _Tipo_ept_W Is Nothing Then
					_Tipo_ept_W = TearOff.Tipo_ept
				End If
				Return _Tipo_ept_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ept() As AggregateParameter 
			Get
				If _Qtde_ept_W Is Nothing Then
					_Qtde_ept_W = TearOff.Qtde_ept
				End If
				Return _Qtde_ept_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ept() As AggregateParameter 
			Get
				If _Anexos_ept_W Is Nothing Then
					_Anexos_ept_W = TearOff.Anexos_ept
				End If
				Return _Anexos_ept_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache of aggregate items. Nothing means the item has not been requested since
		''' the last reset.
		''' </summary>
		Private _Empresa_ept_W As AggregateParameter = Nothing
		Private _Obra_ept_W As AggregateParameter = Nothing
		Private _Item_ept_W As AggregateParameter = Nothing
		Private _Serv_ept_W As AggregateParameter = Nothing
		Private _Prod_ept_W As AggregateParameter = Nothing
		Private _Contrato_ept_W As AggregateParameter = Nothing
		Private _Sequencia_ept_W As AggregateParameter = Nothing
		Private _CodItem_ept_W As AggregateParameter = Nothing
		Private _Tipo_ept_W As AggregateParameter = Nothing
		Private _Qtde_ept_W As AggregateParameter = Nothing
		Private _Anexos_ept_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache first and then flushes the Query's aggregate list, for the same reason
		''' as WhereClauseReset: a cached item must never outlive its registration.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ept_W = Nothing
		_Obra_ept_W = Nothing
		_Item_ept_W = Nothing
		_Serv_ept_W = Nothing
		_Prod_ept_W = Nothing
		_Contrato_ept_W = Nothing
		_Sequencia_ept_W = Nothing
		_CodItem_ept_W = Nothing
		_Tipo_ept_W = Nothing
		_Qtde_ept_W = Nothing
		_Anexos_ept_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, built on first read and kept for the entity's lifetime.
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
	''' Builds the column list and the ? placeholders in the same loop over cmd.Parameters, so
	''' column N always pairs with placeholder N. With the eleven parameters from CreateParameters
	''' the text is INSERT INTO [EstruturaPlanTotal] ([Empresa_ept],[Obra_ept],...,[Anexos_ept])
	''' VALUES (?,?,?,?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sqlParam As System.Text.StringBuilder = New System.Text.StringBuilder()

		' adCmdText makes ADO treat CommandText as a SQL statement, which the positional ?
		' placeholders require.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Must run before the loop, because the loop reads the column names back from
		' cmd.Parameters.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			sql.Append("[")
			' Parameter names carry a leading @, as in @Obra_ept. Removing it gives Obra_ept,
			' which matches the ColumnNames constant and so the real column.
			sql.Append(p.Name.Replace("@", ""))
			sql.Append("],")

			sqlParam.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. An empty builder would
		' make that length -1, but CreateParameters always appends eleven entries.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlParam.ToString(0, sqlParam.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' All eleven parameters are appended before GetSQLUpdate runs, because that method receives
	''' cmd.Parameters to build its text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the seven key columns are bound, since the WHERE text from GetWherePrimaryKey is all
	''' the delete needs.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_ept)
		cmd.Parameters.Append(Parameters.Obra_ept)
		cmd.Parameters.Append(Parameters.Item_ept)
		cmd.Parameters.Append(Parameters.Serv_ept)
		cmd.Parameters.Append(Parameters.Prod_ept)
		cmd.Parameters.Append(Parameters.Contrato_ept)
		cmd.Parameters.Append(Parameters.Sequencia_ept)

		' CommandText starts as the text CriaDeclaracaoParametros returns for these seven
		' parameters. The DELETE statement is then appended with &=, so both parts travel in one
		' command.
		cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' QuerySource is wrapped in square brackets so SQL Server reads the table name as an
		' identifier.
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()      
		Return cmd
	End Function


	''' <summary>
	''' Fixes the column order for INSERT and UPDATE: the seven key columns first, in the same order
	''' as the delete command, then CodItem, Tipo, Qtde and Anexos. Reordering these lines reorders
	''' the INSERT column list and its placeholders together.
	''' </summary>
	Private sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.Empresa_ept)
		cmd.Parameters.Append(Parameters.Obra_ept)
		cmd.Parameters.Append(Parameters.Item_ept)
		cmd.Parameters.Append(Parameters.Serv_ept)
		cmd.Parameters.Append(Parameters.Prod_ept)
		cmd.Parameters.Append(Parameters.Contrato_ept)
		cmd.Parameters.Append(Parameters.Sequencia_ept)
		cmd.Parameters.Append(Parameters.CodItem_ept)
		cmd.Parameters.Append(Parameters.Tipo_ept)
		cmd.Parameters.Append(Parameters.Qtde_ept)
		cmd.Parameters.Append(Parameters.Anexos_ept)
	End Sub
	
	''' <summary>
	''' Names the seven key columns, here sorted alphabetically. They are the same seven that
	''' LoadByPrimaryKey, GetDeleteCommand and both Delete overloads bind.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		 return new String() {ColumnNames.Contrato_ept, ColumnNames.Empresa_ept, ColumnNames.Item_ept, ColumnNames.Obra_ept, ColumnNames.Prod_ept, ColumnNames.Sequencia_ept, ColumnNames.Serv_ept}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Example with
	''' 10 rows: Index 0 or -2 gives the first row, Index 3 makes three moves and gives the fourth
	''' row, and Index 10 or more makes nine moves and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With an empty recordset every Index of 0 or more lands here. The loop runs 0 To -2,
		' makes no moves, and only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' SetJoins runs only when the proxy is first created, so the Query keeps pointing at this one
	''' list for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is attached before it is returned, so joins a caller adds to it are
				' already visible to the Query.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Single entry point for checks on an info object, used by AddNew, Insert and Alter. It
	''' forwards to ValidaDadosNotNull and lets any exception pass through unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Try
			ValidaDadosNotNull(objEstruturaPlanTotalInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called with the seven key values by both Delete overloads before anything else runs.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Contrato_ept As Integer, ByVal Empresa_ept As Short, ByVal Item_ept As String, ByVal Obra_ept As String, ByVal Prod_ept As Integer, ByVal Sequencia_ept As String, ByVal Serv_ept As String)
	End Sub

	''' <summary>
	''' Collects every missing string member before throwing, so one exception names all of them.
	''' Example: with Obra_ept and CodItem_ept both Nothing, campos becomes "Obra_ept,CodItem_ept,"
	''' with its trailing comma. Empresa_ept, Prod_ept, Contrato_ept, Tipo_ept, Qtde_ept and
	''' Anexos_ept are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Dim campos As String = ""
		Try
			If objEstruturaPlanTotalInfo.Obra_ept Is Nothing Then
				campos &= "Obra_ept,"
			End If
			If objEstruturaPlanTotalInfo.Item_ept Is Nothing Then
				campos &= "Item_ept,"
			End If
			If objEstruturaPlanTotalInfo.Serv_ept Is Nothing Then
				campos &= "Serv_ept,"
			End If
			If objEstruturaPlanTotalInfo.Sequencia_ept Is Nothing Then
				campos &= "Sequencia_ept,"
			End If
			If objEstruturaPlanTotalInfo.CodItem_ept Is Nothing Then
				campos &= "CodItem_ept,"
			End If
			' An empty campos means every checked member was set, and the method returns normally.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			' Throw with no argument rethrows the caught exception with its original stack trace,
			' so this Try block changes nothing callers see. The same holds for the other Catch
			' blocks in this class.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes the info into the recordset as an upsert. When rows are loaded it first looks for the
	''' same key, adds a new row if the view ends at EOF, and otherwise overwrites the found row in
	''' place. With no rows loaded it always adds.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Try
			ValidaDados(objEstruturaPlanTotalInfo)
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. EOF afterwards is read as "no row with this
				' key", and any other position is the row to overwrite.
				MyBase.FindByPrimaryKey(objEstruturaPlanTotalInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All seven key columns plus CodItem_ept and Tipo_ept are copied without a null check.
			Me.Empresa_ept = objEstruturaPlanTotalInfo.Empresa_ept
			Me.Obra_ept = objEstruturaPlanTotalInfo.Obra_ept
			Me.Item_ept = objEstruturaPlanTotalInfo.Item_ept
			Me.Serv_ept = objEstruturaPlanTotalInfo.Serv_ept
			Me.Prod_ept = objEstruturaPlanTotalInfo.Prod_ept
			Me.Contrato_ept = objEstruturaPlanTotalInfo.Contrato_ept
			Me.Sequencia_ept = objEstruturaPlanTotalInfo.Sequencia_ept
			Me.CodItem_ept = objEstruturaPlanTotalInfo.CodItem_ept
			Me.Tipo_ept = objEstruturaPlanTotalInfo.Tipo_ept
			' Qtde_ept and Anexos_ept follow the info's own null flags. A null there becomes a
			' null column here, not the member's default value.
			If objEstruturaPlanTotalInfo.IsColumnNull(objEstruturaPlanTotalInfo.ColumnNames().Qtde_ept) Then
				MyBase.SetColumnNull(objEstruturaPlanTotalInfo.ColumnNames().Qtde_ept)
			Else
				Me.Qtde_ept = objEstruturaPlanTotalInfo.Qtde_ept
			End If
			If objEstruturaPlanTotalInfo.IsColumnNull(objEstruturaPlanTotalInfo.ColumnNames().Anexos_ept) Then
				MyBase.SetColumnNull(objEstruturaPlanTotalInfo.ColumnNames().Anexos_ept)
			Else
				Me.Anexos_ept = objEstruturaPlanTotalInfo.Anexos_ept
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Insert sees the object. A missing string member raises
	''' ExceptionValoresInvalidos, and the base insert is never called.
	''' </summary>
	Public Overloads Sub Insert(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Try
			ValidaDados(objEstruturaPlanTotalInfo)
			MyBase.Insert(objEstruturaPlanTotalInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: the string members are checked first, and MyBase.Alter runs only if
	''' they pass.
	''' </summary>
	Public Overloads Sub Alter(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Try
			ValidaDados(objEstruturaPlanTotalInfo)
			MyBase.Alter(objEstruturaPlanTotalInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the seven keys in a fresh info object and hands it to the info overload. Non-key
	''' members of that object are left unset.
	''' </summary>
	Public Overloads Sub Delete(ByVal Contrato_ept As Integer, ByVal Empresa_ept As Short, ByVal Item_ept As String, ByVal Obra_ept As String, ByVal Prod_ept As Integer, ByVal Sequencia_ept As String, ByVal Serv_ept As String)
		Try
			ValidaDELETE(Contrato_ept, Empresa_ept, Item_ept, Obra_ept, Prod_ept, Sequencia_ept, Serv_ept)
			Dim objInfo As EstruturaPlanTotalInfo = New EstruturaPlanTotalInfo()
			objInfo.Empresa_ept = Empresa_ept
			objInfo.Obra_ept = Obra_ept
			objInfo.Item_ept = Item_ept
			objInfo.Serv_ept = Serv_ept
			objInfo.Prod_ept = Prod_ept
			objInfo.Contrato_ept = Contrato_ept
			objInfo.Sequencia_ept = Sequencia_ept
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After MyBase.Delete, the loaded recordset is searched for the same key, and the matching row
	''' is removed and accepted locally, so the in-memory rows agree with the delete.
	''' ArmazenarPosicaoEFiltro before the search and RestaurarPosicaoFiltro after it bracket the
	''' lookup.
	''' </summary>
	Public Overloads Sub Delete(ByVal objEstruturaPlanTotalInfo As EstruturaPlanTotalInfo)
		Dim objEstruturaPlanTotal As New EstruturaPlanTotal()
		Try
			ValidaDELETE(objEstruturaPlanTotalInfo.Contrato_ept, objEstruturaPlanTotalInfo.Empresa_ept, objEstruturaPlanTotalInfo.Item_ept, objEstruturaPlanTotalInfo.Obra_ept, objEstruturaPlanTotalInfo.Prod_ept, objEstruturaPlanTotalInfo.Sequencia_ept, objEstruturaPlanTotalInfo.Serv_ept)
			MyBase.Delete(objEstruturaPlanTotalInfo)
			' With no rows loaded there is nothing to keep in step, so the local search is
			' skipped.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' The probe object carries only the seven key values copied from the argument.
				Dim objInfo As EstruturaPlanTotalInfo = New EstruturaPlanTotalInfo()
				objInfo.Empresa_ept = objEstruturaPlanTotalInfo.Empresa_ept
				objInfo.Obra_ept = objEstruturaPlanTotalInfo.Obra_ept
				objInfo.Item_ept = objEstruturaPlanTotalInfo.Item_ept
				objInfo.Serv_ept = objEstruturaPlanTotalInfo.Serv_ept
				objInfo.Prod_ept = objEstruturaPlanTotalInfo.Prod_ept
				objInfo.Contrato_ept = objEstruturaPlanTotalInfo.Contrato_ept
				objInfo.Sequencia_ept = objEstruturaPlanTotalInfo.Sequencia_ept
				MyBase.FindByPrimaryKey(objInfo)
				' A match found by FindByPrimaryKey is deleted with adAffectCurrent and committed
				' with AcceptChanges for that row only. With no match the recordset is left as it
				' was.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object, the reverse of the copying AddNew(info) does.
	''' </summary>
	Public Function GetInfoData() As EstruturaPlanTotalInfo
		Dim objInfo As EstruturaPlanTotalInfo = New EstruturaPlanTotalInfo()
		' Values are copied unless the recordset is at BOF or EOF, that is, it has no current
		' row. In that case the returned object keeps its default values.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Empresa_ept = Me.Empresa_ept
			objInfo.Obra_ept = Me.Obra_ept
			objInfo.Item_ept = Me.Item_ept
			objInfo.Serv_ept = Me.Serv_ept
			objInfo.Prod_ept = Me.Prod_ept
			objInfo.Contrato_ept = Me.Contrato_ept
			objInfo.Sequencia_ept = Me.Sequencia_ept
			objInfo.CodItem_ept = Me.CodItem_ept
			objInfo.Tipo_ept = Me.Tipo_ept
			' Qtde_ept and Anexos_ept are copied only when non-null, so a null column leaves that
			' info member at its default value.
			If Not MyBase.IsColumnNull(ColumnNames.Qtde_ept) Then
				objInfo.Qtde_ept = Me.Qtde_ept
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_ept) Then
				objInfo.Anexos_ept = Me.Anexos_ept
			End If
		End If
		Return objInfo
	End Function
	
	#Region "Properties"
	''' <summary>
	''' Each typed property passes its MyFields slot and column name to GetField, then reads or
	''' writes through the base helper for its type: Short here, then String, Integer, Byte and
	''' Double below.
	''' </summary>
	Public Overridable Property Empresa_ept As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ept, ColumnNames.Empresa_ept))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ept, ColumnNames.Empresa_ept), Value)
        End Set
    End Property

	Public Overridable Property Obra_ept As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ept, ColumnNames.Obra_ept))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_ept, ColumnNames.Obra_ept), Value)
        End Set
    End Property

	Public Overridable Property Item_ept As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_ept, ColumnNames.Item_ept))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_ept, ColumnNames.Item_ept), Value)
        End Set
    End Property

	Public Overridable Property Serv_ept As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_ept, ColumnNames.Serv_ept))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Serv_ept, ColumnNames.Serv_ept), Value)
        End Set
    End Property

	''' <summary>
	''' Integer column read through GetInteger and written through SetInteger. Prod_ept and
	''' Contrato_ept share this pattern.
	''' </summary>
	Public Overridable Property Prod_ept As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_ept, ColumnNames.Prod_ept))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_ept, ColumnNames.Prod_ept), Value)
        End Set
    End Property

	Public Overridable Property Contrato_ept As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_ept, ColumnNames.Contrato_ept))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_ept, ColumnNames.Contrato_ept), Value)
        End Set
    End Property

	Public Overridable Property Sequencia_ept As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_ept, ColumnNames.Sequencia_ept))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_ept, ColumnNames.Sequencia_ept), Value)
        End Set
    End Property

	Public Overridable Property CodItem_ept As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_ept, ColumnNames.CodItem_ept))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodItem_ept, ColumnNames.CodItem_ept), Value)
        End Set
    End Property

	''' <summary>
	''' Byte column, so the values go through GetByte and SetByte. Anexos_ept uses the same pair.
	''' </summary>
	Public Overridable Property Tipo_ept As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ept, ColumnNames.Tipo_ept))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_ept, ColumnNames.Tipo_ept), Value)
        End Set
    End Property

	''' <summary>
	''' Read as Double through GetDouble. Whether the column is null is a separate question,
	''' answered by IsColumnNull, as AddNew and GetInfoData do.
	''' </summary>
	Public Overridable Property Qtde_ept As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_ept, ColumnNames.Qtde_ept))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_ept, ColumnNames.Qtde_ept), Value)
        End Set
    End Property

	Public Overridable Property Anexos_ept As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ept, ColumnNames.Anexos_ept))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ept, ColumnNames.Anexos_ept), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
    ''' sets the column null instead of converting it. Because VB's = treats Nothing as equal to an
    ''' empty string, assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Empresa_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ept, ColumnNames.Empresa_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Empresa_ept)
            Else
                ' Non-empty text goes through SetShortAsString and then the typed Empresa_ept
                ' setter, so the conversion rules are those of the base helper.
                Me.Empresa_ept = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ept, ColumnNames.Obra_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Obra_ept)
            Else
                Me.Obra_ept = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_ept, ColumnNames.Item_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Item_ept)
            Else
                Me.Item_ept = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Serv_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_ept, ColumnNames.Serv_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Serv_ept)
            Else
                Me.Serv_ept = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_ept, ColumnNames.Prod_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Prod_ept)
            Else
                ' Example: s_Prod_ept = "" makes Prod_ept null, and reading s_Prod_ept then
                ' returns String.Empty. Any other text is converted by SetIntegerAsString before
                ' assignment.
                Me.Prod_ept = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_ept, ColumnNames.Contrato_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Contrato_ept)
            Else
                Me.Contrato_ept = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sequencia_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Sequencia_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_ept, ColumnNames.Sequencia_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Sequencia_ept)
            Else
                Me.Sequencia_ept = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodItem_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.CodItem_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_ept, ColumnNames.CodItem_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.CodItem_ept)
            Else
                Me.CodItem_ept = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_ept, ColumnNames.Tipo_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Tipo_ept)
            Else
                Me.Tipo_ept = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same contract as the other string views. s_Qtde_ept = "" nulls Qtde_ept, and other text is
    ''' converted by SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Qtde_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_ept, ColumnNames.Qtde_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Qtde_ept)
            Else
                Me.Qtde_ept = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ept As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_ept) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ept, ColumnNames.Anexos_ept))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value
                Me.SetColumnNull(ColumnNames.Anexos_ept)
            Else
                Me.Anexos_ept = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    #End Region  
	
	
	
#Region "Parameters"
    ''' <summary>
    ''' Factory of ADO parameters, one per column, each named with @ plus the column name. Every
    ''' read calls CriaADODBAParameter again rather than returning a field of this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        
        
        Public Shared ReadOnly Property Empresa_ept As Parameter
            Get
                ' Numeric types pass 0 as the size. The VarChar columns pass their lengths: Obra
                ' 5, Item 50, Serv 10, Sequencia 20, CodItem 30.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ept", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ept", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Item_ept", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_ept", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_ept", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_ept", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_ept", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodItem_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodItem_ept", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_ept", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ept As Parameter
            Get
                ' Qtde_ept is the only parameter built with an ADO DataTypeEnum and the
                ' four-argument overload, passing 18 and 6 after the type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_ept", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ept As Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_ept", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "EstruturaPlanTotalColumnNames"
    ''' <summary>
    ''' Instance-property copy of ColumnNames exposed to COM through ComClass, since the constants
    ''' class is ComVisible(False). Each value must stay equal to its matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class EstruturaPlanTotalColumnNames

        Public ReadOnly Property Empresa_ept() As String
            Get
                Return "Empresa_ept"
            End Get
        End Property

        Public ReadOnly Property Obra_ept() As String
            Get
                Return "Obra_ept"
            End Get
        End Property

        Public ReadOnly Property Item_ept() As String
            Get
                Return "Item_ept"
            End Get
        End Property

        Public ReadOnly Property Serv_ept() As String
            Get
                Return "Serv_ept"
            End Get
        End Property

        Public ReadOnly Property Prod_ept() As String
            Get
                Return "Prod_ept"
            End Get
        End Property

        Public ReadOnly Property Contrato_ept() As String
            Get
                Return "Contrato_ept"
            End Get
        End Property

        Public ReadOnly Property Sequencia_ept() As String
            Get
                Return "Sequencia_ept"
            End Get
        End Property

        Public ReadOnly Property CodItem_ept() As String
            Get
                Return "CodItem_ept"
            End Get
        End Property

        Public ReadOnly Property Tipo_ept() As String
            Get
                Return "Tipo_ept"
            End Get
        End Property

        Public ReadOnly Property Qtde_ept() As String
            Get
                Return "Qtde_ept"
            End Get
        End Property

        Public ReadOnly Property Anexos_ept() As String
            Get
                Return "Anexos_ept"
            End Get
        End Property

    End Class
#End Region

	#Region "ColumnNames"
    ''' <summary>
    ''' Constant column names used by the accessors, tear-offs and GetPrimaryKeyFields. Each equals
    ''' the matching parameter name without its @, which GetInsertCommand and the join keys rely on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const Empresa_ept As String = "Empresa_ept"
        Public Const Obra_ept As String = "Obra_ept"
        Public Const Item_ept As String = "Item_ept"
        Public Const Serv_ept As String = "Serv_ept"
        Public Const Prod_ept As String = "Prod_ept"
        Public Const Contrato_ept As String = "Contrato_ept"
        Public Const Sequencia_ept As String = "Sequencia_ept"
        Public Const CodItem_ept As String = "CodItem_ept"
        Public Const Tipo_ept As String = "Tipo_ept"
        Public Const Qtde_ept As String = "Qtde_ept"
        Public Const Anexos_ept As String = "Anexos_ept"


    End Class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' Private get/set slots with no logic of their own. Only this entity uses them, as the first
    ''' argument to GetField.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_ept As Field
        Private _Obra_ept As Field
        Private _Item_ept As Field
        Private _Serv_ept As Field
        Private _Prod_ept As Field
        Private _Contrato_ept As Field
        Private _Sequencia_ept As Field
        Private _CodItem_ept As Field
        Private _Tipo_ept As Field
        Private _Qtde_ept As Field
        Private _Anexos_ept As Field

        Public Property Empresa_ept() As Field
            Get
                Return _Empresa_ept
            End Get
            Set(ByVal Value As Field)
                _Empresa_ept = Value
            End Set
        End Property

        Public Property Obra_ept() As Field
            Get
                Return _Obra_ept
            End Get
            Set(ByVal Value As Field)
                _Obra_ept = Value
            End Set
        End Property

        Public Property Item_ept() As Field
            Get
                Return _Item_ept
            End Get
            Set(ByVal Value As Field)
                _Item_ept = Value
            End Set
        End Property

        Public Property Serv_ept() As Field
            Get
                Return _Serv_ept
            End Get
            Set(ByVal Value As Field)
                _Serv_ept = Value
            End Set
        End Property

        Public Property Prod_ept() As Field
            Get
                Return _Prod_ept
            End Get
            Set(ByVal Value As Field)
                _Prod_ept = Value
            End Set
        End Property

        Public Property Contrato_ept() As Field
            Get
                Return _Contrato_ept
            End Get
            Set(ByVal Value As Field)
                _Contrato_ept = Value
            End Set
        End Property

        Public Property Sequencia_ept() As Field
            Get
                Return _Sequencia_ept
            End Get
            Set(ByVal Value As Field)
                _Sequencia_ept = Value
            End Set
        End Property

        Public Property CodItem_ept() As Field
            Get
                Return _CodItem_ept
            End Get
            Set(ByVal Value As Field)
                _CodItem_ept = Value
            End Set
        End Property

        Public Property Tipo_ept() As Field
            Get
                Return _Tipo_ept
            End Get
            Set(ByVal Value As Field)
                _Tipo_ept = Value
            End Set
        End Property

        Public Property Qtde_ept() As Field
            Get
                Return _Qtde_ept
            End Get
            Set(ByVal Value As Field)
                _Qtde_ept = Value
            End Set
        End Property

        Public Property Anexos_ept() As Field
            Get
                Return _Anexos_ept
            End Get
            Set(ByVal Value As Field)
                _Anexos_ept = Value
            End Set
        End Property

    End Class
#End Region
	
	#Region "Join Clause"
    ''' <summary>
    ''' Wraps one DAL.JoinParameter from the Joins list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, so two JoinClause wrappers over the same JoinParameter see the
    ''' same conditions even though their cached _X_J fields are separate.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        Private _joinparameter As DAL.JoinParameter

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this clause, so it
                    ' stores conditions straight into the shared dictionary.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' The column name is handed straight to the JoinParameter, and nothing is cached here.
        ''' </summary>
        Public sub AddResultColumn(Byval ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the dictionary and the cached conditions together. A cached condition left behind
        ''' would otherwise be returned while missing from the dictionary. Being Protected, it is
        ''' callable only from this class or a subclass.
        ''' </summary>
        Protected sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ept_J = Nothing
            _Obra_ept_J = Nothing
            _Item_ept_J = Nothing
            _Serv_ept_J = Nothing
            _Prod_ept_J = Nothing
            _Contrato_ept_J = Nothing
            _Sequencia_ept_J = Nothing
            _CodItem_ept_J = Nothing
            _Tipo_ept_J = Nothing
            _Qtde_ept_J = Nothing
            _Anexos_ept_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the key from the column. With FromJoinClause Nothing, Parameters.Obra_ept gives
        ''' Obra_ept. With a FromJoinClause whose JoinedAlias is P, it gives [P].[Obra_ept]. An
        ''' existing condition with that key is returned as it is, so Operand only applies on the
        ''' first call for a key.
        ''' </summary>
        Public Function AddJoinCondition(Byval FromJoinClause as JoinClause ,Byval ColumnParameter as Parameter , Optional Byval Operand as DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) as JoinCondition
            Dim uAlias as string
            if FromJoinClause Is Nothing then
                ' The bare-name key is the same one the tear-off properties use.
                ' AddJoinCondition(Nothing, Parameters.Obra_ept) and the Obra_ept property
                ' therefore return the same stored condition.
                uAlias = ColumnParameter.Name.Replace("@","")
            else
                uAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].["+ ColumnParameter.Name.Replace("@","") + "]"
            end if
            Dim _JoinCondition as JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(uAlias) Then
                _JoinCondition = _joinparameter.JoinConditions(uAlias)
            else
                ' Built with Nothing as the last constructor argument, where the tear-off
                ' properties pass EstruturaPlanTotal.
                _JoinCondition = new JoinCondition(uAlias,ColumnParameter,"",Operand,false,Nothing ,Nothing)
                _joinparameter.AddJoinCondition(_JoinCondition)
            end if
            return _JoinCondition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every lookup, so
        ''' this cache only helps while the caller keeps the wrapper; the tear-off's dictionary
        ''' check prevents duplicates either way.
        ''' </summary>
        Public ReadOnly Property Empresa_ept() As JoinCondition 
            Get
                If _Empresa_ept_J Is Nothing Then
                    _Empresa_ept_J = TearOff.Empresa_ept
                End If
                Return _Empresa_ept_J
            End Get
        End Property

        Public ReadOnly Property Obra_ept() As JoinCondition 
            Get
                If _Obra_ept_J Is Nothing Then
                    _Obra_ept_J = TearOff.Obra_ept
                End If
                Return _Obra_ept_J
            End Get
        End Property

        Public ReadOnly Property Item_ept() As JoinCondition 
            Get
                If _Item_ept_J Is Nothing Then
                    _Item_ept_J = TearOff.Item_ept
                End If
                Return _Item_ept_J
            End Get
        End Property

        Public ReadOnly Property Serv_ept() As JoinCondition 
            Get
                If _Serv_ept_J Is Nothing Then
                    _Serv_ept_J = TearOff.Serv_ept
                End If
                Return _Serv_ept_J
            End Get
        End Property

        Public ReadOnly Property Prod_ept() As JoinCondition 
            Get
                If _Prod_ept_J Is Nothing Then
                    _Prod_ept_J = TearOff.Prod_ept
                End If
                Return _Prod_ept_J
            End Get
        End Property

        Public ReadOnly Property Contrato_ept() As JoinCondition 
            Get
                If _Contrato_ept_J Is Nothing Then
                    _Contrato_ept_J = TearOff.Contrato_ept
                End If
                Return _Contrato_ept_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_ept() As JoinCondition 
            Get
                If _Sequencia_ept_J Is Nothing Then
                    _Sequencia_ept_J = TearOff.Sequencia_ept
                End If
                Return _Sequencia_ept_J
            End Get
        End Property

        Public ReadOnly Property CodItem_ept() As JoinCondition 
            Get
                If _CodItem_ept_J Is Nothing Then
                    _CodItem_ept_J = TearOff.CodItem_ept
                End If
                Return _CodItem_ept_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ept() As JoinCondition 
            Get
                If _Tipo_ept_J Is Nothing Then
                    _Tipo_ept_J = TearOff.Tipo_ept
                End If
                Return _Tipo_ept_J
            End Get
        End Property

        Public ReadOnly Property Qtde_ept() As JoinCondition 
            Get
                If _Qtde_ept_J Is Nothing Then
                    _Qtde_ept_J = TearOff.Qtde_ept
                End If
                Return _Qtde_ept_J
            End Get
        End Property

        Public ReadOnly Property Anexos_ept() As JoinCondition 
            Get
                If _Anexos_ept_J Is Nothing Then
                    _Anexos_ept_J = TearOff.Anexos_ept
                End If
                Return _Anexos_ept_J
            End Get
        End Property

		''' <summary>
		''' Per-wrapper cache of conditions. ClearJoinConditions resets every one of them to
		''' Nothing.
		''' </summary>
		Private _Empresa_ept_J As JoinCondition = Nothing
		Private _Obra_ept_J As JoinCondition = Nothing
		Private _Item_ept_J As JoinCondition = Nothing
		Private _Serv_ept_J As JoinCondition = Nothing
		Private _Prod_ept_J As JoinCondition = Nothing
		Private _Contrato_ept_J As JoinCondition = Nothing
		Private _Sequencia_ept_J As JoinCondition = Nothing
		Private _CodItem_ept_J As JoinCondition = Nothing
		Private _Tipo_ept_J As JoinCondition = Nothing
		Private _Qtde_ept_J As JoinCondition = Nothing
		Private _Anexos_ept_J As JoinCondition = Nothing

		
        #Region "JoinParameter TearOff's"
	    
''' <summary>
''' Unlike the where and aggregate tear-offs, each property here is get-or-create. It looks the
''' column name up in JoinConditions and adds a new Equal condition only when none is there, so
''' repeated reads never add duplicates.
''' </summary>
<ComVisible(False)> _
Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Empresa_ept)
                      Else
                          ' A new condition is keyed by the bare column name and given
                          ' EstruturaPlanTotal as its last constructor argument before it is
                          ' added.
                          where = New JoinCondition(ColumnNames.Empresa_ept, Parameters.Empresa_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Obra_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Obra_ept, Parameters.Obra_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Item_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Item_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Item_ept, Parameters.Item_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Serv_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Serv_ept, Parameters.Serv_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Prod_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Prod_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Prod_ept, Parameters.Prod_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Contrato_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Contrato_ept, Parameters.Contrato_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Sequencia_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Sequencia_ept, Parameters.Sequencia_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property CodItem_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodItem_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.CodItem_ept)
                      Else
                          where = New JoinCondition(ColumnNames.CodItem_ept, Parameters.CodItem_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Tipo_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Tipo_ept, Parameters.Tipo_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Qtde_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Qtde_ept, Parameters.Qtde_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ept() As JoinCondition
                Get
                      Dim where As JoinCondition
                      If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ept) Then
                          where =  Me._clause.JoinConditions(ColumnNames.Anexos_ept)
                      Else
                          where = New JoinCondition(ColumnNames.Anexos_ept, Parameters.Anexos_ept, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlanTotal")
                          Me._clause.AddJoinCondition(where)
                      End If
      
                      Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose dictionary holds the conditions. It is shared with the
            ''' JoinClause that created this tear-off.
            ''' </summary>
            Private _clause as DAL.JoinParameter
        End Class
	    #End Region    
	    
        ''' <summary>
        ''' Created on the first TearOff read and tied to the same JoinParameter as this clause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The list of joins attached to the Query by the Joins property. Its default indexer lets
    ''' callers write Joins(alias).
    ''' </summary>
    <ComVisible(False)> _
   Public Class JoinsProxy
        inherits DAL.DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an unknown alias instead of throwing, so using the result of an
		''' unknown alias without a check raises a NullReferenceException. A known alias yields a
		''' new JoinClause on every call, each wrapping the same JoinParameter.
		''' </summary>
		Public Default ReadOnly Property Joins(ByVal JoinedAlias As String) As JoinClause
            Get
                if MyBase.Contains(JoinedAlias) Then          
                    Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
                end if
            End Get
        End Property
    End Class

#End Region	

End Class    
