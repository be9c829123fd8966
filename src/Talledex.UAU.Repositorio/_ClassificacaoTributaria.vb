' Maps the ClassificacaoTributaria table onto a SqlClientEntity. Typed and string-typed properties
' read and write the fields of the current row. Nested builder classes register WHERE conditions,
' aggregate parameters and join conditions with the entity's Query. Writes go through the
' Info-based methods, which check the required fields and then hand off to the base Insert, Alter
' and Delete, while GetInsertCommand, GetUpdateCommand and GetDeleteCommand build their ADO
' commands from the shared Parameters factory. QuerySource, set in the constructor, names the
' table in every generated statement and in each where registration, and the builder objects are
' created lazily and cached until their reset method clears them.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived type such as the ClassificacaoTributaria class
''' that Delete(info) constructs. The column properties are Overridable, so a derived type can
''' replace how a single field is read or written.
''' </summary>
Public MustInherit Class _ClassificacaoTributaria
	Inherits SqlClientEntity

	''' <summary>
	''' Created on the first read of Where and then kept for the life of the entity. Conditions
	''' cached inside it therefore persist across calls until WhereClauseReset clears them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused afterwards, in the same way as
	''' _whereClause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Filled on the first call to ColumnNamesCOM, after which that single instance is returned to
	''' every caller.
	''' </summary>
	Private q As ClassificacaoTributariaColumnNames

	Public Sub New()
		' Every statement built below (LoadAll, LoadByPrimaryKey, INSERT, DELETE) uses this value
		' as its table name, as does each WHERE registration. Changing it here retargets all of
		' them.
		Me.QuerySource = "ClassificacaoTributaria"
	End Sub

	''' <summary>
	''' Returns the same WhereClause on every read, so the cached per-column parameters inside it
	''' are shared by all callers of this entity.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Returns the same AggregateClause on every read, so the cached aggregate parameters inside it
	''' are shared by all callers of this entity.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Gives COM callers the column names as instance properties of a ComClass type. ColumnNames
	''' holds the same names as Const members but is marked not COM visible.
	''' </summary>
	Public Function ColumnNamesCOM() As ClassificacaoTributariaColumnNames
		If q Is Nothing Then
			q = New ClassificacaoTributariaColumnNames()
		End If
		Return q
	End Function

#Region " Where Clause "
	''' <summary>
	''' Builds equality conditions per column. Its own properties hand back one cached parameter per
	''' column, while TearOff registers a fresh parameter on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region " TearOff's class "

		<System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so that each property can reach the entity's Query
            ''' through _clause._entity.
            ''' </summary>
            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
	
		
			''' <summary>
			''' Each read constructs a new WhereParameter with the Equal operand and registers it.
			''' Reading this property twice therefore adds two separate conditions on Num_ct, which
			''' lets a caller place a second condition on the same column.
			''' </summary>
			Public ReadOnly Property Num_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ct, Parameters.Num_ct, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, so it applies to
					' the ClassificacaoTributaria table rather than to any joined alias.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property NumST_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumST_ct, Parameters.NumST_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property Codigo_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_ct, Parameters.Codigo_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property Descricao_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ct, Parameters.Descricao_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property AtInat_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ct, Parameters.AtInat_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property UsrCad_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property DataCad_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ct, Parameters.DataCad_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property PorcentReducaoCBS_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentReducaoCBS_ct, Parameters.PorcentReducaoCBS_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property PorcentReducaoIBS_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentReducaoIBS_ct, Parameters.PorcentReducaoIBS_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property TributacaoRegular_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TributacaoRegular_ct, Parameters.TributacaoRegular_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
		
			Public ReadOnly Property TipoAliquota_ct() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAliquota_ct, Parameters.TipoAliquota_ct, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
	
			''' <summary>
			''' Set only by the constructor and used by every property to reach
			''' _clause._entity.Query.
			''' </summary>
			Private _clause as WhereClause
        End Class
#End Region	' TearOff's class
		
		''' <summary>
		''' The first read builds and registers the parameter through TearOff, and later reads
		''' return that same object without registering again. A caller can set its value repeatedly
		''' and still produce a single condition.
		''' </summary>
		Public ReadOnly Property Num_ct() As WhereParameter 
			Get
				' A Nothing cache means either the first read or a read after WhereClauseReset.
				' Both cases go to TearOff and register a new parameter.
				If _Num_ct_W Is Nothing Then
					_Num_ct_W = TearOff.Num_ct
				End If
				Return _Num_ct_W
			End Get
		End Property
		
		Public ReadOnly Property NumST_ct() As WhereParameter 
			Get
				If _NumST_ct_W Is Nothing Then
					_NumST_ct_W = TearOff.NumST_ct
				End If
				Return _NumST_ct_W
			End Get
		End Property
		
		Public ReadOnly Property Codigo_ct() As WhereParameter 
			Get
				If _Codigo_ct_W Is Nothing Then
					_Codigo_ct_W = TearOff.Codigo_ct
				End If
				Return _Codigo_ct_W
			End Get
		End Property
		
		Public ReadOnly Property Descricao_ct() As WhereParameter 
			Get
				If _Descricao_ct_W Is Nothing Then
					_Descricao_ct_W = TearOff.Descricao_ct
				End If
				Return _Descricao_ct_W
			End Get
		End Property
		
		Public ReadOnly Property AtInat_ct() As WhereParameter 
			Get
				If _AtInat_ct_W Is Nothing Then
					_AtInat_ct_W = TearOff.AtInat_ct
				End If
				Return _AtInat_ct_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_ct() As WhereParameter 
			Get
				If _UsrCad_ct_W Is Nothing Then
					_UsrCad_ct_W = TearOff.UsrCad_ct
				End If
				Return _UsrCad_ct_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_ct() As WhereParameter 
			Get
				If _DataCad_ct_W Is Nothing Then
					_DataCad_ct_W = TearOff.DataCad_ct
				End If
				Return _DataCad_ct_W
			End Get
		End Property
		
		Public ReadOnly Property PorcentReducaoCBS_ct() As WhereParameter 
			Get
				If _PorcentReducaoCBS_ct_W Is Nothing Then
					_PorcentReducaoCBS_ct_W = TearOff.PorcentReducaoCBS_ct
				End If
				Return _PorcentReducaoCBS_ct_W
			End Get
		End Property
		
		Public ReadOnly Property PorcentReducaoIBS_ct() As WhereParameter 
			Get
				If _PorcentReducaoIBS_ct_W Is Nothing Then
					_PorcentReducaoIBS_ct_W = TearOff.PorcentReducaoIBS_ct
				End If
				Return _PorcentReducaoIBS_ct_W
			End Get
		End Property
		
		Public ReadOnly Property TributacaoRegular_ct() As WhereParameter 
			Get
				If _TributacaoRegular_ct_W Is Nothing Then
					_TributacaoRegular_ct_W = TearOff.TributacaoRegular_ct
				End If
				Return _TributacaoRegular_ct_W
			End Get
		End Property
		
		Public ReadOnly Property TipoAliquota_ct() As WhereParameter 
			Get
				If _TipoAliquota_ct_W Is Nothing Then
					_TipoAliquota_ct_W = TearOff.TipoAliquota_ct
				End If
				Return _TipoAliquota_ct_W
			End Get
		End Property
		
		''' <summary>
		''' One cache slot per column, read by the matching property above and set back to Nothing
		''' by WhereClauseReset.
		''' </summary>
		Private _Num_ct_W As WhereParameter = Nothing
		Private _NumST_ct_W As WhereParameter = Nothing
		Private _Codigo_ct_W As WhereParameter = Nothing
		Private _Descricao_ct_W As WhereParameter = Nothing
		Private _AtInat_ct_W As WhereParameter = Nothing
		Private _UsrCad_ct_W As WhereParameter = Nothing
		Private _DataCad_ct_W As WhereParameter = Nothing
		Private _PorcentReducaoCBS_ct_W As WhereParameter = Nothing
		Private _PorcentReducaoIBS_ct_W As WhereParameter = Nothing
		Private _TributacaoRegular_ct_W As WhereParameter = Nothing
		Private _TipoAliquota_ct_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the where parameters held by the entity's
		''' Query. The next read of any column property then builds and registers a new parameter,
		''' rather than returning an object from the previous query.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Num_ct_W = Nothing
			_NumST_ct_W = Nothing
			_Codigo_ct_W = Nothing
			_Descricao_ct_W = Nothing
			_AtInat_ct_W = Nothing
			_UsrCad_ct_W = Nothing
			_DataCad_ct_W = Nothing
			_PorcentReducaoCBS_ct_W = Nothing
			_PorcentReducaoIBS_ct_W = Nothing
			_TributacaoRegular_ct_W = Nothing
			_TipoAliquota_ct_W = Nothing
			' Runs after the caches are cleared, so the local cache and the Query's parameter list
			' are emptied together in one call.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		''' <summary>
		''' The entity whose Query receives every registration, passed in by the outer class's Where
		''' property.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New (entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per WhereClause and reused. Each of its properties still registers a new
		''' parameter on every read.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				end if
				
				Return _tearOff
			End Get
		End Property

    End Class	


#End Region	

#Region " Aggregate Clause "
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters, with the same split between cached properties
	''' and the TearOff properties that register on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

#Region " TearOff's class "

		<System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
	

		
			''' <summary>
			''' Each read constructs and registers a new AggregateParameter, so two reads add two
			''' aggregates on Num_ct.
			''' </summary>
			Public ReadOnly Property Num_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ct, Parameters.Num_ct)
					' Unlike the where registration, no QuerySource is passed with the aggregate
					' parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumST_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumST_ct, Parameters.NumST_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ct, Parameters.Codigo_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ct, Parameters.Descricao_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ct, Parameters.AtInat_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ct, Parameters.DataCad_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoCBS_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentReducaoCBS_ct, Parameters.PorcentReducaoCBS_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentReducaoIBS_ct, Parameters.PorcentReducaoIBS_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TributacaoRegular_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TributacaoRegular_ct, Parameters.TributacaoRegular_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAliquota_ct() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAliquota_ct, Parameters.TipoAliquota_ct)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor and used by every property to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
        End Class
