' Maps rows of one table to typed properties over a SqlClientEntity row set, and builds the SQL
' used to load, insert, update and delete them. Eight columns form the composite key, and Qtde_eoc
' is the only column outside it. Typed properties read and write the current row through GetField,
' while the s_ properties map an empty string to a database null. The nested Where, Aggregate and
' Join clause objects are created lazily, cache one parameter per column, and register those
' parameters with the entity's Query. The Info-based methods validate an Info object and then hand
' it to the base class, and Delete also removes the matching row from the loaded set.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _EstruturaOrcaCronogramaGe
				 Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed and string property passes the matching slot to
	''' MyBase.GetField, together with the column name, on each get and set.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource is set to the table name here, and every SQL string and Where registration in
	''' this class reads it, so it has to be in place before any load, command or filter is built.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EstruturaOrcaCronogramaGe"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row and column of the table. Passing Nothing as the parameter list means no
	''' declaration text is built, unlike in LoadByPrimaryKey.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows that match all eight key columns. Parameters are added in table column order
	''' (Empresa_eoc, Obra_eoc, NumOrca_eoc, Serv_eoc, Item_eoc, Periodo_eoc, Sequencia_eoc,
	''' NumGe_eoc) rather than argument order, and CriaDeclaracaoParametros turns that list into
	''' declaration text placed ahead of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_eoc As Short, ByVal Item_eoc As String, ByVal NumGe_eoc As Long, ByVal NumOrca_eoc As Integer, ByVal Obra_eoc As String, ByVal Periodo_eoc As DateTime, ByVal Sequencia_eoc As String, ByVal Serv_eoc As String) As Boolean
		Dim listaParametros As New ListDictionary
		Dim strWhere As String = ""

		listaParametros.Add(Parameters.Empresa_eoc, Empresa_eoc)
		listaParametros.Add(Parameters.Obra_eoc, Obra_eoc)
		listaParametros.Add(Parameters.NumOrca_eoc, NumOrca_eoc)
		listaParametros.Add(Parameters.Serv_eoc, Serv_eoc)
		listaParametros.Add(Parameters.Item_eoc, Item_eoc)
		listaParametros.Add(Parameters.Periodo_eoc, Periodo_eoc)
		listaParametros.Add(Parameters.Sequencia_eoc, Sequencia_eoc)
		listaParametros.Add(Parameters.NumGe_eoc, NumGe_eoc)

		Dim strSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' strWhere is still empty at this point, so this line yields the declaration, the SELECT
		' and a trailing WHERE. The key condition is only appended in the LoadFromSql call, after
		' GetWherePrimaryKey has filled strWhere.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql & strWhere, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns one EstruturaOrcaCronogramaGeColumnNames per entity. A Static local in an instance
	''' method is kept per instance, so the first call creates it and later calls on the same object
	''' return that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As EstruturaOrcaCronogramaGeColumnNames
		Static ro As EstruturaOrcaCronogramaGeColumnNames
		If ro Is Nothing Then
			ro = New EstruturaOrcaCronogramaGeColumnNames()
		End If
		Return ro
	End Function

