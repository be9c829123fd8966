' Provides the data-access entity for the ConfigSeguroAutoObra table, whose rows are keyed by the
' pair Empresa_csao and Obra_csao, on top of SqlClientEntity. Typed properties read and write the
' current row's five columns, and the s_ variants turn NULL into an empty string and back. The
' nested Where, Aggregate and Join clause classes create parameters lazily, and a parameter
' registers itself with the entity's shared Query when it is first read, so reading a property is
' what adds a condition. The command builders emit INSERT, UPDATE and DELETE text over ADODB
' parameters in one fixed column order. The repository methods validate an info object, call the
' base Insert, Alter or Delete, and keep the loaded recordset in step.
#Region " Imports "
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
#End Region

''' <summary>
''' Declared MustInherit, so callers work through a concrete subclass; Delete creates a
''' ConfigSeguroAutoObra for that reason.
''' </summary>
Public MustInherit Class _ConfigSeguroAutoObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Construtors "

	''' <summary>
	''' Every SQL string and every where registration in this class reads QuerySource, so this one
	''' assignment decides which table all of them target.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ConfigSeguroAutoObra"
	End Sub

#End Region

#Region " Overrides Methods "
	''' <summary>
	''' Only forwards to the base. The overload that takes an info object is the one that looks up
	''' the key and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region " LoadAll "

	''' <summary>
	''' Selects every column of every row, and the result is whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function
#End Region

#Region " LoadByPrimaryKey "

	''' <summary>
	''' Builds a single statement: a parameter declaration block first, then the SELECT and the
	''' primary-key condition from GetWherePrimaryKey. The same parameter list goes with the
	''' statement so the values get bound.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_csao As Int16,ByVal Obra_csao As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As StringBuilder = New StringBuilder("")

		' The keys are added in the same order that GetPrimaryKeyFields lists them, Empresa_csao
		' first and then Obra_csao. Keep that order if the key changes.
		listaParametros.Add(_ConfigSeguroAutoObra.Parameters.Empresa_csao,Empresa_csao)
		listaParametros.Add(_ConfigSeguroAutoObra.Parameters.Obra_csao,Obra_csao)

		' The declaration text comes first in the builder, so the SELECT is appended after it, not
		' placed before it.
		Dim sql As StringBuilder = New StringBuilder( UAUADODBUtil.CriaDeclaracaoParametros(listaParametros) )
		sql.Append("SELECT * FROM [" + Me.QuerySource + "] WHERE ")
		wherePrimaryKey.Append( GetWherePrimaryKey() )
		sql.Append( wherePrimaryKey.ToString() )

		Return MyBase.LoadFromSql(sql.ToString(), listaParametros)

	End Function
#End Region

	''' <summary>
	''' Cache for ColumnNamesCOM. It starts as Nothing and is filled on the first call.
	''' </summary>
	Private ccna As ConfigSeguroAutoObraColumnNames = Nothing
	''' <summary>
	''' Returns the same ConfigSeguroAutoObraColumnNames instance on each call for this entity and
	''' creates it only once.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigSeguroAutoObraColumnNames
		If Not Me.ccna Is Nothing Then Return Me.ccna
		ccna = New ConfigSeguroAutoObraColumnNames()
		Return Me.ccna
	End Function