#End Region	' TearOff's class

			''' <summary>
			''' The first read registers the aggregate through TearOff, and later reads return the
			''' cached object until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property Num_ct() As AggregateParameter 
				Get
					If _Num_ct_W Is Nothing Then
						_Num_ct_W = TearOff.Num_ct
					End If
					Return _Num_ct_W
				End Get
			End Property

			Public ReadOnly Property NumST_ct() As AggregateParameter 
				Get
					If _NumST_ct_W Is Nothing Then
						_NumST_ct_W = TearOff.NumST_ct
					End If
					Return _NumST_ct_W
				End Get
			End Property

			Public ReadOnly Property Codigo_ct() As AggregateParameter 
				Get
					If _Codigo_ct_W Is Nothing Then
						_Codigo_ct_W = TearOff.Codigo_ct
					End If
					Return _Codigo_ct_W
				End Get
			End Property

			Public ReadOnly Property Descricao_ct() As AggregateParameter 
				Get
					If _Descricao_ct_W Is Nothing Then
						_Descricao_ct_W = TearOff.Descricao_ct
					End If
					Return _Descricao_ct_W
				End Get
			End Property

			Public ReadOnly Property AtInat_ct() As AggregateParameter 
				Get
					If _AtInat_ct_W Is Nothing Then
						_AtInat_ct_W = TearOff.AtInat_ct
					End If
					Return _AtInat_ct_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_ct() As AggregateParameter 
				Get
					If _UsrCad_ct_W Is Nothing Then
						_UsrCad_ct_W = TearOff.UsrCad_ct
					End If
					Return _UsrCad_ct_W
				End Get
			End Property

			Public ReadOnly Property DataCad_ct() As AggregateParameter 
				Get
					If _DataCad_ct_W Is Nothing Then
						_DataCad_ct_W = TearOff.DataCad_ct
					End If
					Return _DataCad_ct_W
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoCBS_ct() As AggregateParameter 
				Get
					If _PorcentReducaoCBS_ct_W Is Nothing Then
						_PorcentReducaoCBS_ct_W = TearOff.PorcentReducaoCBS_ct
					End If
					Return _PorcentReducaoCBS_ct_W
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_ct() As AggregateParameter 
				Get
					If _PorcentReducaoIBS_ct_W Is Nothing Then
						_PorcentReducaoIBS_ct_W = TearOff.PorcentReducaoIBS_ct
					End If
					Return _PorcentReducaoIBS_ct_W
				End Get
			End Property

			Public ReadOnly Property TributacaoRegular_ct() As AggregateParameter 
				Get
					If _TributacaoRegular_ct_W Is Nothing Then
						_TributacaoRegular_ct_W = TearOff.TributacaoRegular_ct
					End If
					Return _TributacaoRegular_ct_W
				End Get
			End Property

			Public ReadOnly Property TipoAliquota_ct() As AggregateParameter 
				Get
					If _TipoAliquota_ct_W Is Nothing Then
						_TipoAliquota_ct_W = TearOff.TipoAliquota_ct
					End If
					Return _TipoAliquota_ct_W
				End Get
			End Property


		''' <summary>
		''' Cache slots read by the aggregate properties above and set back to Nothing by
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_ct_W As AggregateParameter = Nothing
		Private _NumST_ct_W As AggregateParameter = Nothing
		Private _Codigo_ct_W As AggregateParameter = Nothing
		Private _Descricao_ct_W As AggregateParameter = Nothing
		Private _AtInat_ct_W As AggregateParameter = Nothing
		Private _UsrCad_ct_W As AggregateParameter = Nothing
		Private _DataCad_ct_W As AggregateParameter = Nothing
		Private _PorcentReducaoCBS_ct_W As AggregateParameter = Nothing
		Private _PorcentReducaoIBS_ct_W As AggregateParameter = Nothing
		Private _TributacaoRegular_ct_W As AggregateParameter = Nothing
		Private _TipoAliquota_ct_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the aggregate caches and flushes the Query's aggregate parameters, so the next
		''' property read registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ct_W = Nothing
		_NumST_ct_W = Nothing
		_Codigo_ct_W = Nothing
		_Descricao_ct_W = Nothing
		_AtInat_ct_W = Nothing
		_UsrCad_ct_W = Nothing
		_DataCad_ct_W = Nothing
		_PorcentReducaoCBS_ct_W = Nothing
		_PorcentReducaoIBS_ct_W = Nothing
		_TributacaoRegular_ct_W = Nothing
		_TipoAliquota_ct_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Supplied by the outer class's Aggregate property, and the target of every
		''' AddAggregateParameter call.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New (entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Created once per AggregateClause and reused, while its properties still add a new
		''' aggregate on every read.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				Return _tearOff
			End Get
		End Property

	End Class