#Region "Properties"

	''' <summary>
	''' Typed accessors read or write the current row's column through the base Get or Set method
	''' for their type. GetInfoData checks EOF and BOF before it reads them.
	''' </summary>
	Public Overridable Property Empresa_eoc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_eoc, "Empresa_eoc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_eoc, "Empresa_eoc"), Value)
		End Set
	End Property

	Public Overridable Property Obra_eoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_eoc, "Obra_eoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_eoc, "Obra_eoc"), Value)
		End Set
	End Property

	Public Overridable Property NumOrca_eoc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_eoc, "NumOrca_eoc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumOrca_eoc, "NumOrca_eoc"), Value)
		End Set
	End Property

	Public Overridable Property Serv_eoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_eoc, "Serv_eoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_eoc, "Serv_eoc"), Value)
		End Set
	End Property

	Public Overridable Property Item_eoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_eoc, "Item_eoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_eoc, "Item_eoc"), Value)
		End Set
	End Property

	Public Overridable Property Periodo_eoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Periodo_eoc, "Periodo_eoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Periodo_eoc, "Periodo_eoc"), Value)
		End Set
	End Property

	Public Overridable Property Sequencia_eoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Sequencia_eoc, "Sequencia_eoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Sequencia_eoc, "Sequencia_eoc"), Value)
		End Set
	End Property

	''' <summary>
	''' Qtde_eoc is the only column that AddNew and GetInfoData treat as possibly null.
	''' </summary>
	Public Overridable Property Qtde_eoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_eoc, "Qtde_eoc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_eoc, "Qtde_eoc"), Value)
		End Set
	End Property

	Public Overridable Property NumGe_eoc() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumGe_eoc, "NumGe_eoc"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.NumGe_eoc, "NumGe_eoc"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String accessors map a database null to String.Empty and back. The setter's String.Empty =
	''' Value test is also True for Nothing under Visual Basic string comparison, so both clear the
	''' column. Any other text goes through SetShortAsString and is then written through the typed
	''' Empresa_eoc property.
	''' </summary>
	Public Overridable Property s_Empresa_eoc() As String
		Get
			If MyBase.IsColumnNull("Empresa_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_eoc, "Empresa_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_eoc")
			Else
				Empresa_eoc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_eoc() As String
		Get
			If MyBase.IsColumnNull("Obra_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_eoc, "Obra_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_eoc")
			Else
				Obra_eoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumOrca_eoc() As String
		Get
			If MyBase.IsColumnNull("NumOrca_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_eoc, "NumOrca_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumOrca_eoc")
			Else
				NumOrca_eoc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_eoc() As String
		Get
			If MyBase.IsColumnNull("Serv_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_eoc, "Serv_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Serv_eoc")
			Else
				Serv_eoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_eoc() As String
		Get
			If MyBase.IsColumnNull("Item_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_eoc, "Item_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Item_eoc")
			Else
				Item_eoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Periodo_eoc() As String
		Get
			If MyBase.IsColumnNull("Periodo_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Periodo_eoc, "Periodo_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Periodo_eoc")
			Else
				Periodo_eoc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Sequencia_eoc() As String
		Get
			If MyBase.IsColumnNull("Sequencia_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_eoc, "Sequencia_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Sequencia_eoc")
			Else
				Sequencia_eoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: setting s_Qtde_eoc to an empty string marks Qtde_eoc null, after which the getter
	''' returns String.Empty instead of calling GetDoubleAsString.
	''' </summary>
	Public Overridable Property s_Qtde_eoc() As String
		Get
			If MyBase.IsColumnNull("Qtde_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_eoc, "Qtde_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Qtde_eoc")
			Else
				Qtde_eoc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumGe_eoc() As String
		Get
			If MyBase.IsColumnNull("NumGe_eoc") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumGe_eoc, "NumGe_eoc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumGe_eoc")
			Else
				NumGe_eoc = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clauses"
	''' <summary>
	''' Builds equality filters on single columns. Each property hands back one WhereParameter per
	''' column and keeps it, so repeated reads of the same property refer to the one registered
	''' parameter.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Every property read on this tear-off creates a new WhereParameter with the Equal operand and
	''' adds it to the entity's Query under QuerySource. Reading the same property twice therefore
	''' adds two conditions, and only the caching properties of WhereClause limit this to one per
	''' column.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_eoc, Parameters.Obra_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_eoc, Parameters.Serv_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_eoc, Parameters.Item_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Periodo_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumGe_eoc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGe_eoc, Parameters.NumGe_eoc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' Created once per WhereClause on first access and reused afterwards.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter
#End Region 	

	''' <summary>
	''' The first read fetches from TearOff, which registers the parameter. Later reads return the
	''' cached parameter without registering it again.
	''' </summary>
	Public ReadOnly Property Empresa_eoc() As WhereParameter 
		Get
			If _Empresa_eoc_W Is Nothing Then
				_Empresa_eoc_W = TearOff.Empresa_eoc
			End If
			Return _Empresa_eoc_W
		End Get
	End Property

	Public ReadOnly Property Obra_eoc() As WhereParameter 
		Get
			If _Obra_eoc_W Is Nothing Then
				_Obra_eoc_W = TearOff.Obra_eoc
			End If
			Return _Obra_eoc_W
		End Get
	End Property

	Public ReadOnly Property NumOrca_eoc() As WhereParameter 
		Get
			If _NumOrca_eoc_W Is Nothing Then
				_NumOrca_eoc_W = TearOff.NumOrca_eoc
			End If
			Return _NumOrca_eoc_W
		End Get
	End Property

	Public ReadOnly Property Serv_eoc() As WhereParameter 
		Get
			If _Serv_eoc_W Is Nothing Then
				_Serv_eoc_W = TearOff.Serv_eoc
			End If
			Return _Serv_eoc_W
		End Get
	End Property

	Public ReadOnly Property Item_eoc() As WhereParameter 
		Get
			If _Item_eoc_W Is Nothing Then
				_Item_eoc_W = TearOff.Item_eoc
			End If
			Return _Item_eoc_W
		End Get
	End Property

	Public ReadOnly Property Periodo_eoc() As WhereParameter 
		Get
			If _Periodo_eoc_W Is Nothing Then
				_Periodo_eoc_W = TearOff.Periodo_eoc
			End If
			Return _Periodo_eoc_W
		End Get
	End Property

	Public ReadOnly Property Sequencia_eoc() As WhereParameter 
		Get
			If _Sequencia_eoc_W Is Nothing Then
				_Sequencia_eoc_W = TearOff.Sequencia_eoc
			End If
			Return _Sequencia_eoc_W
		End Get
	End Property

	Public ReadOnly Property Qtde_eoc() As WhereParameter 
		Get
			If _Qtde_eoc_W Is Nothing Then
				_Qtde_eoc_W = TearOff.Qtde_eoc
			End If
			Return _Qtde_eoc_W
		End Get
	End Property

	Public ReadOnly Property NumGe_eoc() As WhereParameter 
		Get
			If _NumGe_eoc_W Is Nothing Then
				_NumGe_eoc_W = TearOff.NumGe_eoc
			End If
			Return _NumGe_eoc_W
		End Get
	End Property

	''' <summary>
	''' Caches for the WhereClause properties. Nothing means the column has no parameter registered
	''' through this clause since the last reset.
	''' </summary>
	Private _Empresa_eoc_W As WhereParameter = Nothing
	Private _Obra_eoc_W As WhereParameter = Nothing
	Private _NumOrca_eoc_W As WhereParameter = Nothing
	Private _Serv_eoc_W As WhereParameter = Nothing
	Private _Item_eoc_W As WhereParameter = Nothing
	Private _Periodo_eoc_W As WhereParameter = Nothing
	Private _Sequencia_eoc_W As WhereParameter = Nothing
	Private _Qtde_eoc_W As WhereParameter = Nothing
	Private _NumGe_eoc_W As WhereParameter = Nothing

	''' <summary>
	''' Clears all nine caches together with the Query's where parameters, and both halves matter.
	''' Flushing alone would leave cached parameters that the properties still return but the Query
	''' no longer holds. Clearing the caches alone would let the next read add a second condition
	''' for the same column.
	''' </summary>
	Public Sub WhereClauseReset()

	_Empresa_eoc_W = Nothing
	_Obra_eoc_W = Nothing
	_NumOrca_eoc_W = Nothing
	_Serv_eoc_W = Nothing
	_Item_eoc_W = Nothing
	_Periodo_eoc_W = Nothing
	_Sequencia_eoc_W = Nothing
	_Qtde_eoc_W = Nothing
	_NumGe_eoc_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives the parameters. The tear-off reaches it through
	''' _clause._entity.
	''' </summary>
	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