#Region "Class Properties"
	''' <summary>
	''' Each typed property hands its slot in fields and its column name to GetField, then reads or
	''' writes through the base typed accessor for that column's type.
	''' </summary>
	Public Overridable Property [Empresa_csao]() As System.Int16
    Get
        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_csao, "Empresa_csao"))
    End Get
    Set 
        MyBase.SetShort(MyBase.GetField(fields.Empresa_csao, "Empresa_csao"), Value)
    End Set
  End Property
  Public Overridable Property [Obra_csao]() As System.String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.Obra_csao, "Obra_csao"))
    End Get
    Set 
        MyBase.SetString(MyBase.GetField(fields.Obra_csao, "Obra_csao"), Value)
    End Set
  End Property
  Public Overridable Property [NumCsa_csao]() As System.Int32
    Get
        Return MyBase.GetInteger(MyBase.GetField(fields.NumCsa_csao, "NumCsa_csao"))
    End Get
    Set 
        MyBase.SetInteger(MyBase.GetField(fields.NumCsa_csao, "NumCsa_csao"), Value)
    End Set
  End Property
  Public Overridable Property [UsrCad_csao]() As System.String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.UsrCad_csao, "UsrCad_csao"))
    End Get
    Set 
        MyBase.SetString(MyBase.GetField(fields.UsrCad_csao, "UsrCad_csao"), Value)
    End Set
  End Property
  Public Overridable Property [DataCad_csao]() As System.DateTime
    Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_csao, "DataCad_csao"))
    End Get
    Set 
        MyBase.SetDateTime(MyBase.GetField(fields.DataCad_csao, "DataCad_csao"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The s_ properties are the string form of the typed ones. The getter returns an empty string
  ''' for a NULL column. The setter stores NULL for an empty string and otherwise converts through
  ''' the base SetXAsString helper and assigns the typed property. For example, s_Empresa_csao = ""
  ''' nulls the column, while "12" stores 12 through Empresa_csao.
  ''' </summary>
  Public Overridable Property s_Empresa_csao() As String
    Get
        If IsColumnNull("Empresa_csao") Then
          Return String.Empty
        Else
          Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_csao, "Empresa_csao"))
        End If
    End Get
    Set 
        ' In Visual Basic, comparing strings with = treats Nothing as equal to String.Empty, so
        ' assigning Nothing here also sets the column to NULL.
        If String.Empty = value Then
          Me.SetColumnNull("Empresa_csao")
        Else
          Empresa_csao = MyBase.SetShortAsString(value)
        End If
    End Set
  End Property
  Public Overridable Property s_Obra_csao() As String
    Get
        If IsColumnNull("Obra_csao") Then
          Return String.Empty
        Else
          Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_csao, "Obra_csao"))
        End If
    End Get
    Set 
        If String.Empty = value Then
          Me.SetColumnNull("Obra_csao")
        Else
          Obra_csao = MyBase.SetStringAsString(value)
        End If
    End Set
  End Property
  Public Overridable Property s_NumCsa_csao() As String
    Get
        If IsColumnNull("NumCsa_csao") Then
          Return String.Empty
        Else
          Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsa_csao, "NumCsa_csao"))
        End If
    End Get
    Set 
        If String.Empty = value Then
          Me.SetColumnNull("NumCsa_csao")
        Else
          NumCsa_csao = MyBase.SetIntegerAsString(value)
        End If
    End Set
  End Property
  Public Overridable Property s_UsrCad_csao() As String
    Get
        If IsColumnNull("UsrCad_csao") Then
          Return String.Empty
        Else
          Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_csao, "UsrCad_csao"))
        End If
    End Get
    Set 
        If String.Empty = value Then
          Me.SetColumnNull("UsrCad_csao")
        Else
          UsrCad_csao = MyBase.SetStringAsString(value)
        End If
    End Set
  End Property
  Public Overridable Property s_DataCad_csao() As String
    Get
        If IsColumnNull("DataCad_csao") Then
          Return String.Empty
        Else
          Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_csao, "DataCad_csao"))
        End If
    End Get
    Set 
        If String.Empty = value Then
          Me.SetColumnNull("DataCad_csao")
        Else
          DataCad_csao = MyBase.SetDateTimeAsString(value)
        End If
    End Set
  End Property



#End Region

