#Region "Namespaces"

' System Namespaces
imports System
imports System.Data	
imports System.Data.SqlTypes
imports System.Collections.Specialized
imports System.Text
imports System.Runtime.InteropServices

' Framework Namespaces
imports Talledex.UAU.DAL
imports UAUADODB

#End Region

#Region "Class _HistoricoCargoEmpresa"

''' <summary>
''' Abstract entity for the HistoricoCargoEmpresa table. It holds the typed column accessors,
''' builders for where, aggregate and join conditions, and the ADO commands that the SqlClientEntity
''' base runs to insert, update and delete rows. The key column Num_HCarEmp is an identity column:
''' it is left out of insert column lists and is read back afterwards.
''' </summary>
Public MustInherit Class _HistoricoCargoEmpresa
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name that every hand-built statement here embeds in brackets,
		' and the where and join builders also pass it on. Setting it in the constructor means it
		' is fixed before any load or command method can run.
		Me.QuerySource = "HistoricoCargoEmpresa"
	End Sub


	''' <summary>
	''' Adds no behaviour over the base. The overload taking an info object further down calls
	''' MyBase.AddNew directly, so it does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
	    MyBase.AddNew()

	End Sub


    
	''' <summary>
	''' Loads every row of the table into the entity with no filter, and returns whatever Boolean
	''' the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean


		Dim parameters As ListDictionary = Nothing
		
        
		' No parameters are declared because the statement has no placeholders, so a Nothing
		' dictionary is passed along with the plain text command.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	 End Function

	'Load Function
	
    
	Public Overridable Function LoadByPrimaryKey(Num_HCarEmp As Long) As Boolean

		' The dictionary carries the single key value. Its Parameter key supplies the name and SQL
		' type, and its value is the Long being searched for.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		
        ' The key comes from the shared Parameters factory, so the name and type (@Num_HCarEmp,
        ' BigInt) match what the delete and insert commands use.
        parameters.Add(_HistoricoCargoEmpresa.Parameters.Num_HCarEmp, Num_HCarEmp)


		' The statement text starts with whatever declaration text the helper builds from the
		' dictionary, and the SELECT is appended after it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point strWhere is still the empty string, so the text ends with "WHERE ". The
        ' real predicate is joined on only in the return statement below.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

		' The predicate comes from the base class, which knows the key column through
		' GetPrimaryKeyFields. The final text is declarations, then "SELECT * FROM
		' [HistoricoCargoEmpresa] WHERE ", then this predicate.
		strWhere = MyBase.GetWherePrimaryKey()
        
		' Concatenates the predicate and runs the full text with the same parameter dictionary.
		' The Boolean comes straight from the base loader.
		Return MyBase.LoadFromSql(strSQL + strWhere, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	'ColumnNames Function
	
	Private ve As HistoricoCargoEmpresaColumnNames 
	
	''' <summary>
	''' Created on first call and then reused, so every caller on this entity receives the same
	''' column-name object.
	''' </summary>
	Public Function ColumnNamesCOM() As HistoricoCargoEmpresaColumnNames
		If (ve Is Nothing) Then
			ve = New HistoricoCargoEmpresaColumnNames
        End If
        Return ve
	End Function

	#Region "Columns Struct"
	''' <summary>
	''' Compile-time constants for the thirteen column names. Hidden from COM. The where, aggregate
	''' and join builders and the typed properties all use these names to address columns.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

	
        
		Public Const Num_HCarEmp As String = "Num_HCarEmp"
		Public Const CodCargo_HCarEmp As String = "CodCargo_HCarEmp"
		Public Const CodEmp_HCarEmp As String = "CodEmp_HCarEmp"
		Public Const Descr_HCarEmp As String = "Descr_HCarEmp"
		Public Const DataInicio_HCarEmp As String = "DataInicio_HCarEmp"
		Public Const DataTermino_HCarEmp As String = "DataTermino_HCarEmp"
		Public Const CodCbo_HCarEmp As String = "CodCbo_HCarEmp"
		Public Const AtInat_HCarEmp As String = "AtInat_HCarEmp"
		Public Const Anexos_HCarEmp As String = "Anexos_HCarEmp"
		Public Const UsrAlt_HCarEmp As String = "UsrAlt_HCarEmp"
		Public Const DataAlt_HCarEmp As String = "DataAlt_HCarEmp"
		Public Const CodEvento_HCarEmp As String = "CodEvento_HCarEmp"
		Public Const Acao_HCarEmp As String = "Acao_HCarEmp"

	End Class
    ''' <summary>
    ''' The same thirteen names exposed as read-only properties on a ComClass, so COM clients can
    ''' read the strings that the constants in ColumnNames hold for .NET code.
    ''' </summary>
    <ComClass()> Public Class HistoricoCargoEmpresaColumnNames
        
        Public ReadOnly Property Num_HCarEmp() As String
            Get
                Return "Num_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property CodCargo_HCarEmp() As String
            Get
                Return "CodCargo_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property CodEmp_HCarEmp() As String
            Get
                Return "CodEmp_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property Descr_HCarEmp() As String
            Get
                Return "Descr_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property DataInicio_HCarEmp() As String
            Get
                Return "DataInicio_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property DataTermino_HCarEmp() As String
            Get
                Return "DataTermino_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property CodCbo_HCarEmp() As String
            Get
                Return "CodCbo_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property AtInat_HCarEmp() As String
            Get
                Return "AtInat_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property Anexos_HCarEmp() As String
            Get
                Return "Anexos_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property UsrAlt_HCarEmp() As String
            Get
                Return "UsrAlt_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property DataAlt_HCarEmp() As String
            Get
                Return "DataAlt_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property CodEvento_HCarEmp() As String
            Get
                Return "CodEvento_HCarEmp"
            End Get
        End Property
		Public ReadOnly Property Acao_HCarEmp() As String
            Get
                Return "Acao_HCarEmp"
            End Get
        End Property
	End Class
	#End Region	
	
	#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table's columns. Each condition is registered on the
    ''' entity's Query under QuerySource and handed back, so the caller can set its value or change
    ''' it further.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per WhereClause and shared by all the cached column properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Uncached builders. Each property read creates a new WhereParameter and adds it to the
		''' query, so reading the same column twice here yields two separate conditions.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each property in this class builds its condition from the column constant and the
			''' typed parameter factory, with the Equal operand as the starting operator.
			''' </summary>
			Public ReadOnly Property Num_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HCarEmp, Parameters.Num_HCarEmp, WhereParameter.Operand.Equal)
					' Registration happens on every read, which is the difference from the cached
					' properties on WhereClause. Those reach this code only when their slot is
					' empty.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_HCarEmp, Parameters.CodCargo_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_HCarEmp, Parameters.CodEmp_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_HCarEmp, Parameters.Descr_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HCarEmp, Parameters.DataInicio_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_HCarEmp, Parameters.DataTermino_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCbo_HCarEmp, Parameters.CodCbo_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_HCarEmp, Parameters.AtInat_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_HCarEmp, Parameters.Anexos_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HCarEmp, Parameters.UsrAlt_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HCarEmp, Parameters.DataAlt_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEvento_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvento_HCarEmp, Parameters.CodEvento_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acao_HCarEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_HCarEmp, Parameters.Acao_HCarEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached form. The first read registers one condition through TearOff, and later reads
		''' return that same object until WhereClauseReset clears the slot. This lets a caller set
		''' value and operator in several steps without adding duplicates.
		''' </summary>
		Public ReadOnly Property Num_HCarEmp() As WhereParameter 
			Get
				' A null slot is the only trigger for creating and registering. After a reset, the
				' next read therefore registers a fresh condition.
				If _Num_HCarEmp_W Is Nothing Then
					_Num_HCarEmp_W = TearOff.Num_HCarEmp
				End If
				Return _Num_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCarEmp() As WhereParameter 
			Get
				If _CodCargo_HCarEmp_W Is Nothing Then
					_CodCargo_HCarEmp_W = TearOff.CodCargo_HCarEmp
				End If
				Return _CodCargo_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_HCarEmp() As WhereParameter 
			Get
				If _CodEmp_HCarEmp_W Is Nothing Then
					_CodEmp_HCarEmp_W = TearOff.CodEmp_HCarEmp
				End If
				Return _CodEmp_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Descr_HCarEmp() As WhereParameter 
			Get
				If _Descr_HCarEmp_W Is Nothing Then
					_Descr_HCarEmp_W = TearOff.Descr_HCarEmp
				End If
				Return _Descr_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCarEmp() As WhereParameter 
			Get
				If _DataInicio_HCarEmp_W Is Nothing Then
					_DataInicio_HCarEmp_W = TearOff.DataInicio_HCarEmp
				End If
				Return _DataInicio_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_HCarEmp() As WhereParameter 
			Get
				If _DataTermino_HCarEmp_W Is Nothing Then
					_DataTermino_HCarEmp_W = TearOff.DataTermino_HCarEmp
				End If
				Return _DataTermino_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_HCarEmp() As WhereParameter 
			Get
				If _CodCbo_HCarEmp_W Is Nothing Then
					_CodCbo_HCarEmp_W = TearOff.CodCbo_HCarEmp
				End If
				Return _CodCbo_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_HCarEmp() As WhereParameter 
			Get
				If _AtInat_HCarEmp_W Is Nothing Then
					_AtInat_HCarEmp_W = TearOff.AtInat_HCarEmp
				End If
				Return _AtInat_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_HCarEmp() As WhereParameter 
			Get
				If _Anexos_HCarEmp_W Is Nothing Then
					_Anexos_HCarEmp_W = TearOff.Anexos_HCarEmp
				End If
				Return _Anexos_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_HCarEmp() As WhereParameter 
			Get
				If _UsrAlt_HCarEmp_W Is Nothing Then
					_UsrAlt_HCarEmp_W = TearOff.UsrAlt_HCarEmp
				End If
				Return _UsrAlt_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_HCarEmp() As WhereParameter 
			Get
				If _DataAlt_HCarEmp_W Is Nothing Then
					_DataAlt_HCarEmp_W = TearOff.DataAlt_HCarEmp
				End If
				Return _DataAlt_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEvento_HCarEmp() As WhereParameter 
			Get
				If _CodEvento_HCarEmp_W Is Nothing Then
					_CodEvento_HCarEmp_W = TearOff.CodEvento_HCarEmp
				End If
				Return _CodEvento_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Acao_HCarEmp() As WhereParameter 
			Get
				If _Acao_HCarEmp_W Is Nothing Then
					_Acao_HCarEmp_W = TearOff.Acao_HCarEmp
				End If
				Return _Acao_HCarEmp_W
			End Get
		End Property

		''' <summary>
		''' One slot per column, holding the condition that the matching cached property has
		''' registered. Nothing means none is registered yet.
		''' </summary>
		Private _Num_HCarEmp_W As WhereParameter = Nothing
		Private _CodCargo_HCarEmp_W As WhereParameter = Nothing
		Private _CodEmp_HCarEmp_W As WhereParameter = Nothing
		Private _Descr_HCarEmp_W As WhereParameter = Nothing
		Private _DataInicio_HCarEmp_W As WhereParameter = Nothing
		Private _DataTermino_HCarEmp_W As WhereParameter = Nothing
		Private _CodCbo_HCarEmp_W As WhereParameter = Nothing
		Private _AtInat_HCarEmp_W As WhereParameter = Nothing
		Private _Anexos_HCarEmp_W As WhereParameter = Nothing
		Private _UsrAlt_HCarEmp_W As WhereParameter = Nothing
		Private _DataAlt_HCarEmp_W As WhereParameter = Nothing
		Private _CodEvento_HCarEmp_W As WhereParameter = Nothing
		Private _Acao_HCarEmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached slot and also flushes the where parameters from the query. Doing
        ''' only one would leave the cache and the query out of step: stale slots would hand out
        ''' conditions no longer in the query, and unflushed parameters would keep filtering.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Num_HCarEmp_W = Nothing
			_CodCargo_HCarEmp_W = Nothing
			_CodEmp_HCarEmp_W = Nothing
			_Descr_HCarEmp_W = Nothing
			_DataInicio_HCarEmp_W = Nothing
			_DataTermino_HCarEmp_W = Nothing
			_CodCbo_HCarEmp_W = Nothing
			_AtInat_HCarEmp_W = Nothing
			_Anexos_HCarEmp_W = Nothing
			_UsrAlt_HCarEmp_W = Nothing
			_DataAlt_HCarEmp_W = Nothing
			_CodEvento_HCarEmp_W = Nothing
			_Acao_HCarEmp_W = Nothing
				' Flushing affects the entity's shared Query, so conditions added through TearOff
				' are removed as well, not only the cached ones.
				Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As BusinessEntity	
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' One WhereClause per entity, created on first access, so its cached condition slots last for
	''' the life of the entity unless reset.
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
    ''' Mirrors WhereClause for aggregates. Each column yields an AggregateParameter that is added
    ''' to the entity's Query without a table source argument.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per AggregateClause and shared by the cached column properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Uncached builders. Every read creates a new AggregateParameter and adds it to the query.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HCarEmp, Parameters.Num_HCarEmp)
					' Added on every read, so reading a column here twice adds two aggregate
					' entries.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_HCarEmp, Parameters.CodCargo_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_HCarEmp, Parameters.CodEmp_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_HCarEmp, Parameters.Descr_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HCarEmp, Parameters.DataInicio_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_HCarEmp, Parameters.DataTermino_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCbo_HCarEmp, Parameters.CodCbo_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_HCarEmp, Parameters.AtInat_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_HCarEmp, Parameters.Anexos_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HCarEmp, Parameters.UsrAlt_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HCarEmp, Parameters.DataAlt_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEvento_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_HCarEmp, Parameters.CodEvento_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acao_HCarEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_HCarEmp, Parameters.Acao_HCarEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached form. The first read registers one aggregate through TearOff, and later reads
		''' return it until AggregateClauseReset empties the slot.
		''' </summary>
		Public ReadOnly Property Num_HCarEmp() As AggregateParameter 
			Get
				If _Num_HCarEmp_W Is Nothing Then
					_Num_HCarEmp_W = TearOff.Num_HCarEmp
				End If
				Return _Num_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCarEmp() As AggregateParameter 
			Get
				If _CodCargo_HCarEmp_W Is Nothing Then
					_CodCargo_HCarEmp_W = TearOff.CodCargo_HCarEmp
				End If
				Return _CodCargo_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_HCarEmp() As AggregateParameter 
			Get
				If _CodEmp_HCarEmp_W Is Nothing Then
					_CodEmp_HCarEmp_W = TearOff.CodEmp_HCarEmp
				End If
				Return _CodEmp_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Descr_HCarEmp() As AggregateParameter 
			Get
				If _Descr_HCarEmp_W Is Nothing Then
					_Descr_HCarEmp_W = TearOff.Descr_HCarEmp
				End If
				Return _Descr_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCarEmp() As AggregateParameter 
			Get
				If _DataInicio_HCarEmp_W Is Nothing Then
					_DataInicio_HCarEmp_W = TearOff.DataInicio_HCarEmp
				End If
				Return _DataInicio_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_HCarEmp() As AggregateParameter 
			Get
				If _DataTermino_HCarEmp_W Is Nothing Then
					_DataTermino_HCarEmp_W = TearOff.DataTermino_HCarEmp
				End If
				Return _DataTermino_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_HCarEmp() As AggregateParameter 
			Get
				If _CodCbo_HCarEmp_W Is Nothing Then
					_CodCbo_HCarEmp_W = TearOff.CodCbo_HCarEmp
				End If
				Return _CodCbo_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_HCarEmp() As AggregateParameter 
			Get
				If _AtInat_HCarEmp_W Is Nothing Then
					_AtInat_HCarEmp_W = TearOff.AtInat_HCarEmp
				End If
				Return _AtInat_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_HCarEmp() As AggregateParameter 
			Get
				If _Anexos_HCarEmp_W Is Nothing Then
					_Anexos_HCarEmp_W = TearOff.Anexos_HCarEmp
				End If
				Return _Anexos_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_HCarEmp() As AggregateParameter 
			Get
				If _UsrAlt_HCarEmp_W Is Nothing Then
					_UsrAlt_HCarEmp_W = TearOff.UsrAlt_HCarEmp
				End If
				Return _UsrAlt_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_HCarEmp() As AggregateParameter 
			Get
				If _DataAlt_HCarEmp_W Is Nothing Then
					_DataAlt_HCarEmp_W = TearOff.DataAlt_HCarEmp
				End If
				Return _DataAlt_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEvento_HCarEmp() As AggregateParameter 
			Get
				If _CodEvento_HCarEmp_W Is Nothing Then
					_CodEvento_HCarEmp_W = TearOff.CodEvento_HCarEmp
				End If
				Return _CodEvento_HCarEmp_W
			End Get
		End Property

		Public ReadOnly Property Acao_HCarEmp() As AggregateParameter 
			Get
				If _Acao_HCarEmp_W Is Nothing Then
					_Acao_HCarEmp_W = TearOff.Acao_HCarEmp
				End If
				Return _Acao_HCarEmp_W
			End Get
		End Property

		''' <summary>
		''' One slot per column for the registered aggregate. Nothing means the next read of that
		''' column will register a new one.
		''' </summary>
		Private _Num_HCarEmp_W As AggregateParameter = Nothing
		Private _CodCargo_HCarEmp_W As AggregateParameter = Nothing
		Private _CodEmp_HCarEmp_W As AggregateParameter = Nothing
		Private _Descr_HCarEmp_W As AggregateParameter = Nothing
		Private _DataInicio_HCarEmp_W As AggregateParameter = Nothing
		Private _DataTermino_HCarEmp_W As AggregateParameter = Nothing
		Private _CodCbo_HCarEmp_W As AggregateParameter = Nothing
		Private _AtInat_HCarEmp_W As AggregateParameter = Nothing
		Private _Anexos_HCarEmp_W As AggregateParameter = Nothing
		Private _UsrAlt_HCarEmp_W As AggregateParameter = Nothing
		Private _DataAlt_HCarEmp_W As AggregateParameter = Nothing
		Private _CodEvento_HCarEmp_W As AggregateParameter = Nothing
		Private _Acao_HCarEmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Empties every aggregate slot and flushes the aggregate parameters from the query,
        ''' keeping the cache and the query in step, as the where reset does.
        ''' </summary>
        Public Sub AggregateClauseReset()

			_Num_HCarEmp_W = Nothing
			_CodCargo_HCarEmp_W = Nothing
			_CodEmp_HCarEmp_W = Nothing
			_Descr_HCarEmp_W = Nothing
			_DataInicio_HCarEmp_W = Nothing
			_DataTermino_HCarEmp_W = Nothing
			_CodCbo_HCarEmp_W = Nothing
			_AtInat_HCarEmp_W = Nothing
			_Anexos_HCarEmp_W = Nothing
			_UsrAlt_HCarEmp_W = Nothing
			_DataAlt_HCarEmp_W = Nothing
			_CodEvento_HCarEmp_W = Nothing
			_Acao_HCarEmp_W = Nothing
				' The flush clears the query's whole aggregate list, including entries added
				' through TearOff.
				Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		Private _entity As BusinessEntity	
		Private _tearOff As TearOffAggregateParameter
    End Class	

	''' <summary>
	''' Lazily created and then reused, so aggregate slots persist across calls on the same entity.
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
	''' Builds a positional INSERT followed by a SELECT that returns the new identity value through
	''' the output parameter for Num_HCarEmp.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
        Dim sqlcampos As StringBuilder = New StringBuilder()
        Dim sqlvalores As StringBuilder = New StringBuilder()
        
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' CreateParameters appends the twelve non-key parameters first and Num_HCarEmp last. That
		' order is what lets the trailing placeholder in the SELECT bind to the key parameter.
		Me.CreateParameters(cmd)
	
		' Builds the column list and an equal number of "?" markers in parameter order. ADO binds
		' "?" by position, so the two lists must follow the order in which the parameters were
		' appended.
		For Each p As Parameter In cmd.Parameters
            ' The identity column is skipped because the database generates it. Twelve columns and
            ' twelve markers remain.
            If p.Name <> _HistoricoCargoEmpresa.Parameters.Num_HCarEmp.Name Then
                sqlcampos.Append("[")
                ' Parameter names carry a leading "@". Stripping it gives the column name, so
                ' "@Descr_HCarEmp" becomes "[Descr_HCarEmp],".
                sqlcampos.Append(p.Name.Replace("@", ""))
                sqlcampos.Append("],")
                sqlvalores.Append("?,")
            End If
		Next
	
		Dim param As Parameter = New Parameter()
		' Marking the key as output makes the value assigned by the trailing SELECT flow back into
		' this parameter after the command runs.
		cmd.Parameters(_HistoricoCargoEmpresa.Parameters.Num_HCarEmp.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both lists. The result reads
		' INSERT INTO [HistoricoCargoEmpresa] ([CodCargo_HCarEmp],...,[Acao_HCarEmp]) VALUES
		' (?,...,?) SELECT ? = SCOPE_IDENTITY(), with twelve value markers and a thirteenth marker
		' that binds to the output key.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " + "VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlcampos.ToString(0, sqlcampos.Length - 1), sqlvalores.ToString(0, sqlvalores.Length - 1), "?"})
        Return cmd
					  
	End Function	
	
	''' <summary>
	''' Appends all thirteen parameters, with the key last, and lets the base build the UPDATE text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
        
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
	
		' The statement text comes entirely from the base class, which receives the parameters in
		' the order CreateParameters gives them.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
		Return cmd
					  
	End Function
	
	''' <summary>
	''' Deletes by key alone. Only the Num_HCarEmp parameter is appended, so the statement needs the
	''' key value and nothing else.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim cmd As Command = New Command()
		
        
		cmd.CommandType = CommandTypeEnum.adCmdText
        ' A fresh key parameter from the factory, named @Num_HCarEmp with type BigInt.
        cmd.Parameters.Append(Parameters.Num_HCarEmp)
        ' The helper builds text from the command's parameters. That text becomes the start of
        ' CommandText, and the DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The predicate comes from the base class, giving declarations followed by "DELETE FROM
        ' [HistoricoCargoEmpresa] WHERE " and the key condition.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        
		Return cmd
					  
	End Function	

	''' <summary>
	''' Shared by the insert and update builders. The order is significant: the insert code depends
	''' on Num_HCarEmp being the last parameter so that its trailing "?" binds to the key.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.CodCargo_HCarEmp)
		cmd.Parameters.Append(Parameters.CodEmp_HCarEmp)
		cmd.Parameters.Append(Parameters.Descr_HCarEmp)
		cmd.Parameters.Append(Parameters.DataInicio_HCarEmp)
		cmd.Parameters.Append(Parameters.DataTermino_HCarEmp)
		cmd.Parameters.Append(Parameters.CodCbo_HCarEmp)
		cmd.Parameters.Append(Parameters.AtInat_HCarEmp)
		cmd.Parameters.Append(Parameters.Anexos_HCarEmp)
		cmd.Parameters.Append(Parameters.UsrAlt_HCarEmp)
		cmd.Parameters.Append(Parameters.DataAlt_HCarEmp)
		cmd.Parameters.Append(Parameters.CodEvento_HCarEmp)
		cmd.Parameters.Append(Parameters.Acao_HCarEmp)
        ' Appended last on purpose, because the output placeholder in the insert text is the final
        ' "?" in the statement.
        cmd.Parameters.Append(Parameters.Num_HCarEmp)
	
	End Sub
	
	''' <summary>
	''' A single-element array, so the base treats Num_HCarEmp as the entire primary key when it
	''' builds key predicates and lookups.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.Num_HCarEmp}
    End Function
	

	''' <summary>
	''' Names the column whose value the database generates, which matches the column skipped in the
	''' insert list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		
		Return ColumnNames.Num_HCarEmp
    End Function	

    
	''' <summary>
	''' Positions the cursor by zero-based row index. An index at or past RowCount leaves the cursor
	''' on the last row; an index of zero or less leaves it on the first row. For example, with 5
	''' rows, Item(2) rewinds and moves twice, landing on the third row, while Item(7) moves four
	''' times and ends on the last row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		' Indexes at or past the row count are clamped to the last row. With an empty result every
		' index lands here, and the rewind runs with no moves afterwards.
		If ((Index >=  MyBase.RowCount)) Then

			MyBase.Rewind()

			' RowCount - 1 moves from the first row step to the last row.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i

			Return
		End If

		' Zero and negative indexes are clamped to the first row.
		If (Index <= 0) Then
			MyBase.Rewind()
			Return
		End If

		' Counting always starts from a rewind, so the result does not depend on where the cursor
		' was before the call.
		MyBase.Rewind()

		' Index moves from the first row reach row Index. For example, Item(3) moves three times
		' to reach the fourth row.
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next i
	End Sub

	#Region "DynamicQuery"
	

	''' <summary>
	''' The proxy is created and handed to the query only on first access, so the query keeps a
	''' reference to this same list for later joins.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				' Registering the proxy with the query is what makes joins added through it take
				' part in the generated SQL, so it must happen before the proxy is returned.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter and builds its ON conditions and its result-column list. Conditions
	''' are stored in the parameter's JoinConditions dictionary, keyed by column text.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause wrapper and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set. The call is passed straight to
		''' the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and every cached slot together. Otherwise the slots would
		''' keep returning conditions that are no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_HCarEmp_J = Nothing
			_CodCargo_HCarEmp_J = Nothing
			_CodEmp_HCarEmp_J = Nothing
			_Descr_HCarEmp_J = Nothing
			_DataInicio_HCarEmp_J = Nothing
			_DataTermino_HCarEmp_J = Nothing
			_CodCbo_HCarEmp_J = Nothing
			_AtInat_HCarEmp_J = Nothing
			_Anexos_HCarEmp_J = Nothing
			_UsrAlt_HCarEmp_J = Nothing
			_DataAlt_HCarEmp_J = Nothing
			_CodEvento_HCarEmp_J = Nothing
			_Acao_HCarEmp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for a column, reusing an existing one with the same key. On a
		''' reuse the Operand argument is ignored, and the stored condition keeps whatever operand
		''' it already has.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			' With no source clause the key is the bare column name, for example "CodEmp_HCarEmp".
			' That is the same key the tear-off properties use, so both paths share one condition.
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose alias is "C" and the parameter @CodEmp_HCarEmp, the
				' key becomes "[C].[CodEmp_HCarEmp]", so the same column joined from two aliases
				' yields two separate conditions.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The dictionary lookup prevents duplicate conditions on the same column text.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				' A new condition gets an empty string and Nothing for the remaining arguments.
				' The tear-off builders pass the table name as the last argument instead.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Column-by-column condition builders that go directly to the JoinParameter. Unlike the
		''' where tear-offs, these reuse an existing condition because they check the dictionary
		''' first.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every property in this class repeats this look-up-or-create pattern, keyed by the
			''' bare column name.
			''' </summary>
			Public ReadOnly Property Num_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					' An existing key returns the stored condition, so repeated reads never add
					' duplicates.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.Num_HCarEmp)
					Else
						' New conditions start as Equal and carry "HistoricoCargoEmpresa" as their
						' final argument, the table this entity reads.
						condition = New JoinCondition(ColumnNames.Num_HCarEmp, Parameters.Num_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodCargo_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.CodCargo_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodCargo_HCarEmp, Parameters.CodCargo_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodEmp_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.CodEmp_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodEmp_HCarEmp, Parameters.CodEmp_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descr_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.Descr_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.Descr_HCarEmp, Parameters.Descr_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataInicio_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.DataInicio_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataInicio_HCarEmp, Parameters.DataInicio_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataTermino_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.DataTermino_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataTermino_HCarEmp, Parameters.DataTermino_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodCbo_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.CodCbo_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodCbo_HCarEmp, Parameters.CodCbo_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property AtInat_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.AtInat_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.AtInat_HCarEmp, Parameters.AtInat_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Anexos_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.Anexos_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.Anexos_HCarEmp, Parameters.Anexos_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.UsrAlt_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.UsrAlt_HCarEmp, Parameters.UsrAlt_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAlt_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.DataAlt_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataAlt_HCarEmp, Parameters.DataAlt_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodEvento_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.CodEvento_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodEvento_HCarEmp, Parameters.CodEvento_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Acao_HCarEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Acao_HCarEmp) Then
						condition = _clause.JoinConditions(ColumnNames.Acao_HCarEmp)
					Else
						condition = New JoinCondition(ColumnNames.Acao_HCarEmp, Parameters.Acao_HCarEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoCargoEmpresa")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Caches the tear-off result in this wrapper. Because the tear-off itself consults the
		''' dictionary, a new wrapper for the same join still receives the stored condition.
		''' </summary>
		Public ReadOnly Property Num_HCarEmp() As JoinCondition
			Get
				If _Num_HCarEmp_J Is Nothing Then
					_Num_HCarEmp_J = TearOff.Num_HCarEmp
				End If
				Return _Num_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCarEmp() As JoinCondition
			Get
				If _CodCargo_HCarEmp_J Is Nothing Then
					_CodCargo_HCarEmp_J = TearOff.CodCargo_HCarEmp
				End If
				Return _CodCargo_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_HCarEmp() As JoinCondition
			Get
				If _CodEmp_HCarEmp_J Is Nothing Then
					_CodEmp_HCarEmp_J = TearOff.CodEmp_HCarEmp
				End If
				Return _CodEmp_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property Descr_HCarEmp() As JoinCondition
			Get
				If _Descr_HCarEmp_J Is Nothing Then
					_Descr_HCarEmp_J = TearOff.Descr_HCarEmp
				End If
				Return _Descr_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCarEmp() As JoinCondition
			Get
				If _DataInicio_HCarEmp_J Is Nothing Then
					_DataInicio_HCarEmp_J = TearOff.DataInicio_HCarEmp
				End If
				Return _DataInicio_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_HCarEmp() As JoinCondition
			Get
				If _DataTermino_HCarEmp_J Is Nothing Then
					_DataTermino_HCarEmp_J = TearOff.DataTermino_HCarEmp
				End If
				Return _DataTermino_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodCbo_HCarEmp() As JoinCondition
			Get
				If _CodCbo_HCarEmp_J Is Nothing Then
					_CodCbo_HCarEmp_J = TearOff.CodCbo_HCarEmp
				End If
				Return _CodCbo_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_HCarEmp() As JoinCondition
			Get
				If _AtInat_HCarEmp_J Is Nothing Then
					_AtInat_HCarEmp_J = TearOff.AtInat_HCarEmp
				End If
				Return _AtInat_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_HCarEmp() As JoinCondition
			Get
				If _Anexos_HCarEmp_J Is Nothing Then
					_Anexos_HCarEmp_J = TearOff.Anexos_HCarEmp
				End If
				Return _Anexos_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_HCarEmp() As JoinCondition
			Get
				If _UsrAlt_HCarEmp_J Is Nothing Then
					_UsrAlt_HCarEmp_J = TearOff.UsrAlt_HCarEmp
				End If
				Return _UsrAlt_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_HCarEmp() As JoinCondition
			Get
				If _DataAlt_HCarEmp_J Is Nothing Then
					_DataAlt_HCarEmp_J = TearOff.DataAlt_HCarEmp
				End If
				Return _DataAlt_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEvento_HCarEmp() As JoinCondition
			Get
				If _CodEvento_HCarEmp_J Is Nothing Then
					_CodEvento_HCarEmp_J = TearOff.CodEvento_HCarEmp
				End If
				Return _CodEvento_HCarEmp_J
			End Get
		End Property

		Public ReadOnly Property Acao_HCarEmp() As JoinCondition
			Get
				If _Acao_HCarEmp_J Is Nothing Then
					_Acao_HCarEmp_J = TearOff.Acao_HCarEmp
				End If
				Return _Acao_HCarEmp_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper cache of join conditions, one slot per column. ClearJoinConditions resets
		''' them all together.
		''' </summary>
		Private _Num_HCarEmp_J As JoinCondition = Nothing
		Private _CodCargo_HCarEmp_J As JoinCondition = Nothing
		Private _CodEmp_HCarEmp_J As JoinCondition = Nothing
		Private _Descr_HCarEmp_J As JoinCondition = Nothing
		Private _DataInicio_HCarEmp_J As JoinCondition = Nothing
		Private _DataTermino_HCarEmp_J As JoinCondition = Nothing
		Private _CodCbo_HCarEmp_J As JoinCondition = Nothing
		Private _AtInat_HCarEmp_J As JoinCondition = Nothing
		Private _Anexos_HCarEmp_J As JoinCondition = Nothing
		Private _UsrAlt_HCarEmp_J As JoinCondition = Nothing
		Private _DataAlt_HCarEmp_J As JoinCondition = Nothing
		Private _CodEvento_HCarEmp_J As JoinCondition = Nothing
		Private _Acao_HCarEmp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Join list that hands out typed JoinClause wrappers by alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer so callers receive a JoinClause. An alias that is not present
		''' yields Nothing instead of an error.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every index access, so cached condition slots do
					' not carry over between two lookups of the same alias. The underlying
					' conditions do carry over.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region

	''' <summary>
	''' Runs the not-null checks before AddNew, Insert and Alter. The Catch with a bare Throw
	''' rethrows unchanged, so any exception reaches the caller as if there were no handler.
	''' </summary>
	Private Sub ValidaDados(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo)
  		Try
			ValidaDadosNotNull(objHistoricoCargoEmpresaInfo)
		Catch
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(Num_HCarEmp as Long)

	End Sub

	''' <summary>
	''' Collects the names of every missing required field before throwing, so one exception reports
	''' all of them rather than only the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo)
		Dim strAux as String = ""
  		Try
	 		
			' A start date equal to the value converted from this literal is treated as missing,
			' which makes that date count as no value.
			If (objHistoricoCargoEmpresaInfo.DataInicio_HCarEmp = CDate("#12:00:00 AM#")) Then
				strAux = strAux & "DataInicio_HCarEmp,"
			End If 	
			' Only a Nothing reference counts as missing here. An empty string for CodCbo_HCarEmp
			' passes the check.
			If (objHistoricoCargoEmpresaInfo.CodCbo_HCarEmp Is Nothing) Then
				strAux = strAux & "CodCbo_HCarEmp,"
			End If 	
	
			' When both fields are missing, strAux is "DataInicio_HCarEmp,CodCbo_HCarEmp,",
			' complete with the trailing comma, and it is passed as the second argument of the
			' exception.
			If(strAux <> "") Then			
				Throw New ExceptionValoresInvalidos("", strAux)			
			End If		
		Catch
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Writes an info object into the loaded rows. If a row with the same key is already loaded it
	''' is overwritten in place; otherwise a new row is appended. Num_HCarEmp is never assigned
	''' here.
	''' </summary>
	Public Overloads Sub AddNew(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo)
  		Try

			ValidaDados(objHistoricoCargoEmpresaInfo)
			
			' The lookup is attempted only when rows are loaded. An empty entity goes straight to
			' AddNew.
			If (MyBase.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objHistoricoCargoEmpresaInfo)
				' EOF after the lookup means no loaded row has this key, so a new row is created.
				' Otherwise the found row becomes the target of the assignments below.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If 
            Else
                MyBase.AddNew()
			End If
			
			' Nullable columns follow this pattern: a null in the info becomes a null column, and
			' anything else is copied through the typed property.
			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodCargo_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodCargo_HCarEmp)
			Else
				Me.CodCargo_HCarEmp = objHistoricoCargoEmpresaInfo.CodCargo_HCarEmp
			End If

			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodEmp_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodEmp_HCarEmp)
			Else
				Me.CodEmp_HCarEmp = objHistoricoCargoEmpresaInfo.CodEmp_HCarEmp
			End If

			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().Descr_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().Descr_HCarEmp)
			Else
				Me.Descr_HCarEmp = objHistoricoCargoEmpresaInfo.Descr_HCarEmp
			End If

			' DataInicio_HCarEmp is copied without a null check because ValidaDados has already
			' rejected an info whose start date equals the missing value.
			Me.DataInicio_HCarEmp = objHistoricoCargoEmpresaInfo.DataInicio_HCarEmp
			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().DataTermino_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().DataTermino_HCarEmp)
			Else
				Me.DataTermino_HCarEmp = objHistoricoCargoEmpresaInfo.DataTermino_HCarEmp
			End If

			' CodCbo_HCarEmp, AtInat_HCarEmp and Acao_HCarEmp are also copied unconditionally.
			' CodCbo_HCarEmp is known not to be Nothing after validation.
			Me.CodCbo_HCarEmp = objHistoricoCargoEmpresaInfo.CodCbo_HCarEmp
			Me.AtInat_HCarEmp = objHistoricoCargoEmpresaInfo.AtInat_HCarEmp
			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().Anexos_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().Anexos_HCarEmp)
			Else
				Me.Anexos_HCarEmp = objHistoricoCargoEmpresaInfo.Anexos_HCarEmp
			End If

			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().UsrAlt_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().UsrAlt_HCarEmp)
			Else
				Me.UsrAlt_HCarEmp = objHistoricoCargoEmpresaInfo.UsrAlt_HCarEmp
			End If

			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().DataAlt_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().DataAlt_HCarEmp)
			Else
				Me.DataAlt_HCarEmp = objHistoricoCargoEmpresaInfo.DataAlt_HCarEmp
			End If

			If (objHistoricoCargoEmpresaInfo.IsColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodEvento_HCarEmp)) Then
				MyBase.SetColumnNull(objHistoricoCargoEmpresaInfo.ColumnNames().CodEvento_HCarEmp)
			Else
				Me.CodEvento_HCarEmp = objHistoricoCargoEmpresaInfo.CodEvento_HCarEmp
			End If

			Me.Acao_HCarEmp = objHistoricoCargoEmpresaInfo.Acao_HCarEmp
   		Catch
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Validates, lets the base insert the info, and then returns the key read from the info object
	''' as an Integer.
	''' </summary>
	Public Function Insert(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo) As Integer
		Dim varRet As Integer
  		Try
   			ValidaDados(objHistoricoCargoEmpresaInfo)
			MyBase.Insert(objHistoricoCargoEmpresaInfo)
			' CInt on a Long raises an OverflowException when the key exceeds Integer.MaxValue.
			' For example, a key of 3000000000 fails here after the insert has already run.
			varRet = CInt(objHistoricoCargoEmpresaInfo.Num_HCarEmp)
			Return (varRet)
		Catch
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates the info and then hands it to the base update. Validation failures throw before
	''' anything reaches the base.
	''' </summary>
	Public Sub Alter(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo)
  		Try
			ValidaDados(objHistoricoCargoEmpresaInfo)
			MyBase.Alter(objHistoricoCargoEmpresaInfo)
		Catch
			Throw
		End Try		
	End Sub

	''' <summary>
	''' Wraps a bare key in a fresh info object and calls the info overload, so both delete paths
	''' end up in the same code.
	''' </summary>
	Public Sub Delete(Num_HCarEmp as Long)
		Dim objHistoricoCargoEmpresaInfo As HistoricoCargoEmpresaInfo = New HistoricoCargoEmpresaInfo()
	
  		Try
		
  	  		ValidaDELETE  (Num_HCarEmp)

			objHistoricoCargoEmpresaInfo.Num_HCarEmp = Num_HCarEmp
  	  		' Resolves to the info overload because the argument type is
  	  		' HistoricoCargoEmpresaInfo.
  	  		Delete(objHistoricoCargoEmpresaInfo)
		Catch
			Throw
		End Try	
	End Sub	

	''' <summary>
	''' Deletes through the base class and then, when rows are loaded, removes the matching row from
	''' the local set so the in-memory view matches the table.
	''' </summary>
	Public Sub Delete(objHistoricoCargoEmpresaInfo as HistoricoCargoEmpresaInfo)
  		Dim objHistoricoCargoEmpresa As HistoricoCargoEmpresa = New HistoricoCargoEmpresa
  		Try
  	  		ValidaDELETE  (objHistoricoCargoEmpresaInfo.Num_HCarEmp)
			' The base delete runs first. If it throws, the local rows are left untouched.
			MyBase.Delete(objHistoricoCargoEmpresaInfo)

			' With no loaded rows there is nothing local to remove, so the position and filter
			' bookkeeping is skipped.
			If (MyBase.RowCount <> 0) Then
				'armazena dados necessários ao RestaurarPosicaoFiltro
				MyBase.ArmazenarPosicaoEFiltro()
				
				' A separate info object carrying only the key is used for the lookup, so the
				' search matches on Num_HCarEmp alone.
				Dim objHistoricoCargoEmpresaPurgeInfo as New HistoricoCargoEmpresaInfo()
				objHistoricoCargoEmpresaPurgeInfo.Num_HCarEmp = objHistoricoCargoEmpresaInfo.Num_HCarEmp
				
				' The lookup moves the cursor, and possibly the filter, which is why both are
				' stored beforehand and restored afterwards.
				MyBase.FindByPrimaryKey(objHistoricoCargoEmpresaPurgeInfo)
				If (Not Me.DefaultView.EOF) Then
					' Removes only the current row, which is the one the lookup found.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change on that row alone keeps it from being sent to the
					' database again as a pending delete.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If 

				' Returns the view to the position and filter that were stored before the lookup,
				' whether or not a row was found.
				MyBase.RestaurarPosicaoFiltro()
				
			End If
		Catch
			Throw
		End Try		

	End Sub	

  	''' <summary>
  	''' Copies the current row into a new info object. Nullable columns are copied only when they
  	''' are not null, so a null leaves the info's default value in place.
  	''' </summary>
  	Public Function GetInfoData() As HistoricoCargoEmpresaInfo
		Dim objInfoData as New HistoricoCargoEmpresaInfo()

		' This test is false when BOF or EOF holds, which an ADO recordset reports when there is
		' no current row; a default info then comes back. A null column leaves the matching info
		' field at its default.
		If((Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)) Then
			' The key is copied unconditionally, because an identity column has a value on every
			' stored row.
			objInfoData.Num_HCarEmp = Me.Num_HCarEmp

			If Not MyBase.IsColumnNull(ColumnNames.CodCargo_HCarEmp) Then
				objInfoData.CodCargo_HCarEmp = Me.CodCargo_HCarEmp
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CodEmp_HCarEmp) Then
				objInfoData.CodEmp_HCarEmp = Me.CodEmp_HCarEmp
			End If

			If Not MyBase.IsColumnNull(ColumnNames.Descr_HCarEmp) Then
				objInfoData.Descr_HCarEmp = Me.Descr_HCarEmp
			End If

   			' DataInicio_HCarEmp is read without a null check, in line with it being required on
   			' AddNew and Insert.
   			objInfoData.DataInicio_HCarEmp = Me.DataInicio_HCarEmp
			If Not MyBase.IsColumnNull(ColumnNames.DataTermino_HCarEmp) Then
				objInfoData.DataTermino_HCarEmp = Me.DataTermino_HCarEmp
			End If


			' CodCbo_HCarEmp, AtInat_HCarEmp and Acao_HCarEmp are read unconditionally, matching
			' the columns AddNew assigns without a null test.
			objInfoData.CodCbo_HCarEmp = Me.CodCbo_HCarEmp
			objInfoData.AtInat_HCarEmp = Me.AtInat_HCarEmp
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_HCarEmp) Then
				objInfoData.Anexos_HCarEmp = Me.Anexos_HCarEmp
			End If

			If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_HCarEmp) Then
				objInfoData.UsrAlt_HCarEmp = Me.UsrAlt_HCarEmp
			End If

			If Not MyBase.IsColumnNull(ColumnNames.DataAlt_HCarEmp) Then
				objInfoData.DataAlt_HCarEmp = Me.DataAlt_HCarEmp
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CodEvento_HCarEmp) Then
				objInfoData.CodEvento_HCarEmp = Me.CodEvento_HCarEmp
			End If

			objInfoData.Acao_HCarEmp = Me.Acao_HCarEmp
	 	End If

		Return(objInfoData)		
  	End Function	

	''' <summary>
	''' Typed ADO parameter definitions, one per column. The names carry "@", and the insert code
	''' strips that sign to get column names.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
		
	
		''' <summary>
		''' Each read calls the factory again rather than returning a cached field. Size is 0 for
		''' fixed-width types such as BigInt.
		''' </summary>
		Public Shared ReadOnly Property Num_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_HCarEmp", SqlDbType.BigInt, 0)
			End Get
        End Property

		Public Shared ReadOnly Property CodCargo_HCarEmp() As Parameter
			Get
				' VarChar parameters carry their length: 5 here, 255 for Descr_HCarEmp, 10 for
				' CodCbo_HCarEmp and 8 for UsrAlt_HCarEmp.
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_HCarEmp", SqlDbType.VarChar, 5)
			End Get
        End Property

		Public Shared ReadOnly Property CodEmp_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_HCarEmp", SqlDbType.SmallInt, 0)
			End Get
        End Property

		Public Shared ReadOnly Property Descr_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_HCarEmp", SqlDbType.VarChar, 255)
			End Get
        End Property

		Public Shared ReadOnly Property DataInicio_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HCarEmp", SqlDbType.DateTime, 0)
			End Get
        End Property

		Public Shared ReadOnly Property DataTermino_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HCarEmp", SqlDbType.DateTime, 0)
			End Get
        End Property

		Public Shared ReadOnly Property CodCbo_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCbo_HCarEmp", SqlDbType.VarChar, 10)
			End Get
        End Property

		Public Shared ReadOnly Property AtInat_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_HCarEmp", SqlDbType.TinyInt, 0)
			End Get
        End Property

		Public Shared ReadOnly Property Anexos_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HCarEmp", SqlDbType.TinyInt, 0)
			End Get
        End Property

		Public Shared ReadOnly Property UsrAlt_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HCarEmp", SqlDbType.VarChar, 8)
			End Get
        End Property

		Public Shared ReadOnly Property DataAlt_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HCarEmp", SqlDbType.DateTime, 0)
			End Get
        End Property

		Public Shared ReadOnly Property CodEvento_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HCarEmp", SqlDbType.BigInt, 0)
			End Get
        End Property

		Public Shared ReadOnly Property Acao_HCarEmp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Acao_HCarEmp", SqlDbType.TinyInt, 0)
			End Get
        End Property


	End Class

	#Region "Properties"	
		
	''' <summary>
	''' Typed accessors read and write the current row. Each one passes its slot in fields together
	''' with the column name to GetField, and the base getters and setters do the type conversion.
	''' </summary>
	Public Overridable Property Num_HCarEmp As Long
		Get
			' Reads the current row, so the result depends on the cursor position set by loads,
			' Item or lookups.
			Return MyBase.GetLong(MyBase.GetField(fields.Num_HCarEmp, ColumnNames.Num_HCarEmp))
		End Get
		Set(Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_HCarEmp, ColumnNames.Num_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodCargo_HCarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_HCarEmp, ColumnNames.CodCargo_HCarEmp))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_HCarEmp, ColumnNames.CodCargo_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodEmp_HCarEmp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_HCarEmp, ColumnNames.CodEmp_HCarEmp))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_HCarEmp, ColumnNames.CodEmp_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property Descr_HCarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_HCarEmp, ColumnNames.Descr_HCarEmp))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_HCarEmp, ColumnNames.Descr_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_HCarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_HCarEmp, ColumnNames.DataInicio_HCarEmp))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_HCarEmp, ColumnNames.DataInicio_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_HCarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_HCarEmp, ColumnNames.DataTermino_HCarEmp))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_HCarEmp, ColumnNames.DataTermino_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodCbo_HCarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCbo_HCarEmp, ColumnNames.CodCbo_HCarEmp))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCbo_HCarEmp, ColumnNames.CodCbo_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property AtInat_HCarEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_HCarEmp, ColumnNames.AtInat_HCarEmp))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_HCarEmp, ColumnNames.AtInat_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property Anexos_HCarEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_HCarEmp, ColumnNames.Anexos_HCarEmp))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_HCarEmp, ColumnNames.Anexos_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_HCarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HCarEmp, ColumnNames.UsrAlt_HCarEmp))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_HCarEmp, ColumnNames.UsrAlt_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_HCarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HCarEmp, ColumnNames.DataAlt_HCarEmp))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HCarEmp, ColumnNames.DataAlt_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodEvento_HCarEmp As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.CodEvento_HCarEmp, ColumnNames.CodEvento_HCarEmp))
		End Get
		Set(Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.CodEvento_HCarEmp, ColumnNames.CodEvento_HCarEmp), Value)
		End Set
	End Property

	Public Overridable Property Acao_HCarEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Acao_HCarEmp, ColumnNames.Acao_HCarEmp))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Acao_HCarEmp, ColumnNames.Acao_HCarEmp), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map between text and typed values. A null column reads as String.Empty,
	''' and assigning String.Empty writes a null.
	''' </summary>
	Public Overridable Property s_Num_HCarEmp As String
		Get
			' Checked by column name before any conversion, so a null key never reaches the
			' Long-to-string helper.
			If MyBase.IsColumnNull(ColumnNames.Num_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_HCarEmp, ColumnNames.Num_HCarEmp))
			End If
		End Get
		Set(Value As String)
			' Only the exact empty string sets a null. Other text is converted by the base helper;
			' for example "42" becomes 42 through SetLongAsString and is then stored through the
			' typed setter.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_HCarEmp)
			Else
				' Going through Me.Num_HCarEmp means any override of the typed property also
				' applies to text assignments.
				Me.Num_HCarEmp = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCargo_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargo_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_HCarEmp, ColumnNames.CodCargo_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCargo_HCarEmp)
			Else
				Me.CodCargo_HCarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmp_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEmp_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_HCarEmp, ColumnNames.CodEmp_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodEmp_HCarEmp)
			Else
				Me.CodEmp_HCarEmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_HCarEmp, ColumnNames.Descr_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_HCarEmp)
			Else
				Me.Descr_HCarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicio_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_HCarEmp, ColumnNames.DataInicio_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataInicio_HCarEmp)
			Else
				Me.DataInicio_HCarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataTermino_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_HCarEmp, ColumnNames.DataTermino_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataTermino_HCarEmp)
			Else
				Me.DataTermino_HCarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCbo_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCbo_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCbo_HCarEmp, ColumnNames.CodCbo_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCbo_HCarEmp)
			Else
				Me.CodCbo_HCarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_HCarEmp, ColumnNames.AtInat_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_HCarEmp)
			Else
				Me.AtInat_HCarEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_HCarEmp, ColumnNames.Anexos_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_HCarEmp)
			Else
				Me.Anexos_HCarEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HCarEmp, ColumnNames.UsrAlt_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_HCarEmp)
			Else
				Me.UsrAlt_HCarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HCarEmp, ColumnNames.DataAlt_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_HCarEmp)
			Else
				Me.DataAlt_HCarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEvento_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEvento_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.CodEvento_HCarEmp, ColumnNames.CodEvento_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodEvento_HCarEmp)
			Else
				Me.CodEvento_HCarEmp = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Acao_HCarEmp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Acao_HCarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Acao_HCarEmp, ColumnNames.Acao_HCarEmp))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Acao_HCarEmp)
			Else
				Me.Acao_HCarEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	#End Region	

		
	''' <summary>
	''' Holds the Field slots handed to GetField by every typed accessor. One instance exists per
	''' entity.
	''' </summary>
	Private fields As MyFields = New MyFields() 
	
		
	#Region "String Properties"

		
	''' <summary>
	''' One Field slot per column, used only as the first argument to GetField in the typed property
	''' getters and setters.
	''' </summary>
	Private Class MyFields
				
		Public Property Num_HCarEmp As Field
		Public Property CodCargo_HCarEmp As Field
		Public Property CodEmp_HCarEmp As Field
		Public Property Descr_HCarEmp As Field
		Public Property DataInicio_HCarEmp As Field
		Public Property DataTermino_HCarEmp As Field
		Public Property CodCbo_HCarEmp As Field
		Public Property AtInat_HCarEmp As Field
		Public Property Anexos_HCarEmp As Field
		Public Property UsrAlt_HCarEmp As Field
		Public Property DataAlt_HCarEmp As Field
		Public Property CodEvento_HCarEmp As Field
		Public Property Acao_HCarEmp As Field
	End Class

	#End Region		

End Class
#End Region