End Class	

	
''' <summary>
''' Created on first access with this entity and then reused, so its column caches last as long as
''' the entity unless WhereClauseReset is called.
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

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter and exposes equality join conditions on this table's columns, plus
	''' the choice of result columns from the joined table.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinClause		

#Region "TearOff's"
	''' <summary>
	''' Unlike the where tear-off, each property here first looks the column up in the
	''' JoinParameter's JoinConditions, and creates and adds a JoinCondition only when none exists.
	''' A column therefore gets at most one condition however often it is read. New conditions carry
	''' the table name as their last argument.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_eoc) Then
					where = New JoinCondition(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Empresa_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Obra_eoc) Then
					where = New JoinCondition(ColumnNames.Obra_eoc, Parameters.Obra_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Obra_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_eoc) Then
					where = New JoinCondition(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.NumOrca_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Serv_eoc) Then
					where = New JoinCondition(ColumnNames.Serv_eoc, Parameters.Serv_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Serv_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Item_eoc) Then
					where = New JoinCondition(ColumnNames.Item_eoc, Parameters.Item_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Item_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Periodo_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Periodo_eoc) Then
					where = New JoinCondition(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Periodo_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_eoc) Then
					where = New JoinCondition(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Sequencia_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_eoc) Then
					where = New JoinCondition(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.Qtde_eoc)
				end if
				Return where
			End Get
		End Property

		Public ReadOnly Property NumGe_eoc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumGe_eoc) Then
					where = New JoinCondition(ColumnNames.NumGe_eoc, Parameters.NumGe_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronogramaGe")
					Me._clause.AddJoinCondition(where)
				Else
					where = _clause.JoinConditions(ColumnNames.NumGe_eoc)
				end if
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
	
	''' <summary>
	''' Built on first access from _joinparameter, so it works on the same JoinConditions as the
	''' clause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter
