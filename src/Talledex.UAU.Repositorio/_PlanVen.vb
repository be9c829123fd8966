' Maps the PlanVen table onto an ADO-backed entity. The constructor sets QuerySource to the table
' name, and the loaders, command builders and where tear-offs all read it back. Typed properties
' read and write columns of the current row, while the s_ variants convert through strings and
' treat an empty string as a database null. The Parameters class builds ADO parameters per column,
' and CreateParameters, GetDeleteCommand and LoadByPrimaryKey append them in a fixed column order
' that the SQL text depends on. Where, Aggregate and Joins lazily create clause objects that
' register conditions on the entity's shared Query.
Imports System
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PlanVen
	Inherits SqlClientEntity

	' ----------
       ' Funções Padrão do Framework do UAU
       ' ----------

	Public Sub New() 
		' Every SQL statement and where registration below uses this name, so it must be set
		' before any load or command is built.
		Me.QuerySource = "PlanVen"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

				
	''' <summary>
	''' Loads every row with a plain SELECT over QuerySource. The Boolean returned is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list because this statement has no placeholders.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads a single row by its five key values through a parameterised SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Contrato_plv As Integer,  ByVal Empresa_plv As Short,  ByVal Mes_plv As DateTime,  ByVal Obra_plv As String,  ByVal Prod_plv As Integer) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim whereSql As String =  ""
		' Parameters are added in the order Empresa, Obra, Mes, Prod, Contrato rather than in
		' argument order. Each Parameters property returns a newly built ADO parameter, so these
		' objects belong to this call alone.
		listParameters.Add(Parameters.Empresa_plv, Empresa_plv)
		listParameters.Add(Parameters.Obra_plv, Obra_plv)
		listParameters.Add(Parameters.Mes_plv, Mes_plv)
		listParameters.Add(Parameters.Prod_plv, Prod_plv)
		listParameters.Add(Parameters.Contrato_plv, Contrato_plv)


		' The statement text starts with the parameter declarations generated from the list,
		' followed by the SELECT. The key condition from GetWherePrimaryKey is appended when
		' LoadFromSql is called.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
					
		whereSql = GetWherePrimaryKey()			
		
		Return MyBase.LoadFromSql(strSql + whereSql, listParameters, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Created on the first call and cached, so every caller of this entity shares one
	''' PlanVenColumnNames instance.
	''' </summary>
	Public Function ColumnNamesCOM() As PlanVenColumnNames
		If (Me._columnNamesCOM Is Nothing) Then
			Me._columnNamesCOM = New PlanVenColumnNames()
		End If

		Return Me._columnNamesCOM
	End Function
	
	''' <summary>
	''' Backing field for ColumnNamesCOM; it stays Nothing until that method is first called.
	''' </summary>
	Private _columnNamesCOM As PlanVenColumnNames

	' ----------
	'  Colunas
	' ----------

	Public Overridable Property Empresa_plv As Short
		Get
			' Every typed accessor passes the column's MyFields slot and its name to GetField,
			' then converts the value with the matching typed base helper. Only the type and the
			' column change between the eight properties.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_plv, "Empresa_plv"))
		End Get
		Set (ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_plv, "Empresa_plv"), Value)
		End Set
	End Property

	Public Overridable Property Obra_plv As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_plv, "Obra_plv"))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_plv, "Obra_plv"), Value)
		End Set
	End Property

	Public Overridable Property Mes_plv As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_plv, "Mes_plv"))
		End Get
		Set (ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_plv, "Mes_plv"), Value)
		End Set
	End Property

	Public Overridable Property Prod_plv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_plv, "Prod_plv"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_plv, "Prod_plv"), Value)
		End Set
	End Property

	Public Overridable Property Contrato_plv As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_plv, "Contrato_plv"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_plv, "Contrato_plv"), Value)
		End Set
	End Property

	Public Overridable Property Qdade_plv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qdade_plv, "Qdade_plv"))
		End Get
		Set (ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Qdade_plv, "Qdade_plv"), Value)
		End Set
	End Property

	Public Overridable Property Dini_plv As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dini_plv, "Dini_plv"))
		End Get
		Set (ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Dini_plv, "Dini_plv"), Value)
		End Set
	End Property

	Public Overridable Property Dfim_plv As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dfim_plv, "Dfim_plv"))
		End Get
		Set (ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Dfim_plv, "Dfim_plv"), Value)
		End Set
	End Property


	Public Overridable Property s_Empresa_plv As String
		Get
			' The s_ properties give a string view of each column. A null column reads as
			' String.Empty, and assigning String.Empty stores a null instead of parsing anything.
			If MyBase.IsColumnNull("Empresa_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_plv, "Empresa_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_plv")
			Else 
				' A non-empty value is parsed by SetShortAsString and assigned through the typed
				' Empresa_plv property, so both views write the same field.
				Me.Empresa_plv = MyBase.SetShortAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Obra_plv As String
		Get
			If MyBase.IsColumnNull("Obra_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_plv, "Obra_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_plv")
			Else 
				Me.Obra_plv = MyBase.SetStringAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Mes_plv As String
		Get
			If MyBase.IsColumnNull("Mes_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_plv, "Mes_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Mes_plv")
			Else 
				Me.Mes_plv = MyBase.SetDateTimeAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Prod_plv As String
		Get
			If MyBase.IsColumnNull("Prod_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_plv, "Prod_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Prod_plv")
			Else 
				Me.Prod_plv = MyBase.SetIntegerAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Contrato_plv As String
		Get
			If MyBase.IsColumnNull("Contrato_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_plv, "Contrato_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Contrato_plv")
			Else 
				Me.Contrato_plv = MyBase.SetIntegerAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Qdade_plv As String
		Get
			If MyBase.IsColumnNull("Qdade_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qdade_plv, "Qdade_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			' For example, setting s_Qdade_plv to "" nulls the column, and a later read returns ""
			' again. GetInfoData then skips the column and leaves the info at its default.
			If String.Empty = value Then
				MyBase.SetColumnNull("Qdade_plv")
			Else 
				Me.Qdade_plv = MyBase.SetDoubleAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Dini_plv As String
		Get
			If MyBase.IsColumnNull("Dini_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dini_plv, "Dini_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Dini_plv")
			Else 
				Me.Dini_plv = MyBase.SetDateTimeAsString(Value)
			End If 
		End Set
	End Property

	Public Overridable Property s_Dfim_plv As String
		Get
			If MyBase.IsColumnNull("Dfim_plv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dfim_plv, "Dfim_plv"))
			End If 
		End Get

		Set (ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Dfim_plv")
			Else 
				Me.Dfim_plv = MyBase.SetDateTimeAsString(Value)
			End If 
		End Set
	End Property


	' ----------
	'  Parameters
	' ----------

	<ComVisible(False)> Public class Parameters 

	
		''' <summary>
		''' Each Shared property builds a new ADO parameter on every access, so two reads give two
		''' distinct objects that can be appended to separate commands.
		''' </summary>
		Public Shared ReadOnly Property Empresa_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_plv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_plv() As Parameter
			Get
				' Obra_plv is the only variable-length parameter, and its size is 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_plv", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Mes_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_plv", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Prod_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_plv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_plv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qdade_plv() As Parameter
			Get
				' Qdade_plv is the only parameter built from an ADO DataTypeEnum rather than
				' SqlDbType. It also takes two size arguments, 18 and 6, where the others take
				' one.
				Return UAUADODBUtil.CriaADODBAParameter("@Qdade_plv", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Dini_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dini_plv", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dfim_plv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dfim_plv", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class	

	''' <summary>
	''' COM-exposed counterpart of ColumnNames. Its instance properties return the same constants
	''' and are reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class PlanVenColumnNames

		Public ReadOnly Property Empresa_plv() As String
			Get
				Return ColumnNames.Empresa_plv
			End Get
		End Property

		Public ReadOnly Property Obra_plv() As String
			Get
				Return ColumnNames.Obra_plv
			End Get
		End Property

		Public ReadOnly Property Mes_plv() As String
			Get
				Return ColumnNames.Mes_plv
			End Get
		End Property

		Public ReadOnly Property Prod_plv() As String
			Get
				Return ColumnNames.Prod_plv
			End Get
		End Property

		Public ReadOnly Property Contrato_plv() As String
			Get
				Return ColumnNames.Contrato_plv
			End Get
		End Property

		Public ReadOnly Property Qdade_plv() As String
			Get
				Return ColumnNames.Qdade_plv
			End Get
		End Property

		Public ReadOnly Property Dini_plv() As String
			Get
				Return ColumnNames.Dini_plv
			End Get
		End Property

		Public ReadOnly Property Dfim_plv() As String
			Get
				Return ColumnNames.Dfim_plv
			End Get
		End Property

	End class	

	<ComVisible(False)>
	Public Class ColumnNames
	
		''' <summary>
		''' Each constant equals its column name. IsColumnNull, SetColumnNull and the where,
		''' aggregate and join builders use these strings to identify columns.
		''' </summary>
		Public Const Empresa_plv As String = "Empresa_plv"
		Public Const Obra_plv As String = "Obra_plv"
		Public Const Mes_plv As String = "Mes_plv"
		Public Const Prod_plv As String = "Prod_plv"
		Public Const Contrato_plv As String = "Contrato_plv"
		Public Const Qdade_plv As String = "Qdade_plv"
		Public Const Dini_plv As String = "Dini_plv"
		Public Const Dfim_plv As String = "Dfim_plv"
		
	End Class	

       ''' <summary>
       ''' Holds one Field reference per column. The typed properties hand each one to GetField
       ''' together with the column name.
       ''' </summary>
       Private Class MyFields
	
	
		Private _Empresa_plv As UAUADODB.Field
		Public Property Empresa_plv() As UAUADODB.Field
			Get
				Return _Empresa_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_plv = value
			End Set
		End Property
		Private _Obra_plv As UAUADODB.Field
		Public Property Obra_plv() As UAUADODB.Field
			Get
				Return _Obra_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obra_plv = value
			End Set
		End Property
		Private _Mes_plv As UAUADODB.Field
		Public Property Mes_plv() As UAUADODB.Field
			Get
				Return _Mes_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Mes_plv = value
			End Set
		End Property
		Private _Prod_plv As UAUADODB.Field
		Public Property Prod_plv() As UAUADODB.Field
			Get
				Return _Prod_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Prod_plv = value
			End Set
		End Property
		Private _Contrato_plv As UAUADODB.Field
		Public Property Contrato_plv() As UAUADODB.Field
			Get
				Return _Contrato_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Contrato_plv = value
			End Set
		End Property
		Private _Qdade_plv As UAUADODB.Field
		Public Property Qdade_plv() As UAUADODB.Field
			Get
				Return _Qdade_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Qdade_plv = value
			End Set
		End Property
		Private _Dini_plv As UAUADODB.Field
		Public Property Dini_plv() As UAUADODB.Field
			Get
				Return _Dini_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Dini_plv = value
			End Set
		End Property
		Private _Dfim_plv As UAUADODB.Field
		Public Property Dfim_plv() As UAUADODB.Field
			Get
				Return _Dfim_plv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Dfim_plv = value
			End Set
		End Property
	
	End Class

	''' <summary>
	''' Each entity owns one MyFields instance, and all of its slots start as Nothing.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Stays Nothing until the Where property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	
	''' <summary>
	''' Lazily creates a single WhereClause bound to this entity, so conditions added through it
	''' accumulate on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

   		
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' Keeps the entity so the tear-offs can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Created once per WhereClause. The tear-off holds no state of its own beyond the
		''' reference back to this clause.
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

	#Region "TearOff's"
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Empresa_plv() As WhereParameter
				Get
					' Every read creates an Equal WhereParameter for the column and registers it
					' on the entity's Query under QuerySource before returning it. Reading
					' TearOff.Empresa_plv twice therefore adds two separate conditions; the cached
					' properties on WhereClause avoid this.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_plv, Parameters.Empresa_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_plv, Parameters.Obra_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_plv, Parameters.Mes_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_plv, Parameters.Prod_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_plv, Parameters.Contrato_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qdade_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qdade_plv, Parameters.Qdade_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dini_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dini_plv, Parameters.Dini_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dfim_plv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dfim_plv, Parameters.Dfim_plv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	#End Region	

	
		''' <summary>
		''' Reads the tear-off once and caches the result, so repeated uses of Where.Empresa_plv
		''' refer to one registered condition. The other seven columns follow the same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_plv() As WhereParameter 
			Get
				If _Empresa_plv_W Is Nothing Then
					_Empresa_plv_W = TearOff.Empresa_plv
				End If
				Return _Empresa_plv_W
			End Get
		End Property

		Public ReadOnly Property Obra_plv() As WhereParameter 
			Get
				If _Obra_plv_W Is Nothing Then
					_Obra_plv_W = TearOff.Obra_plv
				End If
				Return _Obra_plv_W
			End Get
		End Property

		Public ReadOnly Property Mes_plv() As WhereParameter 
			Get
				If _Mes_plv_W Is Nothing Then
					_Mes_plv_W = TearOff.Mes_plv
				End If
				Return _Mes_plv_W
			End Get
		End Property

		Public ReadOnly Property Prod_plv() As WhereParameter 
			Get
				If _Prod_plv_W Is Nothing Then
					_Prod_plv_W = TearOff.Prod_plv
				End If
				Return _Prod_plv_W
			End Get
		End Property

		Public ReadOnly Property Contrato_plv() As WhereParameter 
			Get
				If _Contrato_plv_W Is Nothing Then
					_Contrato_plv_W = TearOff.Contrato_plv
				End If
				Return _Contrato_plv_W
			End Get
		End Property

		Public ReadOnly Property Qdade_plv() As WhereParameter 
			Get
				If _Qdade_plv_W Is Nothing Then
					_Qdade_plv_W = TearOff.Qdade_plv
				End If
				Return _Qdade_plv_W
			End Get
		End Property

		Public ReadOnly Property Dini_plv() As WhereParameter 
			Get
				If _Dini_plv_W Is Nothing Then
					_Dini_plv_W = TearOff.Dini_plv
				End If
				Return _Dini_plv_W
			End Get
		End Property

		Public ReadOnly Property Dfim_plv() As WhereParameter 
			Get
				If _Dfim_plv_W Is Nothing Then
					_Dfim_plv_W = TearOff.Dfim_plv
				End If
				Return _Dfim_plv_W
			End Get
		End Property

           ''' <summary>
           ''' Clears all eight caches and flushes the Query's where parameters in one step, so the
           ''' next property read registers a brand-new condition. Clearing only one side would
           ''' leave cached parameters that the Query no longer holds, or the reverse.
           ''' </summary>
           Public Sub WhereClauseReset()

               Me._Empresa_plv_W = Nothing
			Me._Obra_plv_W = Nothing
			Me._Mes_plv_W = Nothing
			Me._Prod_plv_W = Nothing
			Me._Contrato_plv_W = Nothing
			Me._Qdade_plv_W = Nothing
			Me._Dini_plv_W = Nothing
			Me._Dfim_plv_W = Nothing
                   Me._entity.Query.FlushWhereParameters()

           End Sub
       
		Private _Empresa_plv_W As WhereParameter = Nothing
		Private _Obra_plv_W As WhereParameter = Nothing
		Private _Mes_plv_W As WhereParameter = Nothing
		Private _Prod_plv_W As WhereParameter = Nothing
		Private _Contrato_plv_W As WhereParameter = Nothing
		Private _Qdade_plv_W As WhereParameter = Nothing
		Private _Dini_plv_W As WhereParameter = Nothing
		Private _Dfim_plv_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the registrations. Only the constructor sets it.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Lazily created and cached like Where, but its registrations go to the Query's aggregate list
	''' instead.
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

	<ComVisible(False)> Public Class AggregateClause

		''' <summary>
		''' Keeps the entity whose Query collects the aggregate parameters.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on the first read and reused afterwards, in the same way as the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

	#Region "AggregateParameter TearOff's"
	<ComVisible(False)> Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_plv() As AggregateParameter
			Get
				' Unlike the where tear-offs, no operand and no QuerySource are passed. Each read
				' adds a new AggregateParameter to the Query.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_plv, Parameters.Empresa_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_plv, Parameters.Obra_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mes_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_plv, Parameters.Mes_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_plv, Parameters.Prod_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_plv, Parameters.Contrato_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qdade_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qdade_plv, Parameters.Qdade_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dini_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dini_plv, Parameters.Dini_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dfim_plv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dfim_plv, Parameters.Dfim_plv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	
		''' <summary>
		''' Caches the tear-off result, so the same AggregateParameter is reused until
		''' AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_plv() As AggregateParameter 
			Get
				If _Empresa_plv_W Is Nothing Then
					_Empresa_plv_W = TearOff.Empresa_plv
				End If
				Return _Empresa_plv_W
			End Get
		End Property

		Public ReadOnly Property Obra_plv() As AggregateParameter 
			Get
				If _Obra_plv_W Is Nothing Then
					_Obra_plv_W = TearOff.Obra_plv
				End If
				Return _Obra_plv_W
			End Get
		End Property

		Public ReadOnly Property Mes_plv() As AggregateParameter 
			Get
				If _Mes_plv_W Is Nothing Then
					_Mes_plv_W = TearOff.Mes_plv
				End If
				Return _Mes_plv_W
			End Get
		End Property

		Public ReadOnly Property Prod_plv() As AggregateParameter 
			Get
				If _Prod_plv_W Is Nothing Then
					_Prod_plv_W = TearOff.Prod_plv
				End If
				Return _Prod_plv_W
			End Get
		End Property

		Public ReadOnly Property Contrato_plv() As AggregateParameter 
			Get
				If _Contrato_plv_W Is Nothing Then
					_Contrato_plv_W = TearOff.Contrato_plv
				End If
				Return _Contrato_plv_W
			End Get
		End Property

		Public ReadOnly Property Qdade_plv() As AggregateParameter 
			Get
				If _Qdade_plv_W Is Nothing Then
					_Qdade_plv_W = TearOff.Qdade_plv
				End If
				Return _Qdade_plv_W
			End Get
		End Property

		Public ReadOnly Property Dini_plv() As AggregateParameter 
			Get
				If _Dini_plv_W Is Nothing Then
					_Dini_plv_W = TearOff.Dini_plv
				End If
				Return _Dini_plv_W
			End Get
		End Property

		Public ReadOnly Property Dfim_plv() As AggregateParameter 
			Get
				If _Dfim_plv_W Is Nothing Then
					_Dfim_plv_W = TearOff.Dfim_plv
				End If
				Return _Dfim_plv_W
			End Get
		End Property

		''' <summary>
		''' Mirrors WhereClauseReset by dropping the eight cached parameters and flushing the
		''' Query's aggregate list in the same step.
		''' </summary>
		Public Sub AggregateClauseReset()

				Me._Empresa_plv_W = Nothing
				Me._Obra_plv_W = Nothing
				Me._Mes_plv_W = Nothing
				Me._Prod_plv_W = Nothing
				Me._Contrato_plv_W = Nothing
				Me._Qdade_plv_W = Nothing
				Me._Dini_plv_W = Nothing
				Me._Dfim_plv_W = Nothing
               Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_plv_W As AggregateParameter = Nothing
		Private _Obra_plv_W As AggregateParameter = Nothing
		Private _Mes_plv_W As AggregateParameter = Nothing
		Private _Prod_plv_W As AggregateParameter = Nothing
		Private _Contrato_plv_W As AggregateParameter = Nothing
		Private _Qdade_plv_W As AggregateParameter = Nothing
		Private _Dini_plv_W As AggregateParameter = Nothing
		Private _Dfim_plv_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Builds an INSERT that lists every column in CreateParameters order, with one positional ?
	''' per parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = new Command()
		Dim sqlFieldList, sqlParamList As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter
		For	Each p In cmd.Parameters
			sqlFieldList.Append("[")
			' The column name is the parameter name without its @, so "@Qdade_plv" becomes
			' [Qdade_plv]. This relies on each parameter being named after its column.
			sqlFieldList.Append(p.Name.Replace("@", ""))
			sqlFieldList.Append("],")
			

			sqlParamList.Append("?,")
		Next p

		' Both lists end with a comma, which ToString(0, Length - 1) trims off. With the eight
		' parameters and QuerySource PlanVen, the text is INSERT INTO [PlanVen]
		' ([Empresa_plv],...,[Dfim_plv]) VALUES (?,?,?,?,?,?,?,?). The placeholders bind by
		' position, so the column order and the parameter order must match.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFieldList.ToString(0, sqlFieldList.Length - 1), sqlParamList.ToString(0, sqlParamList.Length - 1))
		Return cmd
	
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' CREATE PARAMETERS
		Me.CreateParameters(cmd)
		' The statement text is built from the parameters already appended, so CreateParameters
		' has to run before GetSQLUpdate.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)		
		Return cmd

	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the same order LoadByPrimaryKey uses. The
	''' command text is their declarations followed by a DELETE restricted by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim sqlDecParameters As New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' WHERE PARAMETERS
		cmd.Parameters.Append(Parameters.Empresa_plv)
		cmd.Parameters.Append(Parameters.Obra_plv)
		cmd.Parameters.Append(Parameters.Mes_plv)
		cmd.Parameters.Append(Parameters.Prod_plv)
		cmd.Parameters.Append(Parameters.Contrato_plv)
	
		' The declarations are generated from the parameters already on the command, so the
		' appends above must come first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
			
		Return cmd
	End Function

	''' <summary>
	''' Appends in a fixed order: the keys Empresa, Obra, Mes, Prod and Contrato, then Qdade, Dini
	''' and Dfim. The INSERT column list and its placeholders follow this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_plv)
		cmd.Parameters.Append(Parameters.Obra_plv)
		cmd.Parameters.Append(Parameters.Mes_plv)
		cmd.Parameters.Append(Parameters.Prod_plv)
		cmd.Parameters.Append(Parameters.Contrato_plv)
		cmd.Parameters.Append(Parameters.Qdade_plv)
		cmd.Parameters.Append(Parameters.Dini_plv)
		cmd.Parameters.Append(Parameters.Dfim_plv)

	End Sub

	''' <summary>
	''' Lists the five key columns alphabetically, which is a different order from the one in which
	''' the key parameters are appended.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Contrato_plv", "Empresa_plv", "Mes_plv", "Obra_plv", "Prod_plv"}
	End Function

	#Region "Reader"
	''' <summary>
	''' Positions the cursor by index, counting from the start. An index of 0 or less stays on
	''' the first row; an index at or past RowCount moves to the last row. With 5 rows, Index 3
	''' calls MoveNext three times and lands on the fourth row, while Index 7 calls it four
	''' times and ends on the last row.
	''' </summary>
	Public Sub Item(Byval Index As Integer)

		Dim i As Integer = 0
		' This test comes before the Index <= 0 branch. With no rows, any Index of 0 or more lands
		' here, and the loop 0 To -2 does not run at all.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop 0 To RowCount - 2 makes RowCount - 1 moves, which takes the cursor from the
			' first row to the last.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' The loop 0 To Index - 1 makes Index calls to MoveNext after Rewind, so Index counts
			' rows from zero.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	#End Region	

	#Region "DYNAMIC QUERY"

	#Region "JoinClause"			
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list and exposes per-column join conditions for
	''' it.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself rather than this clause, so
					' any condition it creates goes straight into JoinConditions.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
	
		Public Sub AddResultColumn(ByVal ColumnName As String)
		
			' Both result-column methods delegate to the wrapped JoinParameter. Any JoinClause
			' built for the same alias therefore sees their effect.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		
		End Sub
		
		Public Sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		
		End Sub
		
		''' <summary>
		''' Empties the shared JoinConditions dictionary and the eight cached conditions together,
		''' so later property reads create new conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
		
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_plv_J = Nothing
			Me._Obra_plv_J = Nothing
			Me._Mes_plv_J = Nothing
			Me._Prod_plv_J = Nothing
			Me._Contrato_plv_J = Nothing
			Me._Qdade_plv_J = Nothing
			Me._Dini_plv_J = Nothing
			Me._Dfim_plv_J = Nothing
		
		End Sub
		
		''' <summary>
		''' Returns the condition stored under fromcolumn, creating and adding one only when none
		''' exists. Repeated calls with the same column and source return the same object, and a
		''' different Operand on a later call has no effect.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim fromcolumn As String
			
			' Without a source clause, the key is the bare column name: "@Prod_plv" gives
			' "Prod_plv", the same key the tear-off properties use. With a source aliased T2, the
			' key becomes "[T2].[Prod_plv]".
			If FromJoinClause Is Nothing then
				fromcolumn = ColumnParameter.Name.Replace("@", "")
			Else
				fromcolumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			If _joinparameter.JoinConditions.ContainsKey(fromcolumn) Then
				condition = _joinparameter.JoinConditions(fromcolumn)
			Else
				' Conditions created on this path pass Nothing as the last argument, where the
				' tear-offs pass the table name PlanVen.
				condition = New JoinCondition(fromcolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			
			Return condition
		End Function
		

	
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
		''' this cache lasts only as long as the caller keeps that wrapper, while the dictionary
		''' entry itself persists.
		''' </summary>
		Public ReadOnly Property Empresa_plv() As JoinCondition 
			Get
				If _Empresa_plv_J Is Nothing Then
					_Empresa_plv_J = TearOff.Empresa_plv
				End If
				Return _Empresa_plv_J
			End Get
		End Property

		Public ReadOnly Property Obra_plv() As JoinCondition 
			Get
				If _Obra_plv_J Is Nothing Then
					_Obra_plv_J = TearOff.Obra_plv
				End If
				Return _Obra_plv_J
			End Get
		End Property

		Public ReadOnly Property Mes_plv() As JoinCondition 
			Get
				If _Mes_plv_J Is Nothing Then
					_Mes_plv_J = TearOff.Mes_plv
				End If
				Return _Mes_plv_J
			End Get
		End Property

		Public ReadOnly Property Prod_plv() As JoinCondition 
			Get
				If _Prod_plv_J Is Nothing Then
					_Prod_plv_J = TearOff.Prod_plv
				End If
				Return _Prod_plv_J
			End Get
		End Property

		Public ReadOnly Property Contrato_plv() As JoinCondition 
			Get
				If _Contrato_plv_J Is Nothing Then
					_Contrato_plv_J = TearOff.Contrato_plv
				End If
				Return _Contrato_plv_J
			End Get
		End Property

		Public ReadOnly Property Qdade_plv() As JoinCondition 
			Get
				If _Qdade_plv_J Is Nothing Then
					_Qdade_plv_J = TearOff.Qdade_plv
				End If
				Return _Qdade_plv_J
			End Get
		End Property

		Public ReadOnly Property Dini_plv() As JoinCondition 
			Get
				If _Dini_plv_J Is Nothing Then
					_Dini_plv_J = TearOff.Dini_plv
				End If
				Return _Dini_plv_J
			End Get
		End Property

		Public ReadOnly Property Dfim_plv() As JoinCondition 
			Get
				If _Dfim_plv_J Is Nothing Then
					_Dfim_plv_J = TearOff.Dfim_plv
				End If
				Return _Dfim_plv_J
			End Get
		End Property


		Private _Empresa_plv_J As JoinCondition = Nothing
		Private _Obra_plv_J As JoinCondition = Nothing
		Private _Mes_plv_J As JoinCondition = Nothing
		Private _Prod_plv_J As JoinCondition = Nothing
		Private _Contrato_plv_J As JoinCondition = Nothing
		Private _Qdade_plv_J As JoinCondition = Nothing
		Private _Dini_plv_J As JoinCondition = Nothing
		Private _Dfim_plv_J As JoinCondition = Nothing
		''' <summary>
		''' The JoinParameter shared with the JoinsProxy list. All of this clause's conditions live
		''' in its dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter
		
		#Region "JoinParameter TearOff"
		<ComVisible(False)> Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter whose JoinConditions dictionary every property here reads
			''' and fills.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_plv() As JoinCondition
				Get
				
					' Looks the condition up by bare column name and returns it if it already
					' exists, so repeated reads do not add duplicates, unlike the where tear-offs.
					' New conditions carry the table name PlanVen as their last argument.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_plv) Then
						Return _clause.JoinConditions(ColumnNames.Empresa_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Empresa_plv, Parameters.Empresa_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_plv) Then
						Return _clause.JoinConditions(ColumnNames.Obra_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Obra_plv, Parameters.Obra_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Mes_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_plv) Then
						Return _clause.JoinConditions(ColumnNames.Mes_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Mes_plv, Parameters.Mes_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Prod_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_plv) Then
						Return _clause.JoinConditions(ColumnNames.Prod_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Prod_plv, Parameters.Prod_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Contrato_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_plv) Then
						Return _clause.JoinConditions(ColumnNames.Contrato_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Contrato_plv, Parameters.Contrato_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Qdade_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Qdade_plv) Then
						Return _clause.JoinConditions(ColumnNames.Qdade_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Qdade_plv, Parameters.Qdade_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Dini_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Dini_plv) Then
						Return _clause.JoinConditions(ColumnNames.Dini_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Dini_plv, Parameters.Dini_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property

			Public ReadOnly Property Dfim_plv() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey(ColumnNames.Dfim_plv) Then
						Return _clause.JoinConditions(ColumnNames.Dfim_plv)
					Else
						Dim cond As JoinCondition = New JoinCondition(ColumnNames.Dfim_plv, Parameters.Dfim_plv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVen")
						_clause.AddJoinCondition(cond)
						Return cond
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region
	
	End Class
	#End Region

	#Region "JoinsProxy"
	''' <summary>
	''' Typed view over ListJoinsParameter that hands out JoinClause wrappers by alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		Default Public ReadOnly Property Items(JoinedAlias As String) As JoinClause
               Get
                   ' A new JoinClause is built on every access. An unknown alias yields Nothing
                   ' rather than an error, so callers must check the result before using it.
                   If Me.Contains(JoinedAlias) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
               End Get
		End Property
	
	End Class
	#End Region

       Public ReadOnly Property Joins() As JoinsProxy
           Get
               ' The proxy is created on the first read and passed to Query.SetJoins once. Later
               ' reads return the same list without registering it again.
               If Me._joins Is Nothing
                   Me._joins = new JoinsProxy

                   Query.SetJoins(me._joins)
               End If

               Return Me._joins
           End Get
       End Property

       Private _joins As JoinsProxy = Nothing

       #End Region
	
End Class