#Region " Where / Aggregate "

	''' <summary>
	''' Created lazily once per entity, so every Where access shares one WhereClause and its cached
	''' parameters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy single instance as Where, for the aggregate list on the entity's Query.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Each column property fetches its WhereParameter from TearOff on the first read and caches
    ''' it. The TearOff getters register a new parameter on every read, so this cache is what makes
    ''' repeated Where.Obra_csao reads add just one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

		''' <summary>
		''' Both steps are needed. Flushing alone would leave cached parameters that later reads
		''' return without registering them again. Clearing the cache alone would leave the old
		''' conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_csao_W = Nothing
		_Obra_csao_W = Nothing
		_NumCsa_csao_W = Nothing
		_UsrCad_csao_W = Nothing
		_DataCad_csao_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
  
		Private _Empresa_csao_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_csao() As WhereParameter 
			Get
				If _Empresa_csao_W Is Nothing Then
					_Empresa_csao_W = TearOff.Empresa_csao
				End If
				Return _Empresa_csao_W
			End Get
		End Property

		Private _Obra_csao_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_csao() As WhereParameter 
			Get
				If _Obra_csao_W Is Nothing Then
					_Obra_csao_W = TearOff.Obra_csao
				End If
				Return _Obra_csao_W
			End Get
		End Property

		Private _NumCsa_csao_W As WhereParameter = Nothing
		Public ReadOnly Property NumCsa_csao() As WhereParameter 
			Get
				If _NumCsa_csao_W Is Nothing Then
					_NumCsa_csao_W = TearOff.NumCsa_csao
				End If
				Return _NumCsa_csao_W
			End Get
		End Property

		Private _UsrCad_csao_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_csao() As WhereParameter 
			Get
				If _UsrCad_csao_W Is Nothing Then
					_UsrCad_csao_W = TearOff.UsrCad_csao
				End If
				Return _UsrCad_csao_W
			End Get
		End Property

		Private _DataCad_csao_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_csao() As WhereParameter 
			Get
				If _DataCad_csao_W Is Nothing Then
					_DataCad_csao_W = TearOff.DataCad_csao
				End If
				Return _DataCad_csao_W
			End Get
		End Property


		''' <summary>
		''' Each getter builds a new WhereParameter and adds it to the Query under the entity's
		''' QuerySource. Reading Where.TearOff.DataCad_csao twice therefore gives two separate
		''' conditions on the same column, for example a lower and an upper bound.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_csao() As WhereParameter
				Get
					' The ColumnNames constant and the Parameters entry for the same column are
					' paired here. Adding a column needs both of them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_csao, Parameters.Empresa_csao)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_csao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_csao, Parameters.Obra_csao)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsa_csao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsa_csao, Parameters.NumCsa_csao)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_csao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_csao, Parameters.UsrCad_csao)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_csao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_csao, Parameters.DataCad_csao)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
#End Region	

#Region " Aggregate Clause "
	''' <summary>
	''' Follows the WhereClause pattern: the column properties cache the parameter from the first
	''' TearOff read, and TearOff adds a new one on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list together,
		''' for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_csao_W = Nothing
		_Obra_csao_W = Nothing
		_NumCsa_csao_W = Nothing
		_UsrCad_csao_W = Nothing
		_DataCad_csao_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_csao_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_csao() As AggregateParameter
			Get
				If _Empresa_csao_W Is Nothing Then
					_Empresa_csao_W = TearOff.Empresa_csao
				End If
				Return _Empresa_csao_W
			End Get

		End Property

		Private _Obra_csao_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_csao() As AggregateParameter
			Get
				If _Obra_csao_W Is Nothing Then
					_Obra_csao_W = TearOff.Obra_csao
				End If
				Return _Obra_csao_W
			End Get

		End Property

		Private _NumCsa_csao_W As AggregateParameter = Nothing
		Public ReadOnly Property NumCsa_csao() As AggregateParameter
			Get
				If _NumCsa_csao_W Is Nothing Then
					_NumCsa_csao_W = TearOff.NumCsa_csao
				End If
				Return _NumCsa_csao_W
			End Get

		End Property

		Private _UsrCad_csao_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_csao() As AggregateParameter
			Get
				If _UsrCad_csao_W Is Nothing Then
					_UsrCad_csao_W = TearOff.UsrCad_csao
				End If
				Return _UsrCad_csao_W
			End Get

		End Property

		Private _DataCad_csao_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_csao() As AggregateParameter
			Get
				If _DataCad_csao_W Is Nothing Then
					_DataCad_csao_W = TearOff.DataCad_csao
				End If
				Return _DataCad_csao_W
			End Get

		End Property


		''' <summary>
		''' Each getter adds a new AggregateParameter to the Query. Unlike the where tear-off, it
		''' passes no QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_csao() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csao, Parameters.Empresa_csao)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_csao() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_csao, Parameters.Obra_csao)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCsa_csao() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsa_csao, Parameters.NumCsa_csao)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_csao() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_csao, Parameters.UsrCad_csao)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_csao() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_csao, Parameters.DataCad_csao)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