#End Region 		

		''' <summary>
		''' Both result-column methods pass straight through to the JoinParameter, which holds the
		''' list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter					
		End Sub



		''' <summary>
		''' Clears the JoinParameter's conditions and the nine cached fields together. A cached
		''' field kept after the dictionary is cleared would return a condition that is no longer
		''' part of the join.
		''' </summary>
		Protected Overloads Sub ClearJoinConditions()			
				Me._joinparameter.JoinConditions.Clear()
				Me._Empresa_eoc_J = Nothing
				Me._Obra_eoc_J = Nothing
				Me._NumOrca_eoc_J = Nothing
				Me._Serv_eoc_J = Nothing
				Me._Item_eoc_J = Nothing
				Me._Periodo_eoc_J = Nothing
				Me._Sequencia_eoc_J = Nothing
				Me._Qtde_eoc_J = Nothing
				Me._NumGe_eoc_J = Nothing
		End Sub		
		

		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
							Dim ColumnName As String
							If FromJoinClause Is Nothing Then
								ColumnName = ColumnParameter.Name.Replace("@", "")
							Else
								ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
							End If

							Dim where As JoinCondition

							If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
								where = _joinparameter.JoinConditions(ColumnName)
							Else
								' Conditions created here pass Nothing where the tear-off
								' properties pass the table name.
								where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
								_joinparameter.AddJoinCondition(where)
							End If						

					Return where
		End Function			


		''' <summary>
		''' Caches the tear-off result. Because the tear-off already returns any existing condition,
		''' both paths yield the same object for a column.
		''' </summary>
		Public ReadOnly Property Empresa_eoc() As JoinCondition 
			Get
				If _Empresa_eoc_J Is Nothing Then
					_Empresa_eoc_J = TearOff.Empresa_eoc
				End If
				Return _Empresa_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Obra_eoc() As JoinCondition 
			Get
				If _Obra_eoc_J Is Nothing Then
					_Obra_eoc_J = TearOff.Obra_eoc
				End If
				Return _Obra_eoc_J
			End Get
		End Property	

		Public ReadOnly Property NumOrca_eoc() As JoinCondition 
			Get
				If _NumOrca_eoc_J Is Nothing Then
					_NumOrca_eoc_J = TearOff.NumOrca_eoc
				End If
				Return _NumOrca_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Serv_eoc() As JoinCondition 
			Get
				If _Serv_eoc_J Is Nothing Then
					_Serv_eoc_J = TearOff.Serv_eoc
				End If
				Return _Serv_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Item_eoc() As JoinCondition 
			Get
				If _Item_eoc_J Is Nothing Then
					_Item_eoc_J = TearOff.Item_eoc
				End If
				Return _Item_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Periodo_eoc() As JoinCondition 
			Get
				If _Periodo_eoc_J Is Nothing Then
					_Periodo_eoc_J = TearOff.Periodo_eoc
				End If
				Return _Periodo_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Sequencia_eoc() As JoinCondition 
			Get
				If _Sequencia_eoc_J Is Nothing Then
					_Sequencia_eoc_J = TearOff.Sequencia_eoc
				End If
				Return _Sequencia_eoc_J
			End Get
		End Property	

		Public ReadOnly Property Qtde_eoc() As JoinCondition 
			Get
				If _Qtde_eoc_J Is Nothing Then
					_Qtde_eoc_J = TearOff.Qtde_eoc
				End If
				Return _Qtde_eoc_J
			End Get
		End Property	

		Public ReadOnly Property NumGe_eoc() As JoinCondition 
			Get
				If _NumGe_eoc_J Is Nothing Then
					_NumGe_eoc_J = TearOff.NumGe_eoc
				End If
				Return _NumGe_eoc_J
			End Get
		End Property	


		Private _Empresa_eoc_J As JoinCondition = Nothing
		Private _Obra_eoc_J As JoinCondition = Nothing
		Private _NumOrca_eoc_J As JoinCondition = Nothing
		Private _Serv_eoc_J As JoinCondition = Nothing
		Private _Item_eoc_J As JoinCondition = Nothing
		Private _Periodo_eoc_J As JoinCondition = Nothing
		Private _Sequencia_eoc_J As JoinCondition = Nothing
		Private _Qtde_eoc_J As JoinCondition = Nothing
		Private _NumGe_eoc_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter this clause reads and changes. JoinsProxy wraps a new JoinClause
		''' around it on each indexer call.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class
#End Region 		

#Region "AggregateClause"
''' <summary>
''' Chooses columns for aggregate queries. It follows the WhereClause pattern, using
''' AggregateParameter and the Query's aggregate list.
''' </summary>
<ComVisible(False)> _
Public class AggregateClause

#Region "TearOff's"
	''' <summary>
	''' Each property read builds an AggregateParameter for its column and adds it to the entity's
	''' Query. Nothing here prevents duplicates; the AggregateClause caches do that.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
	Public ReadOnly Property Empresa_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_eoc, Parameters.Obra_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumOrca_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Serv_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_eoc, Parameters.Serv_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Item_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_eoc, Parameters.Item_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Periodo_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Sequencia_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Qtde_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumGe_eoc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGe_eoc, Parameters.NumGe_eoc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter
