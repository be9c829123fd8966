' Maps the ParametrosProjContrato table onto a SqlClientEntity. Typed properties read and write
' the current row's columns through the base GetField and Get/Set helpers, and the s_ properties
' give a string view in which an empty string stands for a column null. LoadAll and
' LoadByPrimaryKey build SQL text from QuerySource and pass it to LoadFromSql, while the insert,
' update and delete commands are built from the same Parameters factories. Where, Aggregate and
' Joins are lazily created builders that push conditions into the entity's shared Query. The
' business methods validate a ParametrosProjContratoInfo, then copy it into the current row or
' hand it to the base Insert, Alter or Delete, and GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Public MustInherit Class _ParametrosProjContrato
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource is set here and read by every SQL string built below (SELECT, INSERT,
			' DELETE) and by each where registration, so the table name is changed in this one
			' place.
			Me.QuerySource = "ParametrosProjContrato"
		End Sub

		''' <summary>
		''' The AddNew(Info) overload calls MyBase.AddNew directly, so logic added to this override
		''' would not run on that path.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean
			' No filter is applied, so every row of the table is loaded; the result is whatever
			' LoadFromSql returns.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function

		''' <summary>
		''' The statement is a parameter-declaration prefix from CriaDeclaracaoParametros followed
		''' by a SELECT whose WHERE text comes from GetWherePrimaryKey. Both key values are passed
		''' in the dictionary alongside the SQL.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodCont_parcont As Integer, ByVal  Empresa_parcont As Short) As Boolean
			Dim parameters As ListDictionary = New ListDictionary()
			Dim sql As String = ""
			' Empresa_parcont is added before CodCont_parcont, the same order GetDeleteCommand
			' appends them; keep the two in step if the key changes.
			parameters.Add(_ParametrosProjContrato.Parameters.Empresa_parcont, Empresa_parcont)
			parameters.Add(_ParametrosProjContrato.Parameters.CodCont_parcont, CodCont_parcont)
			' This assignment replaces the empty string, and the SELECT is appended after the
			' declaration text, so the declaration always comes first.
			sql = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
			sql += MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(sql, parameters)
		End Function

	Public Function ColumnNamesCOM() As ParametrosProjContratoColumnNames
		' A Static local in an instance method keeps one value per entity instance, so each entity
		' builds its column-names object once, on the first call, and returns that same object
		' afterwards.
		Static me_ColumnNamesCOM As ParametrosProjContratoColumnNames
		If me_ColumnNamesCOM Is Nothing Then
			me_ColumnNamesCOM = New _ParametrosProjContrato.ParametrosProjContratoColumnNames()
		End If
		Return me_ColumnNamesCOM
	End Function


	''' <summary>
	''' One Field slot per column, each starting as Nothing; every typed and s_ property passes its
	''' slot to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Short here matches the SmallInt parameter created for this column in Parameters.
	''' </summary>
	Public Overridable Property Empresa_parcont() As Short
		Get
			' Each typed accessor resolves the Field through GetField, then reads or writes it
			' with the base helper for the column's type.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_parcont, ColumnNames.Empresa_parcont))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_parcont, ColumnNames.Empresa_parcont), Value)
		End Set
	End Property

	''' <summary>
	''' Integer here matches the Int parameter created for this column; it is also one of the two
	''' key columns used by LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Public Overridable Property CodCont_parcont() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodCont_parcont, ColumnNames.CodCont_parcont))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodCont_parcont, ColumnNames.CodCont_parcont), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime here matches the DateTime parameter; ValidaDadosNotNull treats one specific
	''' converted value of this column as missing.
	''' </summary>
	Public Overridable Property DataIniMed_parcont() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIniMed_parcont, ColumnNames.DataIniMed_parcont))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIniMed_parcont, ColumnNames.DataIniMed_parcont), Value)
		End Set
	End Property

	Public Overridable Property NumMed_parcont() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMed_parcont, ColumnNames.NumMed_parcont))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMed_parcont, ColumnNames.NumMed_parcont), Value)
		End Set
	End Property

	''' <summary>
	''' A string column whose parameter is VarChar with size 5.
	''' </summary>
	Public Overridable Property TipoVencMed_parcont() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoVencMed_parcont, ColumnNames.TipoVencMed_parcont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoVencMed_parcont, ColumnNames.TipoVencMed_parcont), Value)
		End Set
	End Property

	Public Overridable Property NumPgto_parcont() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPgto_parcont, ColumnNames.NumPgto_parcont))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPgto_parcont, ColumnNames.NumPgto_parcont), Value)
		End Set
	End Property

	Public Overridable Property TipoVencPgto_parcont() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoVencPgto_parcont, ColumnNames.TipoVencPgto_parcont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoVencPgto_parcont, ColumnNames.TipoVencPgto_parcont), Value)
		End Set
	End Property

	''' <summary>
	''' Held as a string, not a number, matching the VarChar parameter of size 5 built for it in
	''' Parameters.
	''' </summary>
	Public Overridable Property NumDiasPgto_parcont() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumDiasPgto_parcont, ColumnNames.NumDiasPgto_parcont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NumDiasPgto_parcont, ColumnNames.NumDiasPgto_parcont), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column: a null reads as String.Empty, and assigning String.Empty stores a
	''' null instead of a value. Any other text is converted by SetShortAsString and then stored
	''' through the typed Empresa_parcont setter.
	''' </summary>
	Public Overridable Property s_Empresa_parcont() As String
		Get
			' The null test comes before GetField, so a null column is answered without touching
			' the Field slot.
			If MyBase.IsColumnNull(ColumnNames.Empresa_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_parcont, ColumnNames.Empresa_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB a Nothing string compares equal to String.Empty, so assigning Nothing also
			' makes the column null.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_parcont)
			Else
				' Conversion failures come from SetShortAsString; the typed setter only runs once
				' it has produced a Short.
				Empresa_parcont = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCont_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCont_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodCont_parcont, ColumnNames.CodCont_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCont_parcont)
			Else
				' Goes through the typed CodCont_parcont setter, so it changes a key column of the
				' current row just like assigning the Integer directly.
				CodCont_parcont = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataIniMed_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataIniMed_parcont) Then
				Return String.Empty
			Else
				' The text form of the date comes from GetDateTimeAsString, and
				' SetDateTimeAsString parses it back when the value is assigned.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataIniMed_parcont, ColumnNames.DataIniMed_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataIniMed_parcont)
			Else
				DataIniMed_parcont = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMed_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumMed_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMed_parcont, ColumnNames.NumMed_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumMed_parcont)
			Else
				NumMed_parcont = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoVencMed_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoVencMed_parcont) Then
				Return String.Empty
			Else
				' For string columns the s_ form differs from the typed one only in null handling:
				' a null reads as String.Empty, and assigning String.Empty writes a null instead
				' of an empty string.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoVencMed_parcont, ColumnNames.TipoVencMed_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoVencMed_parcont)
			Else
				TipoVencMed_parcont = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPgto_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPgto_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPgto_parcont, ColumnNames.NumPgto_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumPgto_parcont)
			Else
				NumPgto_parcont = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoVencPgto_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoVencPgto_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoVencPgto_parcont, ColumnNames.TipoVencPgto_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoVencPgto_parcont)
			Else
				TipoVencPgto_parcont = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the one column that AddNew(Info) and GetInfoData copy only when it isn't null; here
	''' an empty string also maps to that null.
	''' </summary>
	Public Overridable Property s_NumDiasPgto_parcont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumDiasPgto_parcont) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumDiasPgto_parcont, ColumnNames.NumDiasPgto_parcont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumDiasPgto_parcont)
			Else
				NumDiasPgto_parcont = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#Region "Where Clause"
    ''' <summary>
    ''' One instance per entity, built by the Where property. TearOff properties register a new
    ''' WhereParameter on every read, while the properties of this class register once and return
    ''' the cached parameter until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity as BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and reused for the life of this clause.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

            Public Sub New(ByVal clause as WhereClause)
                Me._clause = clause
            End Sub
		
	
			''' <summary>
			''' Each read creates a new Equal WhereParameter for this column and registers it on the
			''' entity's Query under QuerySource, so two reads give two separate parameter objects.
			''' </summary>
			Public ReadOnly Property Empresa_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_parcont, Parameters.Empresa_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_parcont, Parameters.CodCont_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniMed_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniMed_parcont, Parameters.DataIniMed_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMed_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMed_parcont, Parameters.NumMed_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoVencMed_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoVencMed_parcont, Parameters.TipoVencMed_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPgto_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPgto_parcont, Parameters.NumPgto_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoVencPgto_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoVencPgto_parcont, Parameters.TipoVencPgto_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDiasPgto_parcont() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDiasPgto_parcont, Parameters.NumDiasPgto_parcont, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the entity's Query and QuerySource; _entity is Private
			''' in WhereClause but readable here because this class is nested inside it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers one condition through TearOff; later reads return that same
		''' object, so setting it again changes the existing condition rather than adding another.
		''' </summary>
		Public ReadOnly Property Empresa_parcont() As WhereParameter 
			Get
				If _Empresa_parcont_W Is Nothing Then
					_Empresa_parcont_W = TearOff.Empresa_parcont
				End If
				Return _Empresa_parcont_W
			End Get
		End Property

		Public ReadOnly Property CodCont_parcont() As WhereParameter 
			Get
				If _CodCont_parcont_W Is Nothing Then
					_CodCont_parcont_W = TearOff.CodCont_parcont
				End If
				Return _CodCont_parcont_W
			End Get
		End Property

		Public ReadOnly Property DataIniMed_parcont() As WhereParameter 
			Get
				If _DataIniMed_parcont_W Is Nothing Then
					_DataIniMed_parcont_W = TearOff.DataIniMed_parcont
				End If
				Return _DataIniMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumMed_parcont() As WhereParameter 
			Get
				If _NumMed_parcont_W Is Nothing Then
					_NumMed_parcont_W = TearOff.NumMed_parcont
				End If
				Return _NumMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property TipoVencMed_parcont() As WhereParameter 
			Get
				If _TipoVencMed_parcont_W Is Nothing Then
					_TipoVencMed_parcont_W = TearOff.TipoVencMed_parcont
				End If
				Return _TipoVencMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumPgto_parcont() As WhereParameter 
			Get
				If _NumPgto_parcont_W Is Nothing Then
					_NumPgto_parcont_W = TearOff.NumPgto_parcont
				End If
				Return _NumPgto_parcont_W
			End Get
		End Property

		Public ReadOnly Property TipoVencPgto_parcont() As WhereParameter 
			Get
				If _TipoVencPgto_parcont_W Is Nothing Then
					_TipoVencPgto_parcont_W = TearOff.TipoVencPgto_parcont
				End If
				Return _TipoVencPgto_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumDiasPgto_parcont() As WhereParameter 
			Get
				If _NumDiasPgto_parcont_W Is Nothing Then
					_NumDiasPgto_parcont_W = TearOff.NumDiasPgto_parcont
				End If
				Return _NumDiasPgto_parcont_W
			End Get
		End Property

		''' <summary>
		''' The cached parameters are cleared and the Query's where list is flushed. Both steps are
		''' needed: with only the flush, later reads would return cached objects without registering
		''' them again, and with only the clearing, old conditions would remain in Query.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Empresa_parcont_W = Nothing
		Me._CodCont_parcont_W = Nothing
		Me._DataIniMed_parcont_W = Nothing
		Me._NumMed_parcont_W = Nothing
		Me._TipoVencMed_parcont_W = Nothing
		Me._NumPgto_parcont_W = Nothing
		Me._TipoVencPgto_parcont_W = Nothing
		Me._NumDiasPgto_parcont_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Empresa_parcont_W As WhereParameter = Nothing
		Private _CodCont_parcont_W As WhereParameter = Nothing
		Private _DataIniMed_parcont_W As WhereParameter = Nothing
		Private _NumMed_parcont_W As WhereParameter = Nothing
		Private _TipoVencMed_parcont_W As WhereParameter = Nothing
		Private _NumPgto_parcont_W As WhereParameter = Nothing
		Private _TipoVencPgto_parcont_W As WhereParameter = Nothing
		Private _NumDiasPgto_parcont_W As WhereParameter = Nothing

		''' <summary>
		''' Typed as BusinessEntity, so only members available on that type are used when conditions
		''' are registered.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept in _whereClause, so every use of Where on this entity shares
    ''' one clause and one cache.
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
    ''' Works like WhereClause, but registers AggregateParameter objects through
    ''' AddAggregateParameter, with no operand and no QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity as BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause as AggregateClause)
            Me._clause = clause
        End Sub
		
		
		Public ReadOnly Property Empresa_parcont() As AggregateParameter
			Get
				' Each read makes a new AggregateParameter and adds it to the Query; the local is
				' named where but holds an aggregate parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_parcont, Parameters.Empresa_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCont_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_parcont, Parameters.CodCont_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIniMed_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIniMed_parcont, Parameters.DataIniMed_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMed_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMed_parcont, Parameters.NumMed_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoVencMed_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoVencMed_parcont, Parameters.TipoVencMed_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPgto_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPgto_parcont, Parameters.NumPgto_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoVencPgto_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoVencPgto_parcont, Parameters.TipoVencPgto_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumDiasPgto_parcont() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDiasPgto_parcont, Parameters.NumDiasPgto_parcont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so repeated reads return one registered aggregate until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_parcont() As AggregateParameter 
			Get
				If _Empresa_parcont_W Is Nothing Then
					_Empresa_parcont_W = TearOff.Empresa_parcont
				End If
				Return _Empresa_parcont_W
			End Get
		End Property

		Public ReadOnly Property CodCont_parcont() As AggregateParameter 
			Get
				If _CodCont_parcont_W Is Nothing Then
					_CodCont_parcont_W = TearOff.CodCont_parcont
				End If
				Return _CodCont_parcont_W
			End Get
		End Property

		Public ReadOnly Property DataIniMed_parcont() As AggregateParameter 
			Get
				If _DataIniMed_parcont_W Is Nothing Then
					_DataIniMed_parcont_W = TearOff.DataIniMed_parcont
				End If
				Return _DataIniMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumMed_parcont() As AggregateParameter 
			Get
				If _NumMed_parcont_W Is Nothing Then
					_NumMed_parcont_W = TearOff.NumMed_parcont
				End If
				Return _NumMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property TipoVencMed_parcont() As AggregateParameter 
			Get
				If _TipoVencMed_parcont_W Is Nothing Then
					_TipoVencMed_parcont_W = TearOff.TipoVencMed_parcont
				End If
				Return _TipoVencMed_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumPgto_parcont() As AggregateParameter 
			Get
				If _NumPgto_parcont_W Is Nothing Then
					_NumPgto_parcont_W = TearOff.NumPgto_parcont
				End If
				Return _NumPgto_parcont_W
			End Get
		End Property

		Public ReadOnly Property TipoVencPgto_parcont() As AggregateParameter 
			Get
				If _TipoVencPgto_parcont_W Is Nothing Then
					_TipoVencPgto_parcont_W = TearOff.TipoVencPgto_parcont
				End If
				Return _TipoVencPgto_parcont_W
			End Get
		End Property

		Public ReadOnly Property NumDiasPgto_parcont() As AggregateParameter 
			Get
				If _NumDiasPgto_parcont_W Is Nothing Then
					_NumDiasPgto_parcont_W = TearOff.NumDiasPgto_parcont
				End If
				Return _NumDiasPgto_parcont_W
			End Get
		End Property

		''' <summary>
		''' The cache is cleared and FlushAggregateParameters is called; clearing only one of them
		''' would leave the cache and the Query out of step, as with WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Empresa_parcont_W = Nothing
		Me._CodCont_parcont_W = Nothing
		Me._DataIniMed_parcont_W = Nothing
		Me._NumMed_parcont_W = Nothing
		Me._TipoVencMed_parcont_W = Nothing
		Me._NumPgto_parcont_W = Nothing
		Me._TipoVencPgto_parcont_W = Nothing
		Me._NumDiasPgto_parcont_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_parcont_W As AggregateParameter = Nothing
		Private _CodCont_parcont_W As AggregateParameter = Nothing
		Private _DataIniMed_parcont_W As AggregateParameter = Nothing
		Private _NumMed_parcont_W As AggregateParameter = Nothing
		Private _TipoVencMed_parcont_W As AggregateParameter = Nothing
		Private _NumPgto_parcont_W As AggregateParameter = Nothing
		Private _TipoVencPgto_parcont_W As AggregateParameter = Nothing
		Private _NumDiasPgto_parcont_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built on first read and reused afterwards, so all aggregate work on this entity shares one
    ''' clause.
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
	''' Column names come from the parameter names with "@" removed, each in brackets, with one "?"
	''' per parameter. With the eight parameters from CreateParameters the text is INSERT INTO
	''' [ParametrosProjContrato] ([Empresa_parcont],[CodCont_parcont],...,[NumDiasPgto_parcont])
	''' VALUES (?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim sqlColumns As StringBuilder = New StringBuilder
		Dim sqlParams As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		'
		' Define Sql Parameters
		'
        For Each colParam As Parameter In cmd.Parameters
            sqlColumns.Append("[")
            ' Replace removes every "@" in the name, not only the leading one, so a column name
            ' must itself contain no "@".
            sqlColumns.Append(colParam.Name.Replace("@", ""))
            sqlColumns.Append("],")
            sqlParams.Append("?,")
        Next

		' ToString(0, Length - 1) drops the trailing comma; with no parameters the length would be
		' -1 and ToString would throw, so CreateParameters must append at least one. The "?"
		' markers are positional, so values bind in cmd.Parameters order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same eight parameters as the insert; the SQL text comes from the base GetSQLUpdate,
	''' built from that parameter collection.
	''' </summary>
	Protected Overrides	Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	''' <summary>
	''' Only the two key parameters are appended, in the same Empresa then CodCont order as
	''' LoadByPrimaryKey, and the WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides	Function GetDeleteCommand() As Command
		Dim sb As StringBuilder = New StringBuilder()		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_parcont)
		cmd.Parameters.Append(Parameters.CodCont_parcont)

  ' This line assigns with = and the next appends with +=, so the declaration text must be set
  ' before the DELETE is added.
  cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Sets the column order for both insert and update, because GetInsertCommand builds its column
	''' list and markers by walking cmd.Parameters. A new column needs a line here and a property in
	''' Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_parcont)
		cmd.Parameters.Append(Parameters.CodCont_parcont)
		cmd.Parameters.Append(Parameters.DataIniMed_parcont)
		cmd.Parameters.Append(Parameters.NumMed_parcont)
		cmd.Parameters.Append(Parameters.TipoVencMed_parcont)
		cmd.Parameters.Append(Parameters.NumPgto_parcont)
		cmd.Parameters.Append(Parameters.TipoVencPgto_parcont)
		cmd.Parameters.Append(Parameters.NumDiasPgto_parcont)

	End Sub

	''' <summary>
	''' The key has two columns, CodCont_parcont first; the Delete(key) overload and ValidaDELETE
	''' take their arguments in the same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.CodCont_parcont, ColumnNames.Empresa_parcont}
	End Function

	Public Sub Item(ByVal Index As Integer)
		' An Index at or past RowCount steps exactly RowCount - 1 times. Example: with RowCount 3
		' and Index 5, it moves 2 times, to the last row.
		If ( Index >= Me.RowCount ) Then
			Me.Rewind()
			Dim i as Integer
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
			Exit Sub
		End If 

		' A zero or negative Index leaves the cursor on the first row. With RowCount 0, any
		' non-negative Index takes the first branch instead, where the loop from 0 to -2 never
		' runs, so only Rewind is called.
		If ( Index <= 0 ) Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()

		Dim j as Integer
		' Otherwise Index counts from zero: Index 2 with RowCount 5 calls MoveNext twice and lands
		' on the third row.
		For j = 0 To Index - 1
			Me.MoveNext()
			
		Next j

	End Sub

#Region "Parameters"
	''' <summary>
	''' These are factories, not stored objects: every read calls CriaADODBAParameter again, so each
	''' command or dictionary gets its own Parameter. Each name is "@" plus the column name, which
	''' GetInsertCommand and AddJoinCondition rely on when they strip the "@".
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class Parameters
		
		Public Shared ReadOnly Property Empresa_parcont() As Parameter
			Get
				' The last argument is the parameter size: 0 for the numeric and date columns and
				' 5 for the three VarChar columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_parcont", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCont_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCont_parcont", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataIniMed_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataIniMed_parcont", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMed_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMed_parcont", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoVencMed_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoVencMed_parcont", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumPgto_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPgto_parcont", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoVencPgto_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoVencPgto_parcont", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumDiasPgto_parcont() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDiasPgto_parcont", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNamesCOM"
	''' <summary>
	''' ColumnNames is marked not COM-visible, so this ComClass returns the same strings through
	''' instance properties; ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()>
	Public Class ParametrosProjContratoColumnNames

		Public ReadOnly Property Empresa_parcont() As String
			Get
				Return ColumnNames.Empresa_parcont
			End Get
		End Property

		Public ReadOnly Property CodCont_parcont() As String
			Get
				Return ColumnNames.CodCont_parcont
			End Get
		End Property

		Public ReadOnly Property DataIniMed_parcont() As String
			Get
				Return ColumnNames.DataIniMed_parcont
			End Get
		End Property

		Public ReadOnly Property NumMed_parcont() As String
			Get
				Return ColumnNames.NumMed_parcont
			End Get
		End Property

		Public ReadOnly Property TipoVencMed_parcont() As String
			Get
				Return ColumnNames.TipoVencMed_parcont
			End Get
		End Property

		Public ReadOnly Property NumPgto_parcont() As String
			Get
				Return ColumnNames.NumPgto_parcont
			End Get
		End Property

		Public ReadOnly Property TipoVencPgto_parcont() As String
			Get
				Return ColumnNames.TipoVencPgto_parcont
			End Get
		End Property

		Public ReadOnly Property NumDiasPgto_parcont() As String
			Get
				Return ColumnNames.NumDiasPgto_parcont
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' The constants equal the table's column names and serve as keys for GetField, IsColumnNull,
	''' SetColumnNull, WhereParameter, AggregateParameter and the JoinConditions dictionary.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class ColumnNames
		
		Public Const Empresa_parcont As String = "Empresa_parcont"
		Public Const CodCont_parcont As String = "CodCont_parcont"
		Public Const DataIniMed_parcont As String = "DataIniMed_parcont"
		Public Const NumMed_parcont As String = "NumMed_parcont"
		Public Const TipoVencMed_parcont As String = "TipoVencMed_parcont"
		Public Const NumPgto_parcont As String = "NumPgto_parcont"
		Public Const TipoVencPgto_parcont As String = "TipoVencPgto_parcont"
		Public Const NumDiasPgto_parcont As String = "NumDiasPgto_parcont"

	End Class
#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every indexer read, so the
    ''' cached _J fields last only as long as the caller keeps this object. The TearOff properties
    ''' still find an existing condition through JoinConditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff is given the JoinParameter itself, not this clause, so conditions it adds go
        ''' straight into that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached conditions are cleared together, so that later property
        ''' reads create fresh conditions instead of returning removed ones. It is Protected, so
        ''' only derived classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_parcont_J = Nothing
            _CodCont_parcont_J = Nothing
            _DataIniMed_parcont_J = Nothing
            _NumMed_parcont_J = Nothing
            _TipoVencMed_parcont_J = Nothing
            _NumPgto_parcont_J = Nothing
            _TipoVencPgto_parcont_J = Nothing
            _NumDiasPgto_parcont_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the dictionary key from the parameter name without "@". With FromJoinClause
        ''' Nothing and Parameters.CodCont_parcont the key is CodCont_parcont; with a clause whose
        ''' JoinedAlias is P it is [P].[CodCont_parcont]. If a condition already has that key it is
        ''' returned unchanged and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim thisColumnName As String
            Dim jc As JoinCondition

            If (FromJoinClause Is Nothing) Then
                thisColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                thisColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            If (_joinparameter.JoinConditions.ContainsKey(thisColumnName)) Then
                jc = _joinparameter.JoinConditions(thisColumnName)
            Else
                ' Unlike the TearOff properties, which pass "ParametrosProjContrato" as the last
                ' constructor argument, this path passes Nothing there.
                jc = New JoinCondition(thisColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the plain column name first, so a condition added earlier through
            ''' AddJoinCondition with no FromJoinClause, which uses the same key, is reused rather
            ''' than duplicated.
            ''' </summary>
            Public ReadOnly Property Empresa_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_parcont, Parameters.Empresa_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCont_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCont_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.CodCont_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.CodCont_parcont, Parameters.CodCont_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniMed_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataIniMed_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.DataIniMed_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.DataIniMed_parcont, Parameters.DataIniMed_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMed_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMed_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.NumMed_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.NumMed_parcont, Parameters.NumMed_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVencMed_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoVencMed_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.TipoVencMed_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.TipoVencMed_parcont, Parameters.TipoVencMed_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPgto_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPgto_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.NumPgto_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.NumPgto_parcont, Parameters.NumPgto_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVencPgto_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoVencPgto_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.TipoVencPgto_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.TipoVencPgto_parcont, Parameters.TipoVencPgto_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDiasPgto_parcont() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumDiasPgto_parcont) Then
                        where = _clause.JoinConditions(ColumnNames.NumDiasPgto_parcont)
                    Else
                        where = New JoinCondition(ColumnNames.NumDiasPgto_parcont, Parameters.NumDiasPgto_parcont, "", WhereParameter.Operand.Equal, False, Nothing, "ParametrosProjContrato")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Cached on first read; later reads return the cached object even if the condition has
        ''' since been removed from the JoinParameter by something other than ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_parcont() As JoinCondition
            Get
                If _Empresa_parcont_J Is Nothing Then
                    _Empresa_parcont_J = [TearOff].Empresa_parcont
                End If
                Return _Empresa_parcont_J
            End Get
        End Property

        Public ReadOnly Property CodCont_parcont() As JoinCondition
            Get
                If _CodCont_parcont_J Is Nothing Then
                    _CodCont_parcont_J = [TearOff].CodCont_parcont
                End If
                Return _CodCont_parcont_J
            End Get
        End Property

        Public ReadOnly Property DataIniMed_parcont() As JoinCondition
            Get
                If _DataIniMed_parcont_J Is Nothing Then
                    _DataIniMed_parcont_J = [TearOff].DataIniMed_parcont
                End If
                Return _DataIniMed_parcont_J
            End Get
        End Property

        Public ReadOnly Property NumMed_parcont() As JoinCondition
            Get
                If _NumMed_parcont_J Is Nothing Then
                    _NumMed_parcont_J = [TearOff].NumMed_parcont
                End If
                Return _NumMed_parcont_J
            End Get
        End Property

        Public ReadOnly Property TipoVencMed_parcont() As JoinCondition
            Get
                If _TipoVencMed_parcont_J Is Nothing Then
                    _TipoVencMed_parcont_J = [TearOff].TipoVencMed_parcont
                End If
                Return _TipoVencMed_parcont_J
            End Get
        End Property

        Public ReadOnly Property NumPgto_parcont() As JoinCondition
            Get
                If _NumPgto_parcont_J Is Nothing Then
                    _NumPgto_parcont_J = [TearOff].NumPgto_parcont
                End If
                Return _NumPgto_parcont_J
            End Get
        End Property

        Public ReadOnly Property TipoVencPgto_parcont() As JoinCondition
            Get
                If _TipoVencPgto_parcont_J Is Nothing Then
                    _TipoVencPgto_parcont_J = [TearOff].TipoVencPgto_parcont
                End If
                Return _TipoVencPgto_parcont_J
            End Get
        End Property

        Public ReadOnly Property NumDiasPgto_parcont() As JoinCondition
            Get
                If _NumDiasPgto_parcont_J Is Nothing Then
                    _NumDiasPgto_parcont_J = [TearOff].NumDiasPgto_parcont
                End If
                Return _NumDiasPgto_parcont_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Private _Empresa_parcont_J As JoinCondition = Nothing
        Private _CodCont_parcont_J As JoinCondition = Nothing
		Private _DataIniMed_parcont_J As JoinCondition = Nothing
		Private _NumMed_parcont_J As JoinCondition = Nothing
		Private _TipoVencMed_parcont_J As JoinCondition = Nothing
		Private _NumPgto_parcont_J As JoinCondition = Nothing
		Private _TipoVencPgto_parcont_J As JoinCondition = Nothing
		Private _NumDiasPgto_parcont_J As JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' Shadows the base default indexer so callers get a JoinClause wrapper; an alias that isn't
    ''' present gives Nothing, so callers must check before chaining property reads.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Shadows  Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on the first read; later reads return
    ''' the same object without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Helper Methods"

#Region "Métodos de Negócio"

    ''' <summary>
    ''' Catching and rethrowing with a bare Throw keeps the original stack trace, so the block does
    ''' not change which exception the caller sees.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Try
            ValidaDadosNotNull(objParametrosProjContratoInfo)
            ' Chama outros métodos privados para validar as regras de negócio do método.  
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodCont_parcont As Integer, ByVal Empresa_parcont As Short)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos para tratamento dos Null do Banco"

    ''' <summary>
    ''' Collects every failing column into one comma-terminated list and then throws once, so the
    ''' caller sees all of them together. Only these three columns are checked; NumDiasPgto_parcont
    ''' may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Dim camposnulos As String = ""
        Try
            ' The date counts as missing when it equals the value converted from this literal
            ' text.
            If objParametrosProjContratoInfo.DataIniMed_parcont = CType("#12:00:00 AM#", DateTime) Then
                camposnulos &= "DataIniMed_parcont,"
            End If
            ' Only Nothing counts as missing; an empty string passes. Example: with only
            ' TipoVencMed_parcont Nothing, the list becomes "TipoVencMed_parcont,".
            If objParametrosProjContratoInfo.TipoVencMed_parcont Is Nothing Then
                camposnulos &= "TipoVencMed_parcont,"
            End If
            If objParametrosProjContratoInfo.TipoVencPgto_parcont Is Nothing Then
                camposnulos &= "TipoVencPgto_parcont,"
            End If
            If camposnulos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposnulos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos de manipulação dos dados"

    ''' <summary>
    ''' Validation runs first, so invalid data never reaches the row. If rows are loaded,
    ''' FindByPrimaryKey searches for the Info's key; a match is overwritten in place and a miss
    ''' adds a new row. With no rows loaded a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Try
            ' Insere os dados da entidade de negócio na Base
            ValidaDados(objParametrosProjContratoInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objParametrosProjContratoInfo)
                ' Ending at EOF after the search is taken to mean no loaded row has this key.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            Me.Empresa_parcont = objParametrosProjContratoInfo.Empresa_parcont
            Me.CodCont_parcont = objParametrosProjContratoInfo.CodCont_parcont
            Me.DataIniMed_parcont = objParametrosProjContratoInfo.DataIniMed_parcont
            Me.NumMed_parcont = objParametrosProjContratoInfo.NumMed_parcont
            Me.TipoVencMed_parcont = objParametrosProjContratoInfo.TipoVencMed_parcont
            Me.NumPgto_parcont = objParametrosProjContratoInfo.NumPgto_parcont
            Me.TipoVencPgto_parcont = objParametrosProjContratoInfo.TipoVencPgto_parcont
			' NumDiasPgto_parcont is the only column whose null state is copied from the Info; the
			' other seven are always assigned directly.
			If not objParametrosProjContratoInfo.IsColumnNull(objParametrosProjContratoInfo.ColumnNames().NumDiasPgto_parcont) Then
				Me.NumDiasPgto_parcont = objParametrosProjContratoInfo.NumDiasPgto_parcont
			Else
				Me.SetColumnNull(objParametrosProjContratoInfo.ColumnNames().NumDiasPgto_parcont)
			End If

      Catch ex As Exception
            Throw
        End Try		
    End Sub

    Public Sub Insert(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Try
            ' Inserir os dados da entidade de negócio na Base
            ValidaDados(objParametrosProjContratoInfo)
            ' A validation exception is rethrown before MyBase.Insert is reached, so nothing is
            ' handed to the base class for invalid data.
            MyBase.Insert(objParametrosProjContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Try
            ' Altera os dados da entidade de negócio na Base
            ValidaDados(objParametrosProjContratoInfo)
            ' Same order as Insert: validate first, then hand the whole Info to MyBase.Alter.
            MyBase.Alter(objParametrosProjContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key values and passes it to the Delete(Info) overload,
    ''' which does the work.
    ''' </summary>
    Public Sub Delete(ByVal CodCont_parcont As integer, ByVal Empresa_parcont As short)
        Try
            ' Exclui a entidade usando chave primária       
            ValidaDELETE(CodCont_parcont, Empresa_parcont)
            Dim objParametrosProjContratoInfo As New ParametrosProjContratoInfo
            objParametrosProjContratoInfo.Empresa_parcont = Empresa_parcont
            objParametrosProjContratoInfo.CodCont_parcont = CodCont_parcont
            Me.Delete(objParametrosProjContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After MyBase.Delete, if rows are loaded, the matching row is also removed from the in-memory
    ''' recordset. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search, because
    ''' FindByPrimaryKey moves the current row.
    ''' </summary>
    Public Sub Delete(ByVal objParametrosProjContratoInfo As ParametrosProjContratoInfo)
        Dim entidade As New ParametrosProjContrato
        Try
            ' Exclui a entidade passada como parâmetro do banco
            ValidaDELETE(objParametrosProjContratoInfo.CodCont_parcont, objParametrosProjContratoInfo.Empresa_parcont)
            MyBase.Delete(objParametrosProjContratoInfo)
            If (Me.RowCount <> 0) Then
				MyBase.ArmazenarPosicaoEFiltro()
                Dim objParam As ParametrosProjContratoInfo
                ' A separate Info carrying only the key fields is used for the search, so no other
                ' field of the caller's Info affects it.
                objParam = New ParametrosProjContratoInfo
                objParam.Empresa_parcont = objParametrosProjContratoInfo.Empresa_parcont
                objParam.CodCont_parcont = objParametrosProjContratoInfo.CodCont_parcont
                MyBase.FindByPrimaryKey(objParam)
                If Not Me.DefaultView.EOF Then
                    ' Only the current row, the one FindByPrimaryKey found, is deleted from the
                    ' view, and that change is then accepted on the entity.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
				MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new Info from the current row; NumDiasPgto_parcont is left at the Info's default
    ''' when the column is null.
    ''' </summary>
    Public Function GetInfoData() As ParametrosProjContratoInfo
        Dim objParmsProjInfo As New ParametrosProjContratoInfo
        ' A recordset with no current row is at BOF or EOF. In that case a new Info with
        ' default values is returned and no field is read.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objParmsProjInfo.Empresa_parcont = Me.Empresa_parcont
            objParmsProjInfo.CodCont_parcont = Me.CodCont_parcont
            objParmsProjInfo.DataIniMed_parcont = Me.DataIniMed_parcont
            objParmsProjInfo.NumMed_parcont = Me.NumMed_parcont
            objParmsProjInfo.TipoVencMed_parcont = Me.TipoVencMed_parcont
            objParmsProjInfo.NumPgto_parcont = Me.NumPgto_parcont
            objParmsProjInfo.TipoVencPgto_parcont = Me.TipoVencPgto_parcont
			' The literal equals ColumnNames.NumDiasPgto_parcont, so this checks the same column
			' the typed property reads.
			If Not Me.IsColumnNull("NumDiasPgto_parcont") Then
				objParmsProjInfo.NumDiasPgto_parcont = Me.NumDiasPgto_parcont
			End If
		End If
		Return objParmsProjInfo
    End Function

#End Region

#End Region

#Region "Mapping"
	''' <summary>
	''' Plain holder for the Field slots; its auto-properties start as Nothing and are passed to
	''' GetField on every column access.
	''' </summary>
	Private Class MyFields
			Public Property Empresa_parcont As Field
			Public Property CodCont_parcont As Field
			Public Property DataIniMed_parcont As Field
			Public Property NumMed_parcont As Field
			Public Property TipoVencMed_parcont As Field
			Public Property NumPgto_parcont As Field
			Public Property TipoVencPgto_parcont As Field
			Public Property NumDiasPgto_parcont As Field

	End Class

#End Region	

End Class