#Region " JoinClauseColumns"

    ''' <summary>
    ''' Wraps one JoinParameter that already sits in the Joins list. The column properties cache the
    ''' JoinCondition from TearOff, and TearOff reuses an existing condition with the same key
    ''' instead of adding a second one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
             End Get
        End Property
        ''' <summary>
        ''' Adds a column from the joined table to the result. The name goes straight to
        ''' AddResultColumnFromJoinedTable.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached _J fields together. Otherwise a
        ''' cached condition would be returned after it had left the collection.
        ''' </summary>
        protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_csao_J = Nothing
            Me._Obra_csao_J = Nothing
            Me._NumCsa_csao_J = Nothing
            Me._UsrCad_csao_J = Nothing
            Me._DataCad_csao_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim t_joinCondition As JoinCondition
            Dim t_conditionKey As String
            If FromJoinClause Is Nothing
                t_conditionKey = ColumnParameter.Name.Replace("@", "")
            Else
                t_conditionKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(t_conditionKey) Then
                t_joinCondition = Me._joinparameter.JoinConditions(t_conditionKey)
            Else
                ' The third argument is Nothing and the operand defaults to Equal unless the
                ' caller passes another one.
                t_joinCondition = New JoinCondition(t_conditionKey, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(t_joinCondition)
            End If

            Return t_joinCondition
        End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy creates a new JoinClause on each lookup, so
		''' this cache lasts only as long as the wrapper the caller holds.
		''' </summary>
		Public ReadOnly Property Empresa_csao() As JoinCondition
			Get
				If _Empresa_csao_J Is Nothing Then
					_Empresa_csao_J =TearOff.Empresa_csao
				End If
				Return _Empresa_csao_J
			End Get
		End Property
		Private _Empresa_csao_J As JoinCondition = Nothing

		Public ReadOnly Property Obra_csao() As JoinCondition
			Get
				If _Obra_csao_J Is Nothing Then
					_Obra_csao_J =TearOff.Obra_csao
				End If
				Return _Obra_csao_J
			End Get
		End Property
		Private _Obra_csao_J As JoinCondition = Nothing

		Public ReadOnly Property NumCsa_csao() As JoinCondition
			Get
				If _NumCsa_csao_J Is Nothing Then
					_NumCsa_csao_J =TearOff.NumCsa_csao
				End If
				Return _NumCsa_csao_J
			End Get
		End Property
		Private _NumCsa_csao_J As JoinCondition = Nothing

		Public ReadOnly Property UsrCad_csao() As JoinCondition
			Get
				If _UsrCad_csao_J Is Nothing Then
					_UsrCad_csao_J =TearOff.UsrCad_csao
				End If
				Return _UsrCad_csao_J
			End Get
		End Property
		Private _UsrCad_csao_J As JoinCondition = Nothing

		Public ReadOnly Property DataCad_csao() As JoinCondition
			Get
				If _DataCad_csao_J Is Nothing Then
					_DataCad_csao_J =TearOff.DataCad_csao
				End If
				Return _DataCad_csao_J
			End Get
		End Property
		Private _DataCad_csao_J As JoinCondition = Nothing


        ''' <summary>
        ''' Looks up conditions by the plain column name and creates one with an Equal operand only
        ''' when none exists. Repeated reads, even through new JoinClause wrappers, return the same
        ''' condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


		Public ReadOnly Property Empresa_csao() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Empresa_csao") Then
					Return _clause.JoinConditions("Empresa_csao")
				Else
					' The last argument names this table, and the key matches the plain-name key
					' that AddJoinCondition builds when FromJoinClause is Nothing.
					Dim where As JoinCondition = New JoinCondition("Empresa_csao", Parameters.Empresa_csao, "", WhereParameter.Operand.Equal, false, Nothing, "ConfigSeguroAutoObra")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Obra_csao() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Obra_csao") Then
					Return _clause.JoinConditions("Obra_csao")
				Else
					Dim where As JoinCondition = New JoinCondition("Obra_csao", Parameters.Obra_csao, "", WhereParameter.Operand.Equal, false, Nothing, "ConfigSeguroAutoObra")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property NumCsa_csao() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumCsa_csao") Then
					Return _clause.JoinConditions("NumCsa_csao")
				Else
					Dim where As JoinCondition = New JoinCondition("NumCsa_csao", Parameters.NumCsa_csao, "", WhereParameter.Operand.Equal, false, Nothing, "ConfigSeguroAutoObra")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property UsrCad_csao() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("UsrCad_csao") Then
					Return _clause.JoinConditions("UsrCad_csao")
				Else
					Dim where As JoinCondition = New JoinCondition("UsrCad_csao", Parameters.UsrCad_csao, "", WhereParameter.Operand.Equal, false, Nothing, "ConfigSeguroAutoObra")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DataCad_csao() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataCad_csao") Then
					Return _clause.JoinConditions("DataCad_csao")
				Else
					Dim where As JoinCondition = New JoinCondition("DataCad_csao", Parameters.DataCad_csao, "", WhereParameter.Operand.Equal, false, Nothing, "ConfigSeguroAutoObra")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property


            Private _clause as JoinParameter
        End Class
    End Class



    ''' <summary>
    ''' The indexer returns a new JoinClause around the stored JoinParameter for a known alias and
    ''' Nothing for an unknown alias, so callers must check for Nothing before use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias)
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
  	  	End Property

    End Class