#End Region 	

	''' <summary>
	''' The first read registers through TearOff and caches the result, and later reads return the
	''' same parameter.
	''' </summary>
	Public ReadOnly Property Empresa_eoc() As AggregateParameter 
		Get
			If _Empresa_eoc_W Is Nothing Then
				_Empresa_eoc_W = TearOff.Empresa_eoc
			End If
			Return _Empresa_eoc_W
		End Get
	End Property

	Public ReadOnly Property Obra_eoc() As AggregateParameter 
		Get
			If _Obra_eoc_W Is Nothing Then
				_Obra_eoc_W = TearOff.Obra_eoc
			End If
			Return _Obra_eoc_W
		End Get
	End Property

	Public ReadOnly Property NumOrca_eoc() As AggregateParameter 
		Get
			If _NumOrca_eoc_W Is Nothing Then
				_NumOrca_eoc_W = TearOff.NumOrca_eoc
			End If
			Return _NumOrca_eoc_W
		End Get
	End Property

	Public ReadOnly Property Serv_eoc() As AggregateParameter 
		Get
			If _Serv_eoc_W Is Nothing Then
				_Serv_eoc_W = TearOff.Serv_eoc
			End If
			Return _Serv_eoc_W
		End Get
	End Property

	Public ReadOnly Property Item_eoc() As AggregateParameter 
		Get
			If _Item_eoc_W Is Nothing Then
				_Item_eoc_W = TearOff.Item_eoc
			End If
			Return _Item_eoc_W
		End Get
	End Property

	Public ReadOnly Property Periodo_eoc() As AggregateParameter 
		Get
			If _Periodo_eoc_W Is Nothing Then
				_Periodo_eoc_W = TearOff.Periodo_eoc
			End If
			Return _Periodo_eoc_W
		End Get
	End Property

	Public ReadOnly Property Sequencia_eoc() As AggregateParameter 
		Get
			If _Sequencia_eoc_W Is Nothing Then
				_Sequencia_eoc_W = TearOff.Sequencia_eoc
			End If
			Return _Sequencia_eoc_W
		End Get
	End Property

	Public ReadOnly Property Qtde_eoc() As AggregateParameter 
		Get
			If _Qtde_eoc_W Is Nothing Then
				_Qtde_eoc_W = TearOff.Qtde_eoc
			End If
			Return _Qtde_eoc_W
		End Get
	End Property

	Public ReadOnly Property NumGe_eoc() As AggregateParameter 
		Get
			If _NumGe_eoc_W Is Nothing Then
				_NumGe_eoc_W = TearOff.NumGe_eoc
			End If
			Return _NumGe_eoc_W
		End Get
	End Property

	Private _Empresa_eoc_W As AggregateParameter = Nothing
	Private _Obra_eoc_W As AggregateParameter = Nothing
	Private _NumOrca_eoc_W As AggregateParameter = Nothing
	Private _Serv_eoc_W As AggregateParameter = Nothing
	Private _Item_eoc_W As AggregateParameter = Nothing
	Private _Periodo_eoc_W As AggregateParameter = Nothing
	Private _Sequencia_eoc_W As AggregateParameter = Nothing
	Private _Qtde_eoc_W As AggregateParameter = Nothing
	Private _NumGe_eoc_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets the caches and flushes the Query's aggregate parameters in one step, for the same
	''' reason as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Empresa_eoc_W = Nothing
	_Obra_eoc_W = Nothing
	_NumOrca_eoc_W = Nothing
	_Serv_eoc_W = Nothing
	_Item_eoc_W = Nothing
	_Periodo_eoc_W = Nothing
	_Sequencia_eoc_W = Nothing
	_Qtde_eoc_W = Nothing
	_NumGe_eoc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
End Class	

	

''' <summary>
''' Created lazily once per entity, like Where.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If (_aggregateClause Is Nothing) Then
			_aggregateClause = New AggregateClause(Me)
		End If	

		Return _aggregateClause
	End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Example: the
	''' nine parameters give columns [Empresa_eoc],[Obra_eoc],...,[NumGe_eoc] and VALUES
	''' (?,?,?,?,?,?,?,?,?), and ToString(0, Length - 1) drops each trailing comma. Nine parameters
	''' are always appended, so neither builder is empty and Length - 1 is never negative.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim strColumns As StringBuilder = New StringBuilder
		Dim strValues As StringBuilder = New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText

	  CreateParameters(cmd)

		' The ? placeholders are positional, so the column list and the parameter collection stay
		' aligned because both come from this one loop over cmd.Parameters.
		For Each p As Parameter in cmd.Parameters
			strColumns.Append("[")
			strColumns.Append(p.Name.Replace("@",""))
			strColumns.Append("]")
			strColumns.Append(",")
	
			strValues.Append("?")
			strValues.Append(",")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert. The UPDATE text comes from MyBase.GetSQLUpdate,
	''' given that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		return cmd
	End Function

	''' <summary>
	''' Appends only the eight key parameters, leaving out Qtde_eoc. It then puts the declaration
	''' text from CriaDeclaracaoParametros ahead of the DELETE, the same scheme LoadByPrimaryKey
	''' uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strWhere As New StringBuilder

		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Empresa_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Obra_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.NumOrca_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Serv_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Item_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Periodo_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Sequencia_eoc)

		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.NumGe_eoc)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		return cmd
	End Function
			
	''' <summary>
	''' Appends all nine column parameters in table order; the insert and update commands both
	''' depend on this order.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Empresa_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Obra_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.NumOrca_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Serv_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Item_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Periodo_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Sequencia_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.Qtde_eoc)
		cmd.Parameters.Append(_EstruturaOrcaCronogramaGe.Parameters.NumGe_eoc)
	End Sub

	''' <summary>
	''' Moves to a zero-based index by rewinding and stepping forward. Example: Index 2 rewinds,
	''' then the loop runs for i = 0 and 1, which is two MoveNext calls, and lands on the third row.
	''' Index 0 or any negative value stops at the first row after Rewind.
	''' </summary>
	Public Sub Item(Index as Integer)
		' An Index at or beyond RowCount steps RowCount - 1 times from the first row, to
		' the last row. With three rows, that is two MoveNext calls.
		If Index >= RowCount Then
			Rewind()
			for i = 0 to RowCount-2
				MoveNext()
			next
		Else
			If Index <= 0 Then
				Rewind()
			Else
				Rewind()
				for i = 0 to Index-1
					MoveNext()
				Next
			End If
	   End If 
         End Sub

	#Region "Join Methods"


	''' <summary>
	''' Lists the eight key columns in alphabetical order, which is not the order in which
	''' LoadByPrimaryKey and GetDeleteCommand append their parameters. Qtde_eoc is the only column
	''' left out.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		return new String() {ColumnNames.Empresa_eoc, ColumnNames.Item_eoc, ColumnNames.NumGe_eoc, ColumnNames.NumOrca_eoc, ColumnNames.Obra_eoc, ColumnNames.Periodo_eoc, ColumnNames.Sequencia_eoc, ColumnNames.Serv_eoc}
	End Function
#End Region	

#Region "Join Clauses"

	''' <summary>
	''' The first access creates the proxy and registers it with the Query through SetJoins. Later
	''' accesses return it without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region
	