#End Region	

#Region " Generico não usados  "
	''' <summary>
	''' Loads every row and column of the table. No parameter dictionary is passed, because the text
	''' contains no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' With the constructor's QuerySource, the command text is SELECT * FROM
		' ClassificacaoTributaria, with no brackets around the table name.
		Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource), parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row or rows matching one Num_ct value. The result of LoadFromSql is returned
	''' unchanged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ct As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' The dictionary pairs the Num_ct Parameter object with the requested key. It is used both
		' to build the declaration prefix and to bind the value in LoadFromSql.
		parametros.Add(Parameters.[Num_ct], Num_ct)
		' The statement begins with the text UAUADODBUtil builds from the parameter list, and the
		' SELECT is appended after it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty at this point, so the text ends with "WHERE ". The primary-key
		' condition is appended only at the LoadFromSql call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The condition comes from the base class, which uses GetPrimaryKeyFields and therefore
		' Num_ct.
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Forwards to the base AddNew, which keeps the parameterless form available next to the
	''' AddNew(info) overload further down.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private fields as MyFields= new MyFields
	
	''' <summary>
	''' Gets and sets Num_ct as an Integer through GetField. The s_Num_ct property below is the form
	''' that can also express a null value.
	''' </summary>
	Public Overridable Property [Num_ct]() As Integer
		Get
			' The literal passed to GetField must match ColumnNames.Num_ct. Renaming one without
			' the other would make the property and the where or join helpers disagree.
			Return MyBase.GetInteger(MyBase.GetField(fields.[Num_ct], "Num_ct"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.[Num_ct], "Num_ct"), Value)
		End Set
	End Property

	Public Overridable Property [NumST_ct]() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.[NumST_ct], "NumST_ct"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.[NumST_ct], "NumST_ct"), Value)
		End Set
	End Property

	Public Overridable Property [Codigo_ct]() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[Codigo_ct], "Codigo_ct"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.[Codigo_ct], "Codigo_ct"), Value)
		End Set
	End Property

	Public Overridable Property [Descricao_ct]() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[Descricao_ct], "Descricao_ct"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.[Descricao_ct], "Descricao_ct"), Value)
		End Set
	End Property

	''' <summary>
	''' AtInat_ct is stored as a Byte, matching the TinyInt type of its Parameter.
	''' </summary>
	Public Overridable Property [AtInat_ct]() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.[AtInat_ct], "AtInat_ct"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.[AtInat_ct], "AtInat_ct"), Value)
		End Set
	End Property

	Public Overridable Property [UsrCad_ct]() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[UsrCad_ct], "UsrCad_ct"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.[UsrCad_ct], "UsrCad_ct"), Value)
		End Set
	End Property

	''' <summary>
	''' DataCad_ct travels as DateTime. ValidaDadosNotNull reports it as missing when it equals the
	''' value CDate returns for the midnight literal.
	''' </summary>
	Public Overridable Property [DataCad_ct]() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.[DataCad_ct], "DataCad_ct"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.[DataCad_ct], "DataCad_ct"), Value)
		End Set
	End Property

	''' <summary>
	''' The two reduction percentages are Doubles, and their Parameters use the
	''' DataTypeEnum.adDouble overload rather than SqlDbType.
	''' </summary>
	Public Overridable Property [PorcentReducaoCBS_ct]() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.[PorcentReducaoCBS_ct], "PorcentReducaoCBS_ct"))
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.[PorcentReducaoCBS_ct], "PorcentReducaoCBS_ct"), Value)
		End Set
	End Property

	Public Overridable Property [PorcentReducaoIBS_ct]() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.[PorcentReducaoIBS_ct], "PorcentReducaoIBS_ct"))
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.[PorcentReducaoIBS_ct], "PorcentReducaoIBS_ct"), Value)
		End Set
	End Property

	''' <summary>
	''' TributacaoRegular_ct is a Boolean backed by a Bit parameter.
	''' </summary>
	Public Overridable Property [TributacaoRegular_ct]() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.[TributacaoRegular_ct], "TributacaoRegular_ct"))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.[TributacaoRegular_ct], "TributacaoRegular_ct"), value)
		End Set
	End Property

	''' <summary>
	''' TipoAliquota_ct is a Byte backed by a TinyInt parameter, the same pairing as AtInat_ct.
	''' </summary>
	Public Overridable Property [TipoAliquota_ct]() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.[TipoAliquota_ct], "TipoAliquota_ct"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.[TipoAliquota_ct], "TipoAliquota_ct"), Value)
		End Set
	End Property

	''' <summary>
	''' Exposes Num_ct as text, with the empty string standing for a database null in both
	''' directions.
	''' </summary>
	Public Overridable Property [s_Num_ct]() As String
		Get
			' The null check comes first, so a null column returns String.Empty instead of being
			' converted by GetIntegerAsString.
			If Me.IsColumnNull(ColumnNames.[Num_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.[Num_ct], "Num_ct"))
			End If
		End Get
		Set(value As String)
			' Under VB string comparison Nothing equals String.Empty. Assigning either one
			' therefore sets the column to null instead of converting it.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[Num_ct])
			Else
				' Goes through the typed setter, so any overriding Num_ct in a derived type also
				' takes effect for text input.
				Me.[Num_ct] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null-to-empty mapping for NumST_ct. The text is converted by SetIntegerAsString and
	''' then passed through the typed NumST_ct setter.
	''' </summary>
	Public Overridable Property [s_NumST_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[NumST_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.[NumST_ct], "NumST_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[NumST_ct])
			Else
				Me.[NumST_ct] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the text is passed through GetStringAsString and SetStringAsString. An
	''' empty string can therefore never be stored: it always becomes null.
	''' </summary>
	Public Overridable Property [s_Codigo_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[Codigo_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[Codigo_ct], "Codigo_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[Codigo_ct])
			Else
				Me.[Codigo_ct] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Descricao_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[Descricao_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[Descricao_ct], "Descricao_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[Descricao_ct])
			Else
				Me.[Descricao_ct] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is converted to a Byte by SetByteAsString, while an empty string or Nothing clears
	''' AtInat_ct to null.
	''' </summary>
	Public Overridable Property [s_AtInat_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[AtInat_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.[AtInat_ct], "AtInat_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[AtInat_ct])
			Else
				Me.[AtInat_ct] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_UsrCad_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[UsrCad_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[UsrCad_ct], "UsrCad_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[UsrCad_ct])
			Else
				Me.[UsrCad_ct] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date text is parsed by SetDateTimeAsString, and a null DataCad_ct reads back as an empty
	''' string.
	''' </summary>
	Public Overridable Property [s_DataCad_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[DataCad_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.[DataCad_ct], "DataCad_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[DataCad_ct])
			Else
				Me.[DataCad_ct] = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same mapping applied to the Double column PorcentReducaoCBS_ct, using the DoubleAsString
	''' helpers.
	''' </summary>
	Public Overridable Property [s_PorcentReducaoCBS_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[PorcentReducaoCBS_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.[PorcentReducaoCBS_ct], "PorcentReducaoCBS_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[PorcentReducaoCBS_ct])
			Else
				Me.[PorcentReducaoCBS_ct] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_PorcentReducaoIBS_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[PorcentReducaoIBS_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.[PorcentReducaoIBS_ct], "PorcentReducaoIBS_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[PorcentReducaoIBS_ct])
			Else
				Me.[PorcentReducaoIBS_ct] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Boolean text is converted by SetBooleanAsString, and an empty value sets
	''' TributacaoRegular_ct to null rather than to False.
	''' </summary>
	Public Overridable Property [s_TributacaoRegular_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[TributacaoRegular_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.[TributacaoRegular_ct], "TributacaoRegular_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[TributacaoRegular_ct])
			Else
				Me.[TributacaoRegular_ct] = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Byte mapping again, this time for TipoAliquota_ct.
	''' </summary>
	Public Overridable Property [s_TipoAliquota_ct]() As String
		Get
			If Me.IsColumnNull(ColumnNames.[TipoAliquota_ct]) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.[TipoAliquota_ct], "TipoAliquota_ct"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.[TipoAliquota_ct])
			Else
				Me.[TipoAliquota_ct] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "InsertCommand"

    ''' <summary>
    ''' Builds a parameterized INSERT that returns the new identity through the Num_ct output
    ''' parameter in the same command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sc As StringBuilder = New StringBuilder()
		Dim sp As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' After this call the parameter list holds the ten data columns in order, with Num_ct
		' last.
		CreateParameters(cmd)
		
		' Builds the column list and a matching "?" placeholder per parameter. For example, the
		' first entries produce "[NumST_ct],[Codigo_ct]," and "?,?,".
		For Each param As Parameter In cmd.Parameters
			' Num_ct is left out of the column list because its value comes from SCOPE_IDENTITY
			' after the insert.
			If param.Name <> Parameters.[Num_ct].Name Then
				sc.Append("[")
				' Strips the "@" prefix, so "@NumST_ct" becomes the column name NumST_ct.
				sc.Append(param.Name.Replace("@", ""))
				sc.Append("],")
				sp.Append("?,")
			End If
		Next

		Dim nulparam As Parameter = New ParameterClass()

		' Num_ct becomes an output parameter, which receives the identity value selected at the
		' end of the text.
		cmd.Parameters(Parameters.[Num_ct].Name).Direction = ParameterDirectionEnum.adParamOutput
		' The placeholders are positional: the ten input "?" marks bind to the first ten
		' parameters, and the final "?" binds to Num_ct. This is why Num_ct must stay last in
		' CreateParameters. ToString(0, Length - 1) drops the trailing comma from each list, and
		' the loop always adds ten entries, so that comma is present.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sc.ToString(0, sc.Length - 1), sp.ToString(0, sp.Length - 1), "?"})
	
		Return cmd
	End Function

#End Region

#Region "UpdateCommand"
	''' <summary>
	''' Uses the same parameter set as the insert, and leaves the UPDATE text to the base class's
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base class receives the full parameter list, including Num_ct in the last position,
		' to build the statement.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

#End Region
	
#Region "DeleteCommand"
	''' <summary>
	''' Builds a DELETE for a single row, identified by its primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL as StringBuilder = new StringBuilder()
		Dim cmd as Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is needed, because the WHERE condition is the only part of the
		' statement that takes a value.
		cmd.Parameters.Append(Parameters.Num_ct)
        ' The command text starts with the declaration text UAUADODBUtil builds from the command's
        ' parameters, and the DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The base class's primary-key condition, built from GetPrimaryKeyFields, completes the
        ' WHERE clause.
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
    End Function
#End Region

	''' <summary>
	''' Defines the one parameter order shared by the insert and update commands. Positional "?"
	''' binding depends on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.[NumST_ct])
		cmd.Parameters.Append(Parameters.[Codigo_ct])
		cmd.Parameters.Append(Parameters.[Descricao_ct])
		cmd.Parameters.Append(Parameters.[AtInat_ct])
		cmd.Parameters.Append(Parameters.[UsrCad_ct])
		cmd.Parameters.Append(Parameters.[DataCad_ct])
		cmd.Parameters.Append(Parameters.[PorcentReducaoCBS_ct])
		cmd.Parameters.Append(Parameters.[PorcentReducaoIBS_ct])
		cmd.Parameters.Append(Parameters.[TributacaoRegular_ct])
		cmd.Parameters.Append(Parameters.[TipoAliquota_ct])
		' Appended last so that it binds to the trailing "?" in the INSERT text.
		cmd.Parameters.Append(Parameters.[Num_ct])
	End Sub

	''' <summary>
	''' The only key column. The base class's GetWherePrimaryKey builds its WHERE condition from
	''' this array.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_ct"}
	End Function

	''' <summary>
	''' Names the column whose value the database generates, and it matches the output parameter set
	''' in GetInsertCommand.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_ct"
	End Function

#Region "Parameters"	
	''' <summary>
	''' Each property calls UAUADODBUtil.CriaADODBAParameter on every access, so every caller
	''' receives the result of a separate factory call.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters 
		Public Shared ReadOnly Property [Num_ct]() As Parameter 
			Get 
				' Num_ct, NumST_ct and the other fixed-size types pass 0 as the size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ct", SqlDbType.Int, 0 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [NumST_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumST_ct", SqlDbType.Int, 0 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [Codigo_ct]() As Parameter 
			Get 
				' VarChar of size 6 for Codigo_ct. Descricao_ct uses 1200 and UsrCad_ct uses 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ct", SqlDbType.VarChar, 6 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [Descricao_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ct", SqlDbType.VarChar, 1200 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [AtInat_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ct", SqlDbType.TinyInt, 0 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [UsrCad_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ct", SqlDbType.VarChar, 8 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [DataCad_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ct", SqlDbType.DateTime, 0 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [PorcentReducaoCBS_ct]() As Parameter 
			Get 
				' These two double parameters use the DataTypeEnum overload, which takes the extra
				' arguments 18 and 15.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_ct", DataTypeEnum.adDouble, 18 , 15)
			End Get
		End Property
	
		Public Shared ReadOnly Property [PorcentReducaoIBS_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_ct", DataTypeEnum.adDouble, 18 , 15)
			End Get
		End Property
	
		Public Shared ReadOnly Property [TributacaoRegular_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@TributacaoRegular_ct", SqlDbType.Bit, 0 )
			End Get
		End Property
	
		Public Shared ReadOnly Property [TipoAliquota_ct]() As Parameter 
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAliquota_ct", SqlDbType.TinyInt, 0 )
			End Get
		End Property
	
	End Class
#End Region	

#Region "ColumnNamesCOM"
	''' <summary>
	''' COM clients read the column names as instance properties of this class, obtained through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class ClassificacaoTributariaColumnNames

		Public ReadOnly Property [Num_ct]() As String
			Get
				Return "Num_ct"
			End Get
		End Property

		Public ReadOnly Property [NumST_ct]() As String
			Get
				Return "NumST_ct"
			End Get
		End Property

		Public ReadOnly Property [Codigo_ct]() As String
			Get
				Return "Codigo_ct"
			End Get
		End Property

		Public ReadOnly Property [Descricao_ct]() As String
			Get
				Return "Descricao_ct"
			End Get
		End Property

		Public ReadOnly Property [AtInat_ct]() As String
			Get
				Return "AtInat_ct"
			End Get
		End Property

		Public ReadOnly Property [UsrCad_ct]() As String
			Get
				Return "UsrCad_ct"
			End Get
		End Property

		Public ReadOnly Property [DataCad_ct]() As String
			Get
				Return "DataCad_ct"
			End Get
		End Property

		Public ReadOnly Property [PorcentReducaoCBS_ct]() As String
			Get
				Return "PorcentReducaoCBS_ct"
			End Get
		End Property

		Public ReadOnly Property [PorcentReducaoIBS_ct]() As String
			Get
				Return "PorcentReducaoIBS_ct"
			End Get
		End Property

		Public ReadOnly Property [TributacaoRegular_ct]() As String
			Get
				Return "TributacaoRegular_ct"
			End Get
		End Property

		Public ReadOnly Property [TipoAliquota_ct]() As String
			Get
				Return "TipoAliquota_ct"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Constants used as column names by WhereParameter, AggregateParameter, IsColumnNull and
	''' SetColumnNull, and as dictionary keys in the join conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		Public Const [Num_ct] As String = "Num_ct"
		Public Const [NumST_ct] As String = "NumST_ct"
		Public Const [Codigo_ct] As String = "Codigo_ct"
		Public Const [Descricao_ct] As String = "Descricao_ct"
		Public Const [AtInat_ct] As String = "AtInat_ct"
		Public Const [UsrCad_ct] As String = "UsrCad_ct"
		Public Const [DataCad_ct] As String = "DataCad_ct"
		Public Const [PorcentReducaoCBS_ct] As String = "PorcentReducaoCBS_ct"
		Public Const [PorcentReducaoIBS_ct] As String = "PorcentReducaoIBS_ct"
		Public Const [TributacaoRegular_ct] As String = "TributacaoRegular_ct"
		Public Const [TipoAliquota_ct] As String = "TipoAliquota_ct"

	End Class
#End Region	
#Region "MyFields"
	''' <summary>
	''' A private container with one Field property per column. It is only ever passed to GetField
	''' by the typed properties.
	''' </summary>
	Private class MyFields 
	
		Public Property [Num_ct]() As UAUADODB.Field
		
		
		Public Property [NumST_ct]() As UAUADODB.Field
		
		
		Public Property [Codigo_ct]() As UAUADODB.Field
		
		
		Public Property [Descricao_ct]() As UAUADODB.Field
		
		
		Public Property [AtInat_ct]() As UAUADODB.Field
		
		
		Public Property [UsrCad_ct]() As UAUADODB.Field
		
		
		Public Property [DataCad_ct]() As UAUADODB.Field
		
		
		Public Property [PorcentReducaoCBS_ct]() As UAUADODB.Field
		
		
		Public Property [PorcentReducaoIBS_ct]() As UAUADODB.Field
		
		
		Public Property [TributacaoRegular_ct]() As UAUADODB.Field
		
		
		Public Property [TipoAliquota_ct]() As UAUADODB.Field
		
		
	End Class

#End Region

    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount walks RowCount - 1 steps from the first row, which leaves
        ' the cursor on the last row. For example, RowCount 3 and Index 7 move twice.
        If Index >= RowCount Then

            Rewind()

            ' With RowCount 0 every Index ends up here, since 0 >= 0. The loop bound of -2 then
            ' runs no steps, leaving only the Rewind.
            For NF As Integer = 0 To RowCount - 2
                MoveNext()
            Next

        ElseIf Index <= 0 Then

            ' A zero or negative Index stays on the first row.
            Rewind()

        Else

            Rewind()

            ' Positions are zero-based: Index 2 runs the loop for 0 and 1, so two MoveNext calls
            ' land on the third row.
            For NF As Integer = 0 To Index - 1
                MoveNext()
            Next

        End If

    End Sub

#Region "Join Clauses"
	''' <summary>
	''' Creates the JoinsProxy on first access and hands it to the Query through SetJoins once.
	''' Later reads return the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if (Me._joins Is Nothing) then
				Me._joins = new JoinsProxy()
				' Calling SetJoins inside the Nothing check means the Query is linked to this one
				' JoinsProxy instance only.
				Me.Query.SetJoins(Me._joins)
			End if
				
			Return Me._joins	
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing	

	''' <summary>
	''' Wraps one JoinParameter of the query and adds join conditions to it, either through its own
	''' cached column properties or through AddJoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Delegates to the JoinParameter, which collects result columns from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's condition dictionary and every cached condition together. A
        ''' cache left set would otherwise return a condition that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ct_J = Nothing
            Me._NumST_ct_J = Nothing
            Me._Codigo_ct_J = Nothing
            Me._Descricao_ct_J = Nothing
            Me._AtInat_ct_J = Nothing
            Me._UsrCad_ct_J = Nothing
            Me._DataCad_ct_J = Nothing
            Me._PorcentReducaoCBS_ct_J = Nothing
            Me._PorcentReducaoIBS_ct_J = Nothing
            Me._TributacaoRegular_ct_J = Nothing
            Me._TipoAliquota_ct_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the derived key, or creates and adds one. If the key
        ''' already exists, the passed Operand is ignored and the existing condition is returned
        ''' unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jw As JoinCondition

            Dim key As String = ""

            If FromJoinClause Is Nothing Then
                ' Without a source clause, the key is the bare column name, such as "Num_ct" from
                ' "@Num_ct". This equals the ColumnNames constant, so the condition is shared with
                ' TearOffJoinParameter.Num_ct.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key qualifies the column by that clause's alias. For
                ' example, alias ct2 with Parameters.Num_ct gives "[ct2].[Num_ct]".
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                jw = Me._joinparameter.JoinConditions(key)
            Else
                ' The table argument is Nothing here, whereas the TearOffJoinParameter properties
                ' pass "ClassificacaoTributaria".
                jw = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jw)
            End If

            Return jw
        End Function

        ''' <summary>
        ''' Each JoinsProxy lookup passes in an existing JoinParameter, so several JoinClause
        ''' objects can wrap the same one.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Looks up the condition for a column by its ColumnNames key and creates it only if
        ''' absent. Repeated reads therefore return the same condition, even across different
        ''' JoinClause wrappers.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The dictionary check is what prevents duplicates. A new JoinClause starts
                    ' with empty caches but still finds the condition added earlier.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_ct)
                    Else
                        ' Creates an equality condition on the bare column name and tags it with
                        ' the ClassificacaoTributaria table name.
                        where = New JoinCondition(ColumnNames.Num_ct, Parameters.Num_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumST_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumST_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumST_ct)
                    Else
                        where = New JoinCondition(ColumnNames.NumST_ct, Parameters.NumST_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property Codigo_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_ct)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_ct, Parameters.Codigo_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property Descricao_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descricao_ct)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_ct, Parameters.Descricao_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property AtInat_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_ct)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_ct, Parameters.AtInat_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_ct)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_ct)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_ct, Parameters.DataCad_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property PorcentReducaoCBS_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentReducaoCBS_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcentReducaoCBS_ct)
                    Else
                        where = New JoinCondition(ColumnNames.PorcentReducaoCBS_ct, Parameters.PorcentReducaoCBS_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property PorcentReducaoIBS_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentReducaoIBS_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcentReducaoIBS_ct)
                    Else
                        where = New JoinCondition(ColumnNames.PorcentReducaoIBS_ct, Parameters.PorcentReducaoIBS_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property TributacaoRegular_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TributacaoRegular_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.TributacaoRegular_ct)
                    Else
                        where = New JoinCondition(ColumnNames.TributacaoRegular_ct, Parameters.TributacaoRegular_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property TipoAliquota_ct() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoAliquota_ct) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoAliquota_ct)
                    Else
                        where = New JoinCondition(ColumnNames.TipoAliquota_ct, Parameters.TipoAliquota_ct, "", WhereParameter.Operand.Equal, False, Nothing, "ClassificacaoTributaria")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Caches the condition from TearOff. The dictionary lookup in TearOff already returns the
        ''' same condition, so the cache only saves that lookup.
        ''' </summary>
        Public ReadOnly Property Num_ct() As JoinCondition
            Get
                If Me._Num_ct_J Is Nothing Then
                    Me._Num_ct_J = TearOff.Num_ct
                End If
                Return Me._Num_ct_J
            End Get
        End Property


        Public ReadOnly Property NumST_ct() As JoinCondition
            Get
                If Me._NumST_ct_J Is Nothing Then
                    Me._NumST_ct_J = TearOff.NumST_ct
                End If
                Return Me._NumST_ct_J
            End Get
        End Property


        Public ReadOnly Property Codigo_ct() As JoinCondition
            Get
                If Me._Codigo_ct_J Is Nothing Then
                    Me._Codigo_ct_J = TearOff.Codigo_ct
                End If
                Return Me._Codigo_ct_J
            End Get
        End Property


        Public ReadOnly Property Descricao_ct() As JoinCondition
            Get
                If Me._Descricao_ct_J Is Nothing Then
                    Me._Descricao_ct_J = TearOff.Descricao_ct
                End If
                Return Me._Descricao_ct_J
            End Get
        End Property


        Public ReadOnly Property AtInat_ct() As JoinCondition
            Get
                If Me._AtInat_ct_J Is Nothing Then
                    Me._AtInat_ct_J = TearOff.AtInat_ct
                End If
                Return Me._AtInat_ct_J
            End Get
        End Property


        Public ReadOnly Property UsrCad_ct() As JoinCondition
            Get
                If Me._UsrCad_ct_J Is Nothing Then
                    Me._UsrCad_ct_J = TearOff.UsrCad_ct
                End If
                Return Me._UsrCad_ct_J
            End Get
        End Property


        Public ReadOnly Property DataCad_ct() As JoinCondition
            Get
                If Me._DataCad_ct_J Is Nothing Then
                    Me._DataCad_ct_J = TearOff.DataCad_ct
                End If
                Return Me._DataCad_ct_J
            End Get
        End Property


        Public ReadOnly Property PorcentReducaoCBS_ct() As JoinCondition
            Get
                If Me._PorcentReducaoCBS_ct_J Is Nothing Then
                    Me._PorcentReducaoCBS_ct_J = TearOff.PorcentReducaoCBS_ct
                End If
                Return Me._PorcentReducaoCBS_ct_J
            End Get
        End Property


        Public ReadOnly Property PorcentReducaoIBS_ct() As JoinCondition
            Get
                If Me._PorcentReducaoIBS_ct_J Is Nothing Then
                    Me._PorcentReducaoIBS_ct_J = TearOff.PorcentReducaoIBS_ct
                End If
                Return Me._PorcentReducaoIBS_ct_J
            End Get
        End Property


        Public ReadOnly Property TributacaoRegular_ct() As JoinCondition
            Get
                If Me._TributacaoRegular_ct_J Is Nothing Then
                    Me._TributacaoRegular_ct_J = TearOff.TributacaoRegular_ct
                End If
                Return Me._TributacaoRegular_ct_J
            End Get
        End Property


        Public ReadOnly Property TipoAliquota_ct() As JoinCondition
            Get
                If Me._TipoAliquota_ct_J Is Nothing Then
                    Me._TipoAliquota_ct_J = TearOff.TipoAliquota_ct
                End If
                Return Me._TipoAliquota_ct_J
            End Get
        End Property


        ''' <summary>
        ''' Per-column caches that ClearJoinConditions sets back to Nothing.
        ''' </summary>
        Private _Num_ct_J As JoinCondition = Nothing
        Private _NumST_ct_J As JoinCondition = Nothing
        Private _Codigo_ct_J As JoinCondition = Nothing
        Private _Descricao_ct_J As JoinCondition = Nothing
        Private _AtInat_ct_J As JoinCondition = Nothing
        Private _UsrCad_ct_J As JoinCondition = Nothing
        Private _DataCad_ct_J As JoinCondition = Nothing
        Private _PorcentReducaoCBS_ct_J As JoinCondition = Nothing
        Private _PorcentReducaoIBS_ct_J As JoinCondition = Nothing
        Private _TributacaoRegular_ct_J As JoinCondition = Nothing
        Private _TipoAliquota_ct_J As JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' Extends the join list that the Query receives through SetJoins, and adds lookup by joined
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ' Methods
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' logic as follows (pretty standard otherwise): return a JoinClause object, that points to a JoinParameter, that when added to the
                ' parent list, it implements a IJoin object which is what is used to generate the
                ' actual SQL
                ' Code as follows:
                If MyBase.Contains(JoinedAlias) Then
                    ' Every successful lookup returns a new JoinClause around the stored
                    ' JoinParameter, so its column caches always start empty.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' An unknown alias returns Nothing rather than throwing, so callers must check the
                ' result.
                Return Nothing
            End Get
        End Property
    End Class

#End Region


#Region "insert,update e delete"


	''' <summary>
	''' Realiza validações nos campos da entity.
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será salva.</param>
	''' <remarks></remarks>
	Private Sub ValidaDados(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo)

		Try

			' The only check is for required fields, and any exception from it reaches the caller
			' unchanged through the bare Throw.
			Me.ValidaDadosNotNull(objClassificacaoTributariaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Realiza validações antes de deletar o registro.
	''' </summary>
	''' <param name="Num_ct">identificador do registro</param>
	''' <remarks></remarks>
	Private Sub ValidaDELETE(ByVal Num_ct As Integer)

	End Sub

	''' <summary>
	''' Valida os campos obrigatórios da entity.
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será salva.</param>
	''' <remarks></remarks>
	Private Sub ValidaDadosNotNull(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo)

		' Collects the names of the missing fields, each followed by a comma. For example, if
		' Codigo_ct and UsrCad_ct are Nothing, the result is "Codigo_ct,UsrCad_ct,".
		Dim Msg As String = ""

		Try

        	' Only Nothing counts as missing here. An empty Codigo_ct string passes this check.
        	If objClassificacaoTributariaInfo.Codigo_ct Is Nothing Then

				Msg &= "Codigo_ct,"

			End If

        	If objClassificacaoTributariaInfo.Descricao_ct Is Nothing Then

				Msg &= "Descricao_ct,"

			End If

        	If objClassificacaoTributariaInfo.UsrCad_ct Is Nothing Then

				Msg &= "UsrCad_ct,"

			End If

        	' A DataCad_ct equal to the date that CDate produces from this text is treated as not
        	' filled in.
        	If objClassificacaoTributariaInfo.DataCad_ct = CDate("#12:00:00 AM#") Then

				Msg &= "DataCad_ct,"

			End If

			' Throws once, after every field has been checked, so a single exception lists all the
			' missing fields.
			If Msg <> "" Then

				' The comma-separated field list, including its trailing comma, is passed as the
				' second argument.
				Throw New ExceptionValoresInvalidos("", Msg)

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	'''  Adiciona um novo registro
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será salva.</param>
	''' <remarks></remarks>
	Public Overloads Sub AddNew(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo)

		' Places the info's values either in a new row or in an already loaded row with the same
		' key, so the entity does not hold two copies of one record.
		Try

			'Verifica se os dados estão válidos.
			Me.ValidaDados(objClassificacaoTributariaInfo)


			'Caso não tenha nenhum registro deve apenas executar o
			'addnew, em caso de já haver registro deve executar o find
			'para não ficar registro duplicado no objeto
			If Me.RowCount <> 0 Then

				' Searches the loaded rows by the info's key. The EOF check that follows decides
				' whether a row was found.
				Me.FindByPrimaryKey(objClassificacaoTributariaInfo)

				' A match leaves that row current and skips AddNew, so the assignments below
				' overwrite the found row instead of adding one.
				If Me.DefaultView.EOF Then

					MyBase.AddNew()

				End If

			Else

				MyBase.AddNew()
			
			End If

            ' Num_ct is not copied, because it is the identity column and gets its value from the
            ' insert command.
            Me.[NumST_ct] = objClassificacaoTributariaInfo.[NumST_ct]
            Me.[Codigo_ct] = objClassificacaoTributariaInfo.[Codigo_ct]
            Me.[Descricao_ct] = objClassificacaoTributariaInfo.[Descricao_ct]
			Me.[AtInat_ct] = objClassificacaoTributariaInfo.[AtInat_ct]
            Me.[UsrCad_ct] = objClassificacaoTributariaInfo.[UsrCad_ct]
            Me.[DataCad_ct] = objClassificacaoTributariaInfo.[DataCad_ct]
            Me.[PorcentReducaoCBS_ct] = objClassificacaoTributariaInfo.[PorcentReducaoCBS_ct]
            Me.[PorcentReducaoIBS_ct] = objClassificacaoTributariaInfo.[PorcentReducaoIBS_ct]
            Me.[TributacaoRegular_ct] = objClassificacaoTributariaInfo.[TributacaoRegular_ct]
            Me.[TipoAliquota_ct] = objClassificacaoTributariaInfo.[TipoAliquota_ct]

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Adiciona um Novo registro.
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será salvo.</param>
	''' <remarks></remarks>
	''' <returns>Chave primária da entity adicionado</returns>
    Public Function Insert(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo) As Integer

		' Checks the required fields before the base insert runs, so an invalid info never reaches
		' the database.
		Try
			
			Me.ValidaDados(objClassificacaoTributariaInfo)
			
			' The base class performs the insert, and GetInsertCommand supplies the command text
			' with its SCOPE_IDENTITY output.
			MyBase.Insert(objClassificacaoTributariaInfo)

			' Returns the Num_ct that the info object carries once MyBase.Insert has completed.
			Return objClassificacaoTributariaInfo.[Num_ct]

		Catch ex As Exception
		
			Throw
			
		End Try

	End Function

	''' <summary>
	''' Edita um registro já existente
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será editado.</param>
	''' <remarks></remarks>
	Public Shadows Sub Alter(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo)


		Try

			' Validation comes first, so a missing required field stops the update before the base
			' Alter is called.
			Me.ValidaDados(objClassificacaoTributariaInfo)

			MyBase.Alter(objClassificacaoTributariaInfo)

		Catch ex As Exception
		
			Throw
			
		End Try

	End Sub

	''' <summary>
	''' Deleta um Registro
	''' </summary>
	''' <param name="Num_ct">identificador do registro</param>
	''' <remarks></remarks>
	Public Shadows Sub Delete(ByVal Num_ct As Integer)

		Try

			' Runs the pre-delete check for the key before any object is built.
			ValidaDELETE(Num_ct)

			' Only Num_ct is filled in, which is the only value the delete path reads.
			Dim info As ClassificacaoTributariaInfo = New ClassificacaoTributariaInfo()

			info.[Num_ct] = [Num_ct]

			' Calls the Info overload below, which runs ValidaDELETE again and then deletes the
			' row both from the database and from the loaded rows.
			Me.Delete(info)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deleta um registro
	''' </summary>
	''' <param name="objClassificacaoTributariaInfo">Informações da entity que será deletado.</param>
	''' <remarks></remarks>
	Public Shadows Sub Delete(ByVal objClassificacaoTributariaInfo As ClassificacaoTributariaInfo)

		Dim _ClassificacaoTributaria As ClassificacaoTributaria = New ClassificacaoTributaria()

		Try

			Me.ValidaDELETE(objClassificacaoTributariaInfo.[Num_ct])

			' Deletes the record through the base class first. The steps below only keep the rows
			' loaded in this entity consistent with that.
			MyBase.Delete(objClassificacaoTributariaInfo)

			' With no rows loaded there is nothing to remove locally, so the position and filter
			' are left untouched.
			If Me.RowCount <> 0 Then

			' Saves the current position and filter before FindByPrimaryKey moves the cursor.
			' RestaurarPosicaoFiltro below puts them back.
			Me.ArmazenarPosicaoEFiltro()

				Dim objClassificacaoTributaria As ClassificacaoTributariaInfo = New ClassificacaoTributariaInfo()

				objClassificacaoTributaria.[Num_ct] = objClassificacaoTributariaInfo.[Num_ct]

				' Searches by a fresh info that holds only the key, so none of the other fields in
				' the caller's info affect the lookup.
				Me.FindByPrimaryKey(objClassificacaoTributaria)

				If Not Me.DefaultView.EOF Then

					' Deletes the row that FindByPrimaryKey left current. An EOF result means the
					' row was not loaded, and nothing is removed.
					Me.DefaultView.Delete()
    				'Aceitando a trasacao para garantir que sera deletado permanentemente
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not a row was found, so the caller's position and filter are
				' always restored.
				Me.RestaurarPosicaoFiltro()


			End If
			
		Catch ex As Exception

			Throw

		End Try

	End Sub	


	''' <summary>
	''' Retorna um objeto com as informações da entity
	''' </summary>
	''' <remarks></remarks>
	''' <returns>Um objeto ClassificacaoTributariaInfo com as informações do registro</returns>
	Public Function GetInfoData() As ClassificacaoTributariaInfo

		' A new info is returned on every call, so changing it does not touch the entity's row.
		Dim info As ClassificacaoTributariaInfo = New ClassificacaoTributariaInfo()

		' The fields are copied unless EOF or BOF is true, which is the case when there is no
		' current row. In that case the returned info keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
        	' The values are read through the typed properties, so any override in a derived type
        	' also applies here.
        	info.[Num_ct] = Me.[Num_ct]
        	info.[NumST_ct] = Me.[NumST_ct]
        	info.[Codigo_ct] = Me.[Codigo_ct]
        	info.[Descricao_ct] = Me.[Descricao_ct]
        	info.[AtInat_ct] = Me.[AtInat_ct]
        	info.[UsrCad_ct] = Me.[UsrCad_ct]
        	info.[DataCad_ct] = Me.[DataCad_ct]
        	info.[PorcentReducaoCBS_ct] = Me.[PorcentReducaoCBS_ct]
        	info.[PorcentReducaoIBS_ct] = Me.[PorcentReducaoIBS_ct]
        	info.[TributacaoRegular_ct] = Me.[TributacaoRegular_ct]
        	info.[TipoAliquota_ct] = Me.[TipoAliquota_ct]
		End If

		Return info

	End Function
#End Region

End Class