#End Region

#Region " Protected Commands"

#Region " GetInsertCommand "
	''' <summary>
	''' Columns and "?" placeholders are built from the same parameter loop, so they stay in
	''' matching positions. With the five parameters from CreateParameters the text is INSERT INTO
	''' [ConfigSeguroAutoObra] ([Empresa_csao],...,[DataCad_csao]) VALUES (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim insertCommand As UAUADODB.Command = New UAUADODB.Command()

		Dim cols As StringBuilder = New StringBuilder
		Dim args As StringBuilder = New StringBuilder
		insertCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(insertCommand)

		Dim Param As UAUADODB.Parameter
		For Each Param IN insertCommand.Parameters
			cols.Append("[")
			cols.Append(Param.Name.Replace("@",""))
			cols.Append("],")
			args.Append("?,")
		Next

		' ToString(0, Length-1) drops the trailing comma. CreateParameters always appends five
		' parameters, so neither builder is empty at this point.
		insertCommand.CommandText = String.Format _
		( _
			"INSERT INTO [{0}] ({1}) VALUES ({2})  " _
			, Me.QuerySource _
			, cols.ToString(0, cols.Length-1) _
			, args.ToString(0, args.Length-1) _
		)

		Return insertCommand

	End Function
#End Region

#Region " GetUpdateCommand "

	''' <summary>
	''' Gives the base GetSQLUpdate all five parameters in CreateParameters order, and it returns
	''' the command text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim updateCommand As UAUADODB.Command = New UAUADODB.Command

		updateCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(updateCommand)

		updateCommand.CommandText = MyBase.GetSQLUpdate(updateCommand.Parameters)

		Return updateCommand
	End Function

#End Region

#Region " GetDeleteCommand "

    ''' <summary>
    ''' Binds only the two key parameters, in GetPrimaryKeyFields order. Their declaration block
    ''' goes before the DELETE with the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As StringBuilder = New StringBuilder()

        Dim deleteCommand As UAUADODB.Command = New UAUADODB.Command()

        deleteCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        deleteCommand.Parameters.Append( _ConfigSeguroAutoObra.Parameters.Empresa_csao)
        deleteCommand.Parameters.Append( _ConfigSeguroAutoObra.Parameters.Obra_csao)

        deleteCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCommand)
        deleteCommand.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return deleteCommand

	End Function