#Region "Validacao dos Dados"


''' <summary>
''' Runs the not-null checks. Insert, Alter and the Info overload of AddNew all call it before
''' touching any data.
''' </summary>
Private Sub ValidaDados(objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)

Try
	ValidaDadosNotNull(objEstruturaOrcaCronogramaGeInfo)

Catch ex As Exception
         Throw
     End Try

End Sub

Private Sub ValidaDELETE(Empresa_eoc as Short, Item_eoc as String, NumGe_eoc as Long, NumOrca_eoc as Integer, Obra_eoc as String, Periodo_eoc as DateTime, Sequencia_eoc as String, Serv_eoc as String)

End Sub


''' <summary>
''' Collects every missing column name into ERRO, each followed by a comma, and throws one
''' ExceptionValoresInvalidos at the end, so the caller sees all failures at once. Example: an Info
''' with Obra_eoc and Item_eoc left as Nothing yields Obra_eoc,Item_eoc,. Only the five listed
''' columns are checked.
''' </summary>
Private Sub ValidaDadosNotNull(objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)
Dim ERRO As String
ERRO = ""
 Try
'Nao Nulos
		If objEstruturaOrcaCronogramaGeInfo.Obra_eoc Is Nothing Then
		ERRO = ERRO & "Obra_eoc,"
		End If
		If objEstruturaOrcaCronogramaGeInfo.Serv_eoc Is Nothing Then
		ERRO = ERRO & "Serv_eoc,"
		End If
		If objEstruturaOrcaCronogramaGeInfo.Item_eoc Is Nothing Then
		ERRO = ERRO & "Item_eoc,"
		End If
		If objEstruturaOrcaCronogramaGeInfo.Periodo_eoc = "#12:00:00 AM#" Then
		ERRO = ERRO & "Periodo_eoc,"
		End If
		If objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc Is Nothing Then
		ERRO = ERRO & "Sequencia_eoc,"
		End If
	If ERRO <> "" Then
			Throw New ExceptionValoresInvalidos("",ERRO)
	End If
Catch ex As Exception
         Throw
End Try
End Sub
#End Region