#End Region

	''' <summary>
	''' This order decides both the INSERT column order and the positional bindings. Adding a column
	''' means adding it here and in Parameters, ColumnNames, MyFields and the typed and s_
	''' properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append( _ConfigSeguroAutoObra.Parameters.Empresa_csao)
		cmd.Parameters.Append( _ConfigSeguroAutoObra.Parameters.Obra_csao)
		cmd.Parameters.Append( _ConfigSeguroAutoObra.Parameters.NumCsa_csao)
		cmd.Parameters.Append( _ConfigSeguroAutoObra.Parameters.UsrCad_csao)
		cmd.Parameters.Append( _ConfigSeguroAutoObra.Parameters.DataCad_csao)

	End Sub

#End Region

#Region " PrimaryKey Helper Functions "

    ''' <summary>
    ''' Lists the composite key used by the base key helpers. The order matches the parameter order
    ''' in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim cols () As String = {"Empresa_csao", "Obra_csao"}
        Return cols

	End Function


#End Region

#Region "Repositório Methods"

    ''' <summary>
    ''' Moves the cursor to a zero-based row position, clamping out-of-range values. With RowCount
    ''' 3, Index 2 steps forward twice to the third row, Index -1 stays on the first row, and Index
    ''' 5 steps forward twice from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index of 0 or more lands here. The loop from 0 To -2 then runs no
        ' times, so only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i% = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i% = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

	''' <summary>
	''' The first read creates the proxy and registers it with the Query through SetJoins. Later
	''' reads return that same proxy, so joins added through it stay attached to the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
		If _joins Is nothing Then 
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


    ''' <summary>
    ''' Only runs the NOT NULL checks. The bare Throw rethrows the original exception with its stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

        Try

            ValidaDadosNotNull(objConfigSeguroAutoObraInfo)




        Catch ex As Exception
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_csao As Int16, ByVal Obra_csao As String)

     End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception reports them all.
    ''' Empresa_csao and NumCsa_csao are value types and are not checked. DataCad_csao cannot be
    ''' Nothing, so it is compared with a fixed date instead.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

        Dim campoObrigatorio As String = ""

        Try

            If objConfigSeguroAutoObraInfo.Obra_csao Is Nothing Then
                ' Each name ends with a comma. If Obra_csao and DataCad_csao are both missing, the
                ' list is "Obra_csao,DataCad_csao,".
                campoObrigatorio += "Obra_csao,"
            End If
            If objConfigSeguroAutoObraInfo.UsrCad_csao Is Nothing Then
                campoObrigatorio += "UsrCad_csao,"
            End If
            If objConfigSeguroAutoObraInfo.DataCad_csao = CDate("#12:00:00 AM#") Then
                campoObrigatorio += "DataCad_csao,"
            End If

            ' Throws only when at least one required field was found missing.
            If campoObrigatorio <> "" Then
               Throw New ExceptionValoresInvalidos("", campoObrigatorio)
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded recordset. When rows are loaded, FindByPrimaryKey looks for
    ''' the info's key: if it is found, the assignments below overwrite that row, and at EOF a new
    ''' row is added. With no rows, a new row is added directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

        Try

            Me.ValidaDados(objConfigSeguroAutoObraInfo)

            ' RowCount is an Integer, so comparing it with Nothing compares it with 0.
            If MyBase.RowCount <> Nothing Then

                MyBase.FindByPrimaryKey(objConfigSeguroAutoObraInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()

            End If

			' The assignments go to whichever row is current: the matched row or the new one from
			' AddNew.
			Me.Empresa_csao = objConfigSeguroAutoObraInfo.Empresa_csao
			Me.Obra_csao = objConfigSeguroAutoObraInfo.Obra_csao
      Me.NumCsa_csao = objConfigSeguroAutoObraInfo.NumCsa_csao
      Me.UsrCad_csao = objConfigSeguroAutoObraInfo.UsrCad_csao
      Me.DataCad_csao = objConfigSeguroAutoObraInfo.DataCad_csao


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info object with missing required fields never
    ''' reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

        Try

            Me.ValidaDados(objConfigSeguroAutoObraInfo)

      MyBase.Insert(objConfigSeguroAutoObraInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter with the whole info object.
    ''' </summary>
    Public Sub Alter(ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

        Try

            Me.ValidaDados(objConfigSeguroAutoObraInfo)

            MyBase.Alter(objConfigSeguroAutoObraInfo)

		Catch ex As Exception
	 		Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an info object that holds only the two key values and passes it to the overload
	''' below, which does the actual delete.
	''' </summary>
	Public Sub Delete (ByVal Empresa_csao As Int16,ByVal Obra_csao As String)

        Try

            Me.ValidaDELETE(Empresa_csao, Obra_csao)

            Dim t_objInfo As ConfigSeguroAutoObraInfo = New ConfigSeguroAutoObraInfo()

            With t_objInfo

			t_objInfo.Empresa_csao = Empresa_csao
			t_objInfo.Obra_csao = Obra_csao


            End With

            Me.Delete(t_objInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
	''' from the in-memory recordset so the local data matches the database.
	''' </summary>
	Public Sub Delete (ByVal objConfigSeguroAutoObraInfo As ConfigSeguroAutoObraInfo)

	 Dim testLoad As ConfigSeguroAutoObra = New ConfigSeguroAutoObra()

        Try

            Me.ValidaDELETE(objConfigSeguroAutoObraInfo.Empresa_csao, objConfigSeguroAutoObraInfo.Obra_csao)

     		MyBase.Delete(objConfigSeguroAutoObraInfo)

            If MyBase.RowCount <> Nothing Then

                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end, so the caller's current row and filter survive the delete.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim t_objInfo As ConfigSeguroAutoObraInfo = New ConfigSeguroAutoObraInfo()

                With t_objInfo

				t_objInfo.Empresa_csao = objConfigSeguroAutoObraInfo.Empresa_csao
				t_objInfo.Obra_csao = objConfigSeguroAutoObraInfo.Obra_csao

                End With

                MyBase.FindByPrimaryKey(t_objInfo)

                If Not Me.DefaultView.EOF Then
                    ' Removes and accepts only the current row. A key that is not loaded leaves
                    ' EOF set and the recordset unchanged.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

		Catch ex As Exception
			Throw

		End Try

    End Sub

    ''' <summary>
    ''' Copies the current row's five columns into a new info object, the same shape that AddNew,
    ''' Insert and Alter consume.
    ''' </summary>
    Public Overloads Function GetInfoData() As ConfigSeguroAutoObraInfo

        Dim objInfo As ConfigSeguroAutoObraInfo = New ConfigSeguroAutoObraInfo

        ' This is false when EOF or BOF is true, which means there is no current row. In that case
        ' the returned object keeps its default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			objInfo.Empresa_csao = Me.Empresa_csao
			objInfo.Obra_csao = Me.Obra_csao
			objInfo.NumCsa_csao = Me.NumCsa_csao
			objInfo.UsrCad_csao = Me.UsrCad_csao
			objInfo.DataCad_csao = Me.DataCad_csao
        End If

        Return objInfo

    End Function

#End Region

#Region "Custon Methods"


#End Region


#Region " Parameters"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access. The sizes are 5 for Obra_csao
    ''' and 8 for UsrCad_csao, and 0 for the fixed-size SmallInt, Int and DateTime columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class Parameters


		Public shared ReadOnly Property Empresa_csao() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_csao", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public shared ReadOnly Property Obra_csao() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_csao", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public shared ReadOnly Property NumCsa_csao() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCsa_csao", SqlDbType.Int, 0)
			End Get
		End Property

		Public shared ReadOnly Property UsrCad_csao() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_csao", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public shared ReadOnly Property DataCad_csao() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_csao", SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class

#End Region

	''' <summary>
	''' Holds one Field slot per column, and each typed property passes its slot to GetField.
	''' </summary>
	Private fields As MyFields  = New MyFields()
	''' <summary>
	''' Exposes the ColumnNames strings as instance properties on a class marked ComClass.
	''' ColumnNames itself is marked ComVisible(false).
	''' </summary>
	<ComClass()> _
	Public class ConfigSeguroAutoObraColumnNames

		Public ReadOnly Property Empresa_csao As String
			Get
				Return ColumnNames.Empresa_csao
			End Get
		End Property

		Public ReadOnly Property Obra_csao As String
			Get
				Return ColumnNames.Obra_csao
			End Get
		End Property

		Public ReadOnly Property NumCsa_csao As String
			Get
				Return ColumnNames.NumCsa_csao
			End Get
		End Property

		Public ReadOnly Property UsrCad_csao As String
			Get
				Return ColumnNames.UsrCad_csao
			End Get
		End Property

		Public ReadOnly Property DataCad_csao As String
			Get
				Return ColumnNames.DataCad_csao
			End Get
		End Property


    End Class

    ''' <summary>
    ''' These values match the string literals used elsewhere in the class, in GetField,
    ''' IsColumnNull, SetColumnNull, GetPrimaryKeyFields and the join keys. Renaming a column means
    ''' changing all of them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class ColumnNames

		Public Const Empresa_csao As String = "Empresa_csao"
		Public Const Obra_csao As String = "Obra_csao"
		Public Const NumCsa_csao As String = "NumCsa_csao"
		Public Const UsrCad_csao As String = "UsrCad_csao"
		Public Const DataCad_csao As String = "DataCad_csao"

    End Class
#Region " MyFields Class "

	''' <summary>
	''' A plain holder with one UAUADODB.Field property per column, kept per entity in fields.
	''' </summary>
	Private Class MyFields

	Public Property [Empresa_csao]() As UAUADODB.Field
		Get
			Return _Empresa_csao
		End Get
		Set 
			_Empresa_csao = Value
		End Set
	End Property
	Private _Empresa_csao As UAUADODB.Field

	Public Property [Obra_csao]() As UAUADODB.Field
		Get
			Return _Obra_csao
		End Get
		Set 
			_Obra_csao = Value
		End Set
	End Property
	Private _Obra_csao As UAUADODB.Field

	Public Property [NumCsa_csao]() As UAUADODB.Field
		Get
			Return _NumCsa_csao
		End Get
		Set 
			_NumCsa_csao = Value
		End Set
	End Property
	Private _NumCsa_csao As UAUADODB.Field

	Public Property [UsrCad_csao]() As UAUADODB.Field
		Get
			Return _UsrCad_csao
		End Get
		Set 
			_UsrCad_csao = Value
		End Set
	End Property
	Private _UsrCad_csao As UAUADODB.Field

	Public Property [DataCad_csao]() As UAUADODB.Field
		Get
			Return _DataCad_csao
		End Get
		Set 
			_DataCad_csao = Value
		End Set
	End Property
	Private _DataCad_csao As UAUADODB.Field


	End Class
#End Region	

End Class