#Region "Metodos de Manipulacao"
	''' <summary>
	''' Fills a row from an Info after validation. When rows are loaded, the key is looked up first.
	''' If it is found, that row is overwritten in place instead of a duplicate being added. If it
	''' is not found (EOF), or nothing is loaded, a new row is added. Every column is then assigned,
	''' including the key columns of an existing row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)
	Try
			ValidaDados(objEstruturaOrcaCronogramaGeInfo)
			If Not MyBase.RowCount = 0
			   MyBase.FindByPrimaryKey(objEstruturaOrcaCronogramaGeInfo)
				If Me.DefaultView.EOF
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Empresa_eoc = objEstruturaOrcaCronogramaGeInfo.Empresa_eoc
			Obra_eoc = objEstruturaOrcaCronogramaGeInfo.Obra_eoc
			NumOrca_eoc = objEstruturaOrcaCronogramaGeInfo.NumOrca_eoc
			Serv_eoc = objEstruturaOrcaCronogramaGeInfo.Serv_eoc
			Item_eoc = objEstruturaOrcaCronogramaGeInfo.Item_eoc
			Periodo_eoc = objEstruturaOrcaCronogramaGeInfo.Periodo_eoc
			Sequencia_eoc = objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc
			' A null Qtde_eoc on the Info is copied as a null column instead of being read through
			' the Info's Qtde_eoc property.
			If objEstruturaOrcaCronogramaGeInfo.IsColumnNull(objEstruturaOrcaCronogramaGeInfo.ColumnNames().Qtde_eoc) Then
				Me.SetColumnNull(objEstruturaOrcaCronogramaGeInfo.ColumnNames().Qtde_eoc)
			Else
				 Qtde_eoc = objEstruturaOrcaCronogramaGeInfo.Qtde_eoc
			end if
			NumGe_eoc = objEstruturaOrcaCronogramaGeInfo.NumGe_eoc
	Catch ex As Exception
	      Throw
    End Try
	End Sub
	''' <summary>
	''' Validation runs first, so an invalid Info throws before MyBase.Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)

	Try
			ValidaDados(objEstruturaOrcaCronogramaGeInfo)

			MyBase.Insert(objEstruturaOrcaCronogramaGeInfo)
	Catch ex As Exception
             Throw
	End Try
	End Sub
	''' <summary>
	''' Validation runs first here too, so MyBase.Alter only ever receives an Info that passed the
	''' not-null checks.
	''' </summary>
	Public Sub Alter(ByVal objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)
	Try
			ValidaDados(objEstruturaOrcaCronogramaGeInfo)
			MyBase.Alter(objEstruturaOrcaCronogramaGeInfo)
	Catch ex As Exception
             Throw
	End Try
	End Sub
	''' <summary>
	''' Copies the eight key values into a fresh Info, leaving Qtde_eoc unset, and passes it to the
	''' Info overload of Delete.
	''' </summary>
	Public Sub Delete(Empresa_eoc as Short, Item_eoc as String, NumGe_eoc as Long, NumOrca_eoc as Integer, Obra_eoc as String, Periodo_eoc as DateTime, Sequencia_eoc as String, Serv_eoc as String)

	Try
			ValidaDELETE(Empresa_eoc, Item_eoc, NumGe_eoc, NumOrca_eoc, Obra_eoc, Periodo_eoc, Sequencia_eoc, Serv_eoc)

			Dim objEstruturaOrcaCronogramaGeInfo As New EstruturaOrcaCronogramaGeInfo
			objEstruturaOrcaCronogramaGeInfo.Empresa_eoc = Empresa_eoc
			objEstruturaOrcaCronogramaGeInfo.Obra_eoc = Obra_eoc
			objEstruturaOrcaCronogramaGeInfo.NumOrca_eoc = NumOrca_eoc
			objEstruturaOrcaCronogramaGeInfo.Serv_eoc = Serv_eoc
			objEstruturaOrcaCronogramaGeInfo.Item_eoc = Item_eoc
			objEstruturaOrcaCronogramaGeInfo.Periodo_eoc = Periodo_eoc
			objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc = Sequencia_eoc
			objEstruturaOrcaCronogramaGeInfo.NumGe_eoc = NumGe_eoc

			Delete(objEstruturaOrcaCronogramaGeInfo)

          Catch ex As Exception
              Throw
          End Try

	End Sub
	''' <summary>
	''' Deletes through the base, then removes the same row from the loaded set when one is present.
	''' </summary>
	Public Sub Delete(ByVal objEstruturaOrcaCronogramaGeInfo As EstruturaOrcaCronogramaGeInfo)

	dim objEstruturaOrcaCronogramaGe as EstruturaOrcaCronogramaGe
	objEstruturaOrcaCronogramaGe = New EstruturaOrcaCronogramaGe()	

	Try
			ValidaDELETE(objEstruturaOrcaCronogramaGeInfo.Empresa_eoc, objEstruturaOrcaCronogramaGeInfo.Item_eoc, objEstruturaOrcaCronogramaGeInfo.NumGe_eoc, objEstruturaOrcaCronogramaGeInfo.NumOrca_eoc, objEstruturaOrcaCronogramaGeInfo.Obra_eoc, objEstruturaOrcaCronogramaGeInfo.Periodo_eoc, objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc, objEstruturaOrcaCronogramaGeInfo.Serv_eoc)

			MyBase.Delete(objEstruturaOrcaCronogramaGeInfo)

			' With nothing loaded there is no local row to remove, so the method ends right after
			' the base delete.
			If MyBase.RowCount = 0
				Exit Sub
			End If
			' The position and filter are saved before FindByPrimaryKey repositions the view. Both
			' exit paths below call RestaurarPosicaoFiltro, so the caller's position and filter
			' come back whether or not the row is found.
			MyBase.ArmazenarPosicaoEFiltro()		

				' A separate Info holding only the eight key values is used for the lookup.
				Dim objEstruturaOrcaCronogramaGeInfoPk As EstruturaOrcaCronogramaGeInfo = new EstruturaOrcaCronogramaGeInfo()
				objEstruturaOrcaCronogramaGeInfoPk.Empresa_eoc = objEstruturaOrcaCronogramaGeInfo.Empresa_eoc
				objEstruturaOrcaCronogramaGeInfoPk.Obra_eoc = objEstruturaOrcaCronogramaGeInfo.Obra_eoc
				objEstruturaOrcaCronogramaGeInfoPk.NumOrca_eoc = objEstruturaOrcaCronogramaGeInfo.NumOrca_eoc
				objEstruturaOrcaCronogramaGeInfoPk.Serv_eoc = objEstruturaOrcaCronogramaGeInfo.Serv_eoc
				objEstruturaOrcaCronogramaGeInfoPk.Item_eoc = objEstruturaOrcaCronogramaGeInfo.Item_eoc
				objEstruturaOrcaCronogramaGeInfoPk.Periodo_eoc = objEstruturaOrcaCronogramaGeInfo.Periodo_eoc
				objEstruturaOrcaCronogramaGeInfoPk.Sequencia_eoc = objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc
				objEstruturaOrcaCronogramaGeInfoPk.NumGe_eoc = objEstruturaOrcaCronogramaGeInfo.NumGe_eoc
				MyBase.FindByPrimaryKey(objEstruturaOrcaCronogramaGeInfoPk)
				If Me.DefaultView.EOF
					MyBase.RestaurarPosicaoFiltro()
					Exit Sub
				End If
			' Removes only the current row and accepts that change straight away, so the removal
			' is committed in the loaded set.
			Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
			Me.AcceptChanges(AffectEnum.adAffectCurrent)
			MyBase.RestaurarPosicaoFiltro()
          Catch ex As Exception
              Throw
          End Try

	End Sub
	''' <summary>
	''' Copies the current row into a new Info. When there is no current row (BOF or EOF true,
	''' as with no rows), an Info with nothing assigned is returned.
	''' </summary>
	Public Function GetInfoData() As EstruturaOrcaCronogramaGeInfo
	Dim objEstruturaOrcaCronogramaGeInfo As New EstruturaOrcaCronogramaGeInfo

		If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)
			Return objEstruturaOrcaCronogramaGeInfo
		end if
			objEstruturaOrcaCronogramaGeInfo.Empresa_eoc = Empresa_eoc
			objEstruturaOrcaCronogramaGeInfo.Obra_eoc = Obra_eoc
			objEstruturaOrcaCronogramaGeInfo.NumOrca_eoc = NumOrca_eoc
			objEstruturaOrcaCronogramaGeInfo.Serv_eoc = Serv_eoc
			objEstruturaOrcaCronogramaGeInfo.Item_eoc = Item_eoc
			objEstruturaOrcaCronogramaGeInfo.Periodo_eoc = Periodo_eoc
			objEstruturaOrcaCronogramaGeInfo.Sequencia_eoc = Sequencia_eoc
			' Qtde_eoc is copied only when it is not null, so a null column leaves the Info's
			' Qtde_eoc unassigned. That is the state AddNew tests with IsColumnNull.
			If Not IsColumnNull("Qtde_eoc") Then
				objEstruturaOrcaCronogramaGeInfo.Qtde_eoc = Qtde_eoc
			End If
			objEstruturaOrcaCronogramaGeInfo.NumGe_eoc = NumGe_eoc

		Return objEstruturaOrcaCronogramaGeInfo
	End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of storing an instance.
	''' Names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get column
	''' names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_eoc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_eoc() As Parameter
			Get
				' Text parameters carry their maximum length (5, 10, 50 and 20 for the four
				' VarChar columns), and fixed-size types pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_eoc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumOrca_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumOrca_eoc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_eoc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_eoc", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Periodo_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Periodo_eoc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Sequencia_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_eoc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_eoc() As Parameter
			Get
				' Qtde_eoc is the only parameter declared with an ADO DataTypeEnum value and two
				' size arguments, 18 and 6, instead of a SqlDbType and a single size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_eoc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property NumGe_eoc() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumGe_eoc", SqlDbType.BigInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Exposes the same nine names as instance properties on a ComClass type, while ColumnNames
	''' below is ComVisible(False) and uses constants. ColumnNamesCOM hands out an instance of this
	''' class.
	''' </summary>
	<ComClass()> _
	Public Class EstruturaOrcaCronogramaGeColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_eoc() As String
			Get
				Return "Empresa_eoc"
			End Get
		End Property

		Public ReadOnly Property Obra_eoc() As String
			Get
				Return "Obra_eoc"
			End Get
		End Property

		Public ReadOnly Property NumOrca_eoc() As String
			Get
				Return "NumOrca_eoc"
			End Get
		End Property

		Public ReadOnly Property Serv_eoc() As String
			Get
				Return "Serv_eoc"
			End Get
		End Property

		Public ReadOnly Property Item_eoc() As String
			Get
				Return "Item_eoc"
			End Get
		End Property

		Public ReadOnly Property Periodo_eoc() As String
			Get
				Return "Periodo_eoc"
			End Get
		End Property

		Public ReadOnly Property Sequencia_eoc() As String
			Get
				Return "Sequencia_eoc"
			End Get
		End Property

		Public ReadOnly Property Qtde_eoc() As String
			Get
				Return "Qtde_eoc"
			End Get
		End Property

		Public ReadOnly Property NumGe_eoc() As String
			Get
				Return "NumGe_eoc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used by the Where, Join and Aggregate tear-offs and by GetPrimaryKeyFields; each
	''' is the literal column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_eoc As String = "Empresa_eoc"
		Public Const Obra_eoc As String = "Obra_eoc"
		Public Const NumOrca_eoc As String = "NumOrca_eoc"
		Public Const Serv_eoc As String = "Serv_eoc"
		Public Const Item_eoc As String = "Item_eoc"
		Public Const Periodo_eoc As String = "Periodo_eoc"
		Public Const Sequencia_eoc As String = "Sequencia_eoc"
		Public Const Qtde_eoc As String = "Qtde_eoc"
		Public Const NumGe_eoc As String = "NumGe_eoc"
	End Class
#End Region

#Region "Fields"
	Private Class MyFields
		Public Property Empresa_eoc As Field
		Public Property Obra_eoc As Field
		Public Property NumOrca_eoc As Field
		Public Property Serv_eoc As Field
		Public Property Item_eoc As Field
		Public Property Periodo_eoc As Field
		Public Property Sequencia_eoc As Field
		Public Property Qtde_eoc As Field
		Public Property NumGe_eoc As Field
	End Class
#End Region

#Region "JoinsProxy"
	''' <summary>
	''' The join list that the Joins property registers with the Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapping the stored JoinParameter on every call, or Nothing for
		''' an unknown alias. JoinClause caches do not carry over between calls, but conditions do,
		''' because they live in the shared JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region
End Class
