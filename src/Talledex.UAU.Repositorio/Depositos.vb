' Maps the Depositos table onto a SqlClientEntity and exposes each of its thirteen columns in two
' ways: as a typed property and as an s_ string property that treats an empty string as null. Both
' go through GetField, using one cached Field slot per column held in MyFields. Where, Aggregate
' and Joins each create a helper object on first use, and that helper adds column parameters to
' the entity's Query. Each helper offers cached per-column accessors and a TearOff that adds a new
' entry on every read. CreateParameters fixes the parameter order for the generated INSERT and
' UPDATE, while LoadByPrimaryKey and GetDeleteCommand use only the four key columns, with
' declaration text placed in front of their SQL. The DepositosInfo methods validate required
' fields, then copy values into the current row or hand the object to the base Insert, Alter and
' Delete, and GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Base entity over the Depositos table. Rows are identified by Banco_Dep, Conta_Dep,
''' Empresa_dep and Numero_Dep together.
''' </summary>
Public MustInherit Class _Depositos
	Inherits SqlClientEntity

		''' <summary>
		''' Nothing else is set up here. The MyFields holder comes from its field initializer, and
		''' the Where, Aggregate and Joins helpers are created only when first read.
		''' </summary>
		Public Sub New() 
				' This table name is used for every generated SELECT, INSERT, UPDATE and
				' DELETE, and in most of them it is bracketed.
				Me.QuerySource = "Depositos"
		End Sub

	#Region "DefaultView"
		''' <summary>
		''' This method only delegates to the base. The AddNew overload that takes a DepositosInfo
		''' calls MyBase.AddNew directly, so a subclass override of this method is not run by that
		''' overload.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		
	#End Region	

	#Region "LoadAll Methods"
		''' <summary>
		''' No parameters are needed, so Nothing is passed. The table name is used here without
		''' brackets.
		''' </summary>
		Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		' With no WHERE clause every row of the table is requested, and the Boolean from
		' LoadFromSql is returned unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		End Function

	#End Region	
	
	#Region "LoadByPrimaryKey Method"
		
		''' <summary>
		''' The four arguments are the composite key that GetPrimaryKeyFields lists. Each one is
		''' bound to a parameter from the Parameters class rather than joined into the SQL text.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Banco_Dep As Short, Conta_Dep As String, Empresa_dep As Short, Numero_Dep As Integer) As Boolean

			' Each entry maps a Parameter object, which carries the name, type and size, to the
			' value given for it. CriaDeclaracaoParametros and LoadFromSql both receive this same
			' dictionary.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim sqlwhere As String = ""
			' Key values are added in Empresa, Numero, Banco, Conta order. GetDeleteCommand
			' appends its key parameters in the same order, while GetPrimaryKeyFields lists
			' the key as Banco, Conta, Empresa, Numero.
			parameters.Add(_Depositos.Parameters.Empresa_dep, Empresa_dep)
			parameters.Add(_Depositos.Parameters.Numero_Dep, Numero_Dep)
			parameters.Add(_Depositos.Parameters.Banco_Dep, Banco_Dep)
			parameters.Add(_Depositos.Parameters.Conta_Dep, Conta_Dep)

			' The parameter declaration text goes in front of the SELECT, so the key
			' parameters must be in the list before this call.
			Dim sqlstring As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' With the default QuerySource, the text so far is the declarations followed by
			' "SELECT * FROM [Depositos] WHERE ", and the key predicate is not yet part of it.
			sqlstring += "SELECT * FROM [" + Me.QuerySource _
						+ "] WHERE " + sqlwhere
			' The key predicate is assigned only after sqlstring has been built, so sqlstring
			' ends in "WHERE " plus an empty string. The predicate is joined on in the
			' LoadFromSql call below. Keep that final concatenation if this order changes.
			sqlwhere = Me.GetWherePrimaryKey()

			' This method does not look at how many rows came back; it returns the base result as
			' is.
			Return MyBase.LoadFromSql(sqlstring + sqlwhere, parameters, CommandTypeEnum.adCmdText)

		End Function

	#End Region

	#Region " ColumnNames "

	''' <summary>
	''' Holds the constant column names used by the typed properties, the where, aggregate and join
	''' helpers, and GetPrimaryKeyFields. The class is hidden from COM, and DepositosColumnNames
	''' offers the same names to COM callers.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		''' <summary>
		''' Each value is the column name spelled exactly, including the lower-case "dep" on some of
		''' them. The join tear-offs check literal strings that must equal these values, so a rename
		''' has to change both.
		''' </summary>
		Public Const Empresa_dep As String = "Empresa_dep"
		Public Const Numero_Dep As String = "Numero_Dep"
		Public Const Banco_Dep As String = "Banco_Dep"
		Public Const Conta_Dep As String = "Conta_Dep"
		Public Const Agencia_Dep As String = "Agencia_Dep"
		Public Const Data_Dep As String = "Data_Dep"
		Public Const Valor_Dep As String = "Valor_Dep"
		Public Const Conciliado_Dep As String = "Conciliado_Dep"
		Public Const HistLanc_Dep As String = "HistLanc_Dep"
		Public Const CategMovFin_Dep As String = "CategMovFin_Dep"
		Public Const Anexos_Dep As String = "Anexos_Dep"
		Public Const UsrCad_dep As String = "UsrCad_dep"
		Public Const DataCad_dep As String = "DataCad_dep"

	End Class		
	#End Region	
	
	#Region " ColumnNames COM"
		''' <summary>
		''' Const fields are not reachable through a COM class interface, so the names are
		''' repeated here as read-only properties. Keep this list in step with ColumnNames.
		''' </summary>
		<ComClass()>
		Public Class DepositosColumnNames

			''' <summary>
			''' Each getter returns a fixed literal that must equal the matching ColumnNames
			''' constant, and nothing ties the two together at compile time.
			''' </summary>
			Public ReadOnly Property Empresa_dep() As String
				Get
					Return "Empresa_dep"
				End Get
			End Property

			Public ReadOnly Property Numero_Dep() As String
				Get
					Return "Numero_Dep"
				End Get
			End Property

			Public ReadOnly Property Banco_Dep() As String
				Get
					Return "Banco_Dep"
				End Get
			End Property

			Public ReadOnly Property Conta_Dep() As String
				Get
					Return "Conta_Dep"
				End Get
			End Property

			Public ReadOnly Property Agencia_Dep() As String
				Get
					Return "Agencia_Dep"
				End Get
			End Property

			Public ReadOnly Property Data_Dep() As String
				Get
					Return "Data_Dep"
				End Get
			End Property

			Public ReadOnly Property Valor_Dep() As String
				Get
					Return "Valor_Dep"
				End Get
			End Property

			Public ReadOnly Property Conciliado_Dep() As String
				Get
					Return "Conciliado_Dep"
				End Get
			End Property

			Public ReadOnly Property HistLanc_Dep() As String
				Get
					Return "HistLanc_Dep"
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Dep() As String
				Get
					Return "CategMovFin_Dep"
				End Get
			End Property

			Public ReadOnly Property Anexos_Dep() As String
				Get
					Return "Anexos_Dep"
				End Get
			End Property

			Public ReadOnly Property UsrCad_dep() As String
				Get
					Return "UsrCad_dep"
				End Get
			End Property

			''' <summary>
			''' This is the last of the thirteen getters. A new column needs a getter here as well
			''' as a ColumnNames constant.
			''' </summary>
			Public ReadOnly Property DataCad_dep() As String
				Get
					Return "DataCad_dep"
				End Get
			End Property

		End Class
		
		'- Pass the ColumnNames object to COM
		Private _columnNamesCOM As DepositosColumnNames
		''' <summary>
		''' Created on first use, and the same instance is returned afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As DepositosColumnNames
			If _columnNamesCOM Is Nothing Then _columnNamesCOM = New DepositosColumnNames()
			Return _columnNamesCOM
		End Function

	#End Region

	#Region "Fields"
		''' <summary>
		''' Holds one Field slot per column, which is passed to GetField together with the column
		''' name on every typed property access. Each slot starts as Nothing, as auto-properties of
		''' a reference type do.
		''' </summary>
		Private Class MyFields
			Public Property Empresa_dep As UAUADODB.Field
			Public Property Numero_Dep As UAUADODB.Field
			Public Property Banco_Dep As UAUADODB.Field
			Public Property Conta_Dep As UAUADODB.Field
			Public Property Agencia_Dep As UAUADODB.Field
			Public Property Data_Dep As UAUADODB.Field
			Public Property Valor_Dep As UAUADODB.Field
			Public Property Conciliado_Dep As UAUADODB.Field
			Public Property HistLanc_Dep As UAUADODB.Field
			Public Property CategMovFin_Dep As UAUADODB.Field
			Public Property Anexos_Dep As UAUADODB.Field
			Public Property UsrCad_dep As UAUADODB.Field
			Public Property DataCad_dep As UAUADODB.Field
		End Class
	#End Region

	#Region "Properties"
		''' <summary>
		''' There is one holder per entity instance, so cached Field slots are never shared between
		''' entities.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' The Short type matches the SmallInt parameter in Parameters.Empresa_dep. Changing the
		''' column type means changing the property, its Get/Set helper pair and the parameter
		''' together.
		''' </summary>
		Public Overridable Property Empresa_dep() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_dep, ColumnNames.Empresa_dep))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_dep, ColumnNames.Empresa_dep), Value)
			End Set
		End Property

		''' <summary>
		''' Integer here pairs with the Int parameter in Parameters.Numero_Dep. This property is one
		''' of the four key columns.
		''' </summary>
		Public Overridable Property Numero_Dep() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Numero_Dep, ColumnNames.Numero_Dep))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Numero_Dep, ColumnNames.Numero_Dep), Value)
			End Set
		End Property

		Public Overridable Property Banco_Dep() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_Dep, ColumnNames.Banco_Dep))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.Banco_Dep, ColumnNames.Banco_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' This property does not check the 20-character size given to Parameters.Conta_Dep; any
		''' length is passed to SetString.
		''' </summary>
		Public Overridable Property Conta_Dep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_Dep, ColumnNames.Conta_Dep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Conta_Dep, ColumnNames.Conta_Dep), Value)
			End Set
		End Property

		Public Overridable Property Agencia_Dep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Agencia_Dep, ColumnNames.Agencia_Dep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Agencia_Dep, ColumnNames.Agencia_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' Read and written as DateTime. GetInfoData skips this column when it is null, so a null
		''' date leaves the DepositosInfo field at its default.
		''' </summary>
		Public Overridable Property Data_Dep() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Dep, ColumnNames.Data_Dep))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Dep, ColumnNames.Data_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' Double here, while Parameters.Valor_Dep is created with adDouble and the values 18 and
		''' 6, unlike the SqlDbType overload used for the other columns.
		''' </summary>
		Public Overridable Property Valor_Dep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Dep, ColumnNames.Valor_Dep))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Dep, ColumnNames.Valor_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' Byte pairs with the TinyInt parameter. AddNew and GetInfoData copy this column without a
		''' null check, unlike Anexos_Dep, which has the same type.
		''' </summary>
		Public Overridable Property Conciliado_Dep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Conciliado_Dep, ColumnNames.Conciliado_Dep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Conciliado_Dep, ColumnNames.Conciliado_Dep), Value)
			End Set
		End Property

		Public Overridable Property HistLanc_Dep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.HistLanc_Dep, ColumnNames.HistLanc_Dep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.HistLanc_Dep, ColumnNames.HistLanc_Dep), Value)
			End Set
		End Property

		Public Overridable Property CategMovFin_Dep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_Dep, ColumnNames.CategMovFin_Dep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_Dep, ColumnNames.CategMovFin_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' Same Byte and TinyInt pairing as Conciliado_Dep, but AddNew and GetInfoData do test this
		''' column for null.
		''' </summary>
		Public Overridable Property Anexos_Dep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Dep, ColumnNames.Anexos_Dep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Dep, ColumnNames.Anexos_Dep), Value)
			End Set
		End Property

		''' <summary>
		''' No length check against the 8-character parameter size is made here. ValidaDadosNotNull
		''' rejects a DepositosInfo only when its UsrCad_dep is Nothing.
		''' </summary>
		Public Overridable Property UsrCad_dep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_dep, ColumnNames.UsrCad_dep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_dep, ColumnNames.UsrCad_dep), Value)
			End Set
		End Property

		''' <summary>
		''' ValidaDadosNotNull treats a DepositosInfo whose DataCad_dep is the midnight default as
		''' missing, so this column must carry a real value for AddNew, Insert and Alter.
		''' </summary>
		Public Overridable Property DataCad_dep() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_dep, ColumnNames.DataCad_dep))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_dep, ColumnNames.DataCad_dep), Value)
			End Set
		End Property


	#End Region	

	#Region "String Properties"
		
		''' <summary>
		''' The getter tests IsColumnNull before converting, so the typed helper is never asked to
		''' read a null value. The setter converts non-empty text with SetShortAsString and assigns
		''' through the Overridable Empresa_dep property, so a subclass override of that property
		''' also runs; "12" is stored as 12.
		''' </summary>
		Public Overridable Property s_Empresa_dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_dep) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_dep, ColumnNames.Empresa_dep))
				End If
			End Get
			Set(ByVal Value As String)
				' An empty string stores a column null, and the getter returns an empty string
				' for a null column. Through these s_ properties, null and "" are the same
				' value both ways.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Empresa_dep)
				Else
					Me.Empresa_dep = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same pattern as s_Empresa_dep with Integer conversion, and "" sets this key column to
		''' null.
		''' </summary>
		Public Overridable Property s_Numero_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Numero_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Numero_Dep, ColumnNames.Numero_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Numero_Dep)
				Else
					Me.Numero_Dep = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Banco_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_Dep, ColumnNames.Banco_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Banco_Dep)
				Else
					Me.Banco_Dep = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Conta_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_Dep, ColumnNames.Conta_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				' For this string column, an empty string can never be stored through
				' s_Conta_Dep; it becomes null.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Conta_Dep)
				Else
					Me.Conta_Dep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Agencia_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Agencia_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Agencia_Dep, ColumnNames.Agencia_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Agencia_Dep)
				Else
					Me.Agencia_Dep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The date text that is produced and accepted depends on GetDateTimeAsString and
		''' SetDateTimeAsString. An empty string still maps to a null column.
		''' </summary>
		Public Overridable Property s_Data_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Data_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_Dep, ColumnNames.Data_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Data_Dep)
				Else
					Me.Data_Dep = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Number text goes through GetDoubleAsString and SetDoubleAsString. Only the exact empty
		''' string counts as null, so " " is passed to the converter.
		''' </summary>
		Public Overridable Property s_Valor_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Valor_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Dep, ColumnNames.Valor_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Valor_Dep)
				Else
					Me.Valor_Dep = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null mapping for the Byte column Conciliado_Dep, converted through GetByteAsString
		''' and SetByteAsString.
		''' </summary>
		Public Overridable Property s_Conciliado_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Conciliado_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Conciliado_Dep, ColumnNames.Conciliado_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Conciliado_Dep)
				Else
					Me.Conciliado_Dep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLanc_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.HistLanc_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistLanc_Dep, ColumnNames.HistLanc_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.HistLanc_Dep)
				Else
					Me.HistLanc_Dep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CategMovFin_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.CategMovFin_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_Dep, ColumnNames.CategMovFin_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.CategMovFin_Dep)
				Else
					Me.CategMovFin_Dep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_Dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_Dep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Dep, ColumnNames.Anexos_Dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Anexos_Dep)
				Else
					Me.Anexos_Dep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_dep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_dep, ColumnNames.UsrCad_dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UsrCad_dep)
				Else
					Me.UsrCad_dep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null mapping as s_Data_Dep, applied to DataCad_dep.
		''' </summary>
		Public Overridable Property s_DataCad_dep() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_dep) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_dep, ColumnNames.DataCad_dep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DataCad_dep)
				Else
					Me.DataCad_dep = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property


	#End Region	

	#Region "Where Clause"
		''' <summary>
		''' Where conditions are built through this class and added to the entity's query as
		''' columns are read.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause

			''' <summary>
			''' The entity is kept so that every parameter created below is added to that entity's
			''' Query under its QuerySource.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
				
			''' <summary>
			''' Created once per WhereClause and then reused. The cached column properties further
			''' down get their first parameter through it.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
							_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			<ComVisible(False)>
			Public Class TearOffWhereParameter

				''' <summary>
				''' Keeps the owning WhereClause so each property can reach the entity and its
				''' Query.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
					''' <summary>
					''' Each access creates a new WhereParameter and adds it to the query.
					''' Reading a TearOff property twice therefore puts two conditions on the
					''' same column, for example both ends of a range.
					''' </summary>
					Public ReadOnly Property Empresa_dep() As WhereParameter
						Get
							' Every condition starts with the Equal operand and a new Parameter
							' from the Parameters class, named after the column.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dep, Parameters.Empresa_dep, WhereParameter.Operand.Equal)
							' The entity's QuerySource is passed as the table for the condition,
							' so with the default setting the condition is on Depositos.
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Numero_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_Dep, Parameters.Numero_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Banco_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_Dep, Parameters.Banco_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Conta_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_Dep, Parameters.Conta_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Agencia_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_Dep, Parameters.Agencia_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Data_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Dep, Parameters.Data_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Dep, Parameters.Valor_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Conciliado_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Conciliado_Dep, Parameters.Conciliado_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property HistLanc_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_Dep, Parameters.HistLanc_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CategMovFin_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Dep, Parameters.CategMovFin_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Anexos_Dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Dep, Parameters.Anexos_Dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UsrCad_dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataCad_dep() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dep, Parameters.DataCad_dep, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property


				''' <summary>
				''' The owning clause, set once in the constructor.
				''' </summary>
				Private _clause as WhereClause
			End Class

			''' <summary>
			''' Cached, so repeated reads return the one parameter already added to the query.
			''' Use TearOff for a second condition on the same column.
			''' </summary>
			Public ReadOnly Property Empresa_dep() As WhereParameter 
				Get
					' The first read goes through TearOff, which adds the parameter to the query,
					' and then stores it. Later reads return the stored parameter without adding
					' anything.
					If _Empresa_dep_W Is Nothing Then
						_Empresa_dep_W = TearOff.Empresa_dep
					End If
					Return _Empresa_dep_W
				End Get
			End Property

			Public ReadOnly Property Numero_Dep() As WhereParameter 
				Get
					If _Numero_Dep_W Is Nothing Then
						_Numero_Dep_W = TearOff.Numero_Dep
					End If
					Return _Numero_Dep_W
				End Get
			End Property

			Public ReadOnly Property Banco_Dep() As WhereParameter 
				Get
					If _Banco_Dep_W Is Nothing Then
						_Banco_Dep_W = TearOff.Banco_Dep
					End If
					Return _Banco_Dep_W
				End Get
			End Property

			Public ReadOnly Property Conta_Dep() As WhereParameter 
				Get
					If _Conta_Dep_W Is Nothing Then
						_Conta_Dep_W = TearOff.Conta_Dep
					End If
					Return _Conta_Dep_W
				End Get
			End Property

			Public ReadOnly Property Agencia_Dep() As WhereParameter 
				Get
					If _Agencia_Dep_W Is Nothing Then
						_Agencia_Dep_W = TearOff.Agencia_Dep
					End If
					Return _Agencia_Dep_W
				End Get
			End Property

			Public ReadOnly Property Data_Dep() As WhereParameter 
				Get
					If _Data_Dep_W Is Nothing Then
						_Data_Dep_W = TearOff.Data_Dep
					End If
					Return _Data_Dep_W
				End Get
			End Property

			Public ReadOnly Property Valor_Dep() As WhereParameter 
				Get
					If _Valor_Dep_W Is Nothing Then
						_Valor_Dep_W = TearOff.Valor_Dep
					End If
					Return _Valor_Dep_W
				End Get
			End Property

			Public ReadOnly Property Conciliado_Dep() As WhereParameter 
				Get
					If _Conciliado_Dep_W Is Nothing Then
						_Conciliado_Dep_W = TearOff.Conciliado_Dep
					End If
					Return _Conciliado_Dep_W
				End Get
			End Property

			Public ReadOnly Property HistLanc_Dep() As WhereParameter 
				Get
					If _HistLanc_Dep_W Is Nothing Then
						_HistLanc_Dep_W = TearOff.HistLanc_Dep
					End If
					Return _HistLanc_Dep_W
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Dep() As WhereParameter 
				Get
					If _CategMovFin_Dep_W Is Nothing Then
						_CategMovFin_Dep_W = TearOff.CategMovFin_Dep
					End If
					Return _CategMovFin_Dep_W
				End Get
			End Property

			Public ReadOnly Property Anexos_Dep() As WhereParameter 
				Get
					If _Anexos_Dep_W Is Nothing Then
						_Anexos_Dep_W = TearOff.Anexos_Dep
					End If
					Return _Anexos_Dep_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_dep() As WhereParameter 
				Get
					If _UsrCad_dep_W Is Nothing Then
						_UsrCad_dep_W = TearOff.UsrCad_dep
					End If
					Return _UsrCad_dep_W
				End Get
			End Property

			Public ReadOnly Property DataCad_dep() As WhereParameter 
				Get
					If _DataCad_dep_W Is Nothing Then
						_DataCad_dep_W = TearOff.DataCad_dep
					End If
					Return _DataCad_dep_W
				End Get
			End Property


			''' <summary>
			''' Per-column cache. Nothing means no cached condition exists for that column since
			''' construction or the last WhereClauseReset.
			''' </summary>
			Private _Empresa_dep_W As WhereParameter = Nothing
			Private _Numero_Dep_W As WhereParameter = Nothing
			Private _Banco_Dep_W As WhereParameter = Nothing
			Private _Conta_Dep_W As WhereParameter = Nothing
			Private _Agencia_Dep_W As WhereParameter = Nothing
			Private _Data_Dep_W As WhereParameter = Nothing
			Private _Valor_Dep_W As WhereParameter = Nothing
			Private _Conciliado_Dep_W As WhereParameter = Nothing
			Private _HistLanc_Dep_W As WhereParameter = Nothing
			Private _CategMovFin_Dep_W As WhereParameter = Nothing
			Private _Anexos_Dep_W As WhereParameter = Nothing
			Private _UsrCad_dep_W As WhereParameter = Nothing
			Private _DataCad_dep_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters are cleared together with the query's where list. Flushing the
		''' query alone would leave these properties returning parameters that are no longer in
		''' the query, and they would not be added again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each cache slot is cleared so that the next read of a property creates and adds a
			' new parameter.
			_Empresa_dep_W = Nothing
			_Numero_Dep_W = Nothing
			_Banco_Dep_W = Nothing
			_Conta_Dep_W = Nothing
			_Agencia_Dep_W = Nothing
			_Data_Dep_W = Nothing
			_Valor_Dep_W = Nothing
			_Conciliado_Dep_W = Nothing
			_HistLanc_Dep_W = Nothing
			_CategMovFin_Dep_W = Nothing
			_Anexos_Dep_W = Nothing
			_UsrCad_dep_W = Nothing
			_DataCad_dep_W = Nothing
				' Clears the query's where list. Conditions added through TearOff were never
				' cached, and only this call removes them.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
			Private _tearOff As TearOffWhereParameter
			''' <summary>
			''' The entity whose Query receives all parameters. It is given in the constructor and
			''' never replaced.
			''' </summary>
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' Created once per entity and reused, so cached where parameters live as long as the
		''' entity does.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Passing Me ties the clause to this entity's Query.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property
		''' <summary>
		''' Backing field for Where, which stays Nothing until Where is first read.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors WhereClause for aggregate parameters, with the same pairing of a lazily made
		''' TearOff and per-column cached properties.
		''' </summary>
		<ComVisible(False)>
		Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
				
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			<ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
	
					''' <summary>
					''' As with the where tear-off, each access adds another aggregate parameter
					''' to the query.
					''' </summary>
					Public ReadOnly Property Empresa_dep() As AggregateParameter
						Get
							' Built from the column name and a new Parameter only. No operand is
							' given, and AddAggregateParameter takes no table name, unlike the
							' where version.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dep, Parameters.Empresa_dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Numero_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_Dep, Parameters.Numero_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Banco_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Dep, Parameters.Banco_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Conta_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_Dep, Parameters.Conta_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Agencia_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_Dep, Parameters.Agencia_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Data_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Dep, Parameters.Data_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Dep, Parameters.Valor_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Conciliado_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conciliado_Dep, Parameters.Conciliado_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property HistLanc_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_Dep, Parameters.HistLanc_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CategMovFin_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Dep, Parameters.CategMovFin_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Anexos_Dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Dep, Parameters.Anexos_Dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UsrCad_dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataCad_dep() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dep, Parameters.DataCad_dep)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


				Private _clause as AggregateClause
			End Class
				
			Public ReadOnly Property Empresa_dep() As AggregateParameter 
				Get
					' The first read adds one aggregate parameter through TearOff and caches it.
					' Later reads return that same parameter.
					If _Empresa_dep_W Is Nothing Then
						_Empresa_dep_W = TearOff.Empresa_dep
					End If
					Return _Empresa_dep_W
				End Get
			End Property

			Public ReadOnly Property Numero_Dep() As AggregateParameter 
				Get
					If _Numero_Dep_W Is Nothing Then
						_Numero_Dep_W = TearOff.Numero_Dep
					End If
					Return _Numero_Dep_W
				End Get
			End Property

			Public ReadOnly Property Banco_Dep() As AggregateParameter 
				Get
					If _Banco_Dep_W Is Nothing Then
						_Banco_Dep_W = TearOff.Banco_Dep
					End If
					Return _Banco_Dep_W
				End Get
			End Property

			Public ReadOnly Property Conta_Dep() As AggregateParameter 
				Get
					If _Conta_Dep_W Is Nothing Then
						_Conta_Dep_W = TearOff.Conta_Dep
					End If
					Return _Conta_Dep_W
				End Get
			End Property

			Public ReadOnly Property Agencia_Dep() As AggregateParameter 
				Get
					If _Agencia_Dep_W Is Nothing Then
						_Agencia_Dep_W = TearOff.Agencia_Dep
					End If
					Return _Agencia_Dep_W
				End Get
			End Property

			Public ReadOnly Property Data_Dep() As AggregateParameter 
				Get
					If _Data_Dep_W Is Nothing Then
						_Data_Dep_W = TearOff.Data_Dep
					End If
					Return _Data_Dep_W
				End Get
			End Property

			Public ReadOnly Property Valor_Dep() As AggregateParameter 
				Get
					If _Valor_Dep_W Is Nothing Then
						_Valor_Dep_W = TearOff.Valor_Dep
					End If
					Return _Valor_Dep_W
				End Get
			End Property

			Public ReadOnly Property Conciliado_Dep() As AggregateParameter 
				Get
					If _Conciliado_Dep_W Is Nothing Then
						_Conciliado_Dep_W = TearOff.Conciliado_Dep
					End If
					Return _Conciliado_Dep_W
				End Get
			End Property

			Public ReadOnly Property HistLanc_Dep() As AggregateParameter 
				Get
					If _HistLanc_Dep_W Is Nothing Then
						_HistLanc_Dep_W = TearOff.HistLanc_Dep
					End If
					Return _HistLanc_Dep_W
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Dep() As AggregateParameter 
				Get
					If _CategMovFin_Dep_W Is Nothing Then
						_CategMovFin_Dep_W = TearOff.CategMovFin_Dep
					End If
					Return _CategMovFin_Dep_W
				End Get
			End Property

			Public ReadOnly Property Anexos_Dep() As AggregateParameter 
				Get
					If _Anexos_Dep_W Is Nothing Then
						_Anexos_Dep_W = TearOff.Anexos_Dep
					End If
					Return _Anexos_Dep_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_dep() As AggregateParameter 
				Get
					If _UsrCad_dep_W Is Nothing Then
						_UsrCad_dep_W = TearOff.UsrCad_dep
					End If
					Return _UsrCad_dep_W
				End Get
			End Property

			Public ReadOnly Property DataCad_dep() As AggregateParameter 
				Get
					If _DataCad_dep_W Is Nothing Then
						_DataCad_dep_W = TearOff.DataCad_dep
					End If
					Return _DataCad_dep_W
				End Get
			End Property


		''' <summary>
		''' These cache slots belong to AggregateClause and are separate from the slots with the
		''' same names in WhereClause.
		''' </summary>
		Private _Empresa_dep_W As AggregateParameter = Nothing
		Private _Numero_Dep_W As AggregateParameter = Nothing
		Private _Banco_Dep_W As AggregateParameter = Nothing
		Private _Conta_Dep_W As AggregateParameter = Nothing
		Private _Agencia_Dep_W As AggregateParameter = Nothing
		Private _Data_Dep_W As AggregateParameter = Nothing
		Private _Valor_Dep_W As AggregateParameter = Nothing
		Private _Conciliado_Dep_W As AggregateParameter = Nothing
		Private _HistLanc_Dep_W As AggregateParameter = Nothing
		Private _CategMovFin_Dep_W As AggregateParameter = Nothing
		Private _Anexos_Dep_W As AggregateParameter = Nothing
		Private _UsrCad_dep_W As AggregateParameter = Nothing
		Private _DataCad_dep_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache and the query's aggregate list are cleared together so they do not drift
		''' apart.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing each slot lets the next property read add a new aggregate parameter.
		_Empresa_dep_W = Nothing
		_Numero_Dep_W = Nothing
		_Banco_Dep_W = Nothing
		_Conta_Dep_W = Nothing
		_Agencia_Dep_W = Nothing
		_Data_Dep_W = Nothing
		_Valor_Dep_W = Nothing
		_Conciliado_Dep_W = Nothing
		_HistLanc_Dep_W = Nothing
		_CategMovFin_Dep_W = Nothing
		_Anexos_Dep_W = Nothing
		_UsrCad_dep_W = Nothing
		_DataCad_dep_W = Nothing
			' Also drops any parameters added through TearOff, which the cache never held.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

			Private _tearOff As TearOffAggregateParameter
			''' <summary>
			''' Entity given in the constructor, whose Query receives every aggregate parameter.
			''' </summary>
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' Created lazily like Where, with Me passed so the parameters go to this entity's Query.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Created once per entity, so cached aggregate parameters last until
				' AggregateClauseReset.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each name is "@" followed by the exact column name. GetInsertCommand and AddJoinCondition
	''' strip the "@" to get the column back, so the two must match apart from that prefix.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 

		
		''' <summary>
		''' A parameter is created anew on every access, so each command gets its own Parameter
		''' objects. The types and sizes here must match the table columns. For example,
		''' Conta_Dep is VarChar 20 and HistLanc_Dep is VarChar 500.
		''' </summary>
		Public Shared ReadOnly Property Empresa_dep As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-size SmallInt, Int, TinyInt and DateTime
				' parameters, and only VarChar parameters get a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dep", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Numero_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Numero_Dep", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_Dep", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_Dep", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Agencia_Dep As UAUADODB.Parameter
			Get
				' Agencia_Dep is sized to 10 characters at the parameter level.
				Return UAUADODBUtil.CriaADODBAParameter("@Agencia_Dep", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_Dep", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Dep As UAUADODB.Parameter
			Get
				' This call uses DataTypeEnum.adDouble and two numbers, 18 and 6, while every
				' other parameter here uses a SqlDbType and one size.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Dep", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Conciliado_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conciliado_Dep", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property HistLanc_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_Dep", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property CategMovFin_Dep As UAUADODB.Parameter
			Get
				' CategMovFin_Dep is sized to 5 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Dep", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Dep", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dep", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_dep As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dep", SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class
	#End Region	

	#Region "Methods"
	
	
		#Region "GetInsertCommand"
		
		''' <summary>
		''' Builds a parameterized INSERT over all thirteen columns. No parameter values are
		''' assigned in this method.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
		
		
			Dim cmd as Command = New Command()
			Dim columns as StringBuilder = New StringBuilder()
			Dim values as StringBuilder = New StringBuilder()
	
			cmd.CommandType = CommandTypeEnum.adCmdText
				' All thirteen columns, key columns included, are in the list, so the INSERT names
				' every column.
				CreateParameters(cmd)

				Dim p As UAUADODB.Parameter
				' The loop follows the append order of cmd.Parameters, and that keeps the
				' bracketed column list lined up with the "?" list.
				For Each p In cmd.Parameters
					columns.Append("[")
						columns.Append(p.Name.Replace("@", ""))
					columns.Append("],")
					values.Append("?,")
				Next p

				' Column names come from the parameter names with "@" removed, so each
				' parameter name must match its column exactly. Values are positional "?"
				' marks, so the order in CreateParameters fixes which value goes to which
				' column. With @Empresa_dep and @Numero_Dep this gives
				' "[Empresa_dep],[Numero_Dep]" and "?,?". ToString(0, Length - 1) drops the
				' trailing comma. This would fail on an empty list, but CreateParameters
				' always appends 13 parameters.
				cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
				' With the default QuerySource the text is "INSERT INTO [Depositos] (" followed by
				' the thirteen bracketed names and thirteen "?" marks.
				Return cmd

		End Function
		#End Region	

		#Region "GetUpdateCommand"
		''' <summary>
		''' Appends the same thirteen parameters as the insert and lets the base class produce the
		''' UPDATE text from them.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = New Command()
				cmd.CommandType = CommandTypeEnum.adCmdText
				' GetSQLUpdate builds its text from cmd.Parameters, so the parameters must be
				' appended before it is called.
				CreateParameters(cmd)
				cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
				' As with the insert, the command is returned without parameter values, since none
				' are set here.
				Return cmd
		
		End Function
		#End Region	
		
		#Region "GetDeleteCommand"
		''' <summary>
		''' Builds a DELETE for one key. Only the key parameters are in the command, so the other
		''' columns play no part.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
		
		Dim columns as StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
	
			' The declaration text and the DELETE share one CommandText.
			cmd.CommandType = CommandTypeEnum.adCmdText
				

			' Only the four key parameters are appended, because the delete targets one row by
			' its composite key.
			cmd.Parameters.Append(_Depositos.Parameters.Empresa_dep)
			cmd.Parameters.Append(_Depositos.Parameters.Numero_Dep)
			cmd.Parameters.Append(_Depositos.Parameters.Banco_Dep)
			cmd.Parameters.Append(_Depositos.Parameters.Conta_Dep)
			
			' The declaration text is built from the parameters already appended, so the
			' appends must come first.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' With the default QuerySource this gives the declarations, then "DELETE FROM
			' [Depositos] WHERE " and the predicate from GetWherePrimaryKey.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			Return cmd
		End Function
		#End Region	
		
		#Region "CreateParameters"
		
		''' <summary>
		''' This list, in this order, drives both the INSERT column list and placeholder order
		''' and the UPDATE text built from cmd.Parameters. Adding a column means adding its
		''' parameter here.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
		
				' Key columns come first, in the same Empresa, Numero, Banco, Conta order that
				' LoadByPrimaryKey and GetDeleteCommand use.
				cmd.Parameters.Append(_Depositos.Parameters.Empresa_dep)
				cmd.Parameters.Append(_Depositos.Parameters.Numero_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Banco_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Conta_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Agencia_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Data_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Valor_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Conciliado_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.HistLanc_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.CategMovFin_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.Anexos_Dep)
				cmd.Parameters.Append(_Depositos.Parameters.UsrCad_dep)
				' DataCad_dep is appended last, so its "?" is the final placeholder in the INSERT.
				cmd.Parameters.Append(_Depositos.Parameters.DataCad_dep)
		End Sub
		#End Region	
		
		#Region "GetPrimaryFields"
		
		''' <summary>
		''' The composite key is these four columns together. No single column identifies a
		''' deposit.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			' The key is returned in Banco, Conta, Empresa, Numero order, which differs from the
			' parameter order in CreateParameters. The base class gets only names here.
			Return new String() { ColumnNames.Banco_Dep, ColumnNames.Conta_Dep, ColumnNames.Empresa_dep, ColumnNames.Numero_Dep }
		End Function
		#End Region	
		
	#End Region	
	
	#Region "SqlClauses"
	
		#Region "ItemIndex"

			''' <summary>
			''' Positions the cursor by walking from the first row, so the cost grows with
			''' Index. Index 0 or below stays on the first row. Index 3 makes three moves and
			''' lands on the fourth row. Index at or above RowCount makes RowCount - 1 moves,
			''' which ends on the last row.
			''' </summary>
			Public Sub Item(ByVal Index As Integer)
				' This branch also covers an empty recordset: with RowCount 0, any Index of 0 or
				' more lands here, the loop from 0 to -2 makes no moves, and only the Rewind
				' happens.
				If Index >= Me.RowCount Then
					Me.Rewind()
					' RowCount 5 and Index 9 give i from 0 to 3, which is four moves ending on the
					' fifth row.
					For i As Integer = 0 To Me.RowCount - 2
						Me.MoveNext()
					Next
				ElseIf Index <= 0 Then
					Me.Rewind()
				Else
					Me.Rewind()
					' Index 2 with RowCount 5 gives two moves, at i = 0 and 1, ending on the third
					' row.
					For i As Integer = 0 To Index - 1
						Me.MoveNext()
					Next
				End If
			End Sub
			 
		#End Region	

		#Region "Joins"

Public ReadOnly Property Joins() As JoinsProxy
Get
	' The proxy is created and registered with the query only once. Later calls return the
	' same instance, so joins added through it stay attached to this query.
	If _joins Is Nothing Then
		_joins = New JoinsProxy()
		' SetJoins gives the query this same proxy object, so aliases added to it later belong to
		' the query's join list.
		MyBase.Query.SetJoins(_joins)
	End If
	Return _joins
End Get
End Property

''' <summary>
''' Stays Nothing until Joins is first read.
''' </summary>
Private _joins As JoinsProxy = Nothing

''' <summary>
''' A join list keyed by joined alias, whose indexer wraps each entry as a JoinClause with Depositos
''' column accessors.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

''' <summary>
''' Shadows hides the base indexer, so callers using a JoinsProxy get a JoinClause. A caller holding
''' the base type still gets the base Item.
''' </summary>
Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	Get
		If MyBase.Contains(JoinedAlias) Then
			' A new JoinClause wrapper is made on every lookup, so its cached conditions do
			' not carry over between lookups. The conditions themselves live in the
			' JoinParameter and are found again by key. An unknown alias returns Nothing.
			Return New JoinClause(MyBase.Item(JoinedAlias))
		Else
			' An unknown alias gives Nothing rather than an exception, so callers must test the
			' result.
			Return Nothing
		End If
	End Get
End Property

End Class

''' <summary>
''' Wraps one JoinParameter and gives access to its join conditions and result columns by Depositos
''' column.
''' </summary>
<ComVisible(False)>
Public Class JoinClause
Public Sub New(ByVal JParameter As JoinParameter)
	Me._joinparameter = JParameter
End Sub

''' <summary>
''' The tear-off is tied to the wrapped JoinParameter, so every JoinClause made for the same alias
''' reaches the same conditions.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = New TearOffJoinParameter(Me._joinparameter)
		End If
		Return _tearOff
	End Get
End Property

''' <summary>
''' The column goes to the result-column list kept in the JoinParameter, so it outlives this
''' wrapper.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

''' <summary>
''' Empties the result-column list held by the JoinParameter, which every wrapper of that alias
''' shares.
''' </summary>
Public Sub ClearResultColumn()
	Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' The dictionary and the per-column cache are cleared together, as in WhereClauseReset. Because it
''' is Protected, only JoinClause or a derived class can call it.
''' </summary>
Protected Sub ClearJoinConditions()
	Me._joinparameter.JoinConditions.Clear()
	Me._Empresa_dep_J = Nothing
	Me._Numero_Dep_J = Nothing
	Me._Banco_Dep_J = Nothing
	Me._Conta_Dep_J = Nothing
	Me._Agencia_Dep_J = Nothing
	Me._Data_Dep_J = Nothing
	Me._Valor_Dep_J = Nothing
	Me._Conciliado_Dep_J = Nothing
	Me._HistLanc_Dep_J = Nothing
	Me._CategMovFin_Dep_J = Nothing
	Me._Anexos_Dep_J = Nothing
	Me._UsrCad_dep_J = Nothing
	Me._DataCad_dep_J = Nothing
End Sub

''' <summary>
''' FromJoinClause chooses which alias qualifies the column, and the condition is looked up in or
''' added to this clause's JoinParameter.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	Dim jc As JoinCondition
	Dim ColunmName As String
	' Without a source clause the bare column name is used. With one, the name is qualified by
	' that clause's alias: alias "B" and parameter "@Banco_Dep" give "[B].[Banco_Dep]".
	If FromJoinClause Is Nothing Then
		' Without a source clause "@Conta_Dep" becomes "Conta_Dep", which is the same key text the
		' TearOff properties check, so both paths find the same condition.
		ColunmName = ColumnParameter.Name.Replace("@", "")
	Else
		ColunmName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
	End If

	' Conditions are keyed by column text, so asking again for the same column returns the
	' existing condition instead of adding a second one.
	If _joinparameter.JoinConditions.ContainsKey(ColunmName) Then
		' An existing condition is returned as is, and the Operand argument applies only when a
		' new condition is created.
		jc = _joinparameter.JoinConditions(ColunmName)
	Else
		' Unlike the tear-off properties, this passes Nothing as the last argument instead of
		' "Depositos".
		jc = New JoinCondition(ColunmName, ColumnParameter, "", Operand, False, Nothing, Nothing)
		_joinparameter.AddJoinCondition(jc)
	End If

	Return jc
End Function

<ComVisible(False)>
Public Class TearOffJoinParameter
	''' <summary>
	''' The JoinParameter comes from the owning JoinClause, so conditions added here go straight
	''' into that join.
	''' </summary>
	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub

	Public ReadOnly Property Empresa_dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			' The lookup key is the bare column name, the same text ColumnNames holds. A
			' condition added earlier for this column is reused.
			If _clause.JoinConditions.ContainsKey("Empresa_dep") Then
				jc = _clause.JoinConditions("Empresa_dep")
			Else
				' The table name is the literal "Depositos", because this class holds only the
				' JoinParameter and not the entity or its QuerySource.
				jc = New JoinCondition(ColumnNames.Empresa_dep, Parameters.Empresa_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Numero_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Numero_Dep") Then
				jc = _clause.JoinConditions("Numero_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Numero_Dep, Parameters.Numero_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Banco_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Banco_Dep") Then
				jc = _clause.JoinConditions("Banco_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Banco_Dep, Parameters.Banco_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Conta_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Conta_Dep") Then
				jc = _clause.JoinConditions("Conta_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Conta_Dep, Parameters.Conta_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Agencia_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Agencia_Dep") Then
				jc = _clause.JoinConditions("Agencia_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Agencia_Dep, Parameters.Agencia_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Data_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Data_Dep") Then
				jc = _clause.JoinConditions("Data_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Data_Dep, Parameters.Data_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Valor_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Valor_Dep") Then
				jc = _clause.JoinConditions("Valor_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Valor_Dep, Parameters.Valor_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Conciliado_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Conciliado_Dep") Then
				jc = _clause.JoinConditions("Conciliado_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Conciliado_Dep, Parameters.Conciliado_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property HistLanc_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("HistLanc_Dep") Then
				jc = _clause.JoinConditions("HistLanc_Dep")
			Else
				jc = New JoinCondition(ColumnNames.HistLanc_Dep, Parameters.HistLanc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property CategMovFin_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("CategMovFin_Dep") Then
				jc = _clause.JoinConditions("CategMovFin_Dep")
			Else
				jc = New JoinCondition(ColumnNames.CategMovFin_Dep, Parameters.CategMovFin_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property Anexos_Dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("Anexos_Dep") Then
				jc = _clause.JoinConditions("Anexos_Dep")
			Else
				jc = New JoinCondition(ColumnNames.Anexos_Dep, Parameters.Anexos_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property UsrCad_dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("UsrCad_dep") Then
				jc = _clause.JoinConditions("UsrCad_dep")
			Else
				jc = New JoinCondition(ColumnNames.UsrCad_dep, Parameters.UsrCad_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property

	Public ReadOnly Property DataCad_dep() As JoinCondition
		Get
			Dim jc As JoinCondition
			If _clause.JoinConditions.ContainsKey("DataCad_dep") Then
				jc = _clause.JoinConditions("DataCad_dep")
			Else
				jc = New JoinCondition(ColumnNames.DataCad_dep, Parameters.DataCad_dep, "", WhereParameter.Operand.Equal, False, Nothing, "Depositos")
				_clause.AddJoinCondition(jc)
			End If

			Return jc
		End Get
	End Property


	''' <summary>
	''' The JoinParameter whose JoinConditions dictionary every property here reads and adds to.
	''' </summary>
	Private _clause As JoinParameter

End Class

Private _tearOff As TearOffJoinParameter
Private _joinparameter As JoinParameter

''' <summary>
''' Per-wrapper cache, which ClearJoinConditions clears along with the dictionary.
''' </summary>
Private _Empresa_dep_J As JoinCondition = Nothing
Private _Numero_Dep_J As JoinCondition = Nothing
Private _Banco_Dep_J As JoinCondition = Nothing
Private _Conta_Dep_J As JoinCondition = Nothing
Private _Agencia_Dep_J As JoinCondition = Nothing
Private _Data_Dep_J As JoinCondition = Nothing
Private _Valor_Dep_J As JoinCondition = Nothing
Private _Conciliado_Dep_J As JoinCondition = Nothing
Private _HistLanc_Dep_J As JoinCondition = Nothing
Private _CategMovFin_Dep_J As JoinCondition = Nothing
Private _Anexos_Dep_J As JoinCondition = Nothing
Private _UsrCad_dep_J As JoinCondition = Nothing
Private _DataCad_dep_J As JoinCondition = Nothing


Public ReadOnly Property Empresa_dep() As JoinCondition 
	Get
		' The first read fetches or creates the condition through TearOff and caches it. TearOff
		' itself reuses an existing condition, so repeated reads never add a second one for this
		' column.
		If _Empresa_dep_J Is Nothing Then
			_Empresa_dep_J = TearOff.Empresa_dep
		End If
		Return _Empresa_dep_J
	End Get
End Property

Public ReadOnly Property Numero_Dep() As JoinCondition 
	Get
		If _Numero_Dep_J Is Nothing Then
			_Numero_Dep_J = TearOff.Numero_Dep
		End If
		Return _Numero_Dep_J
	End Get
End Property

Public ReadOnly Property Banco_Dep() As JoinCondition 
	Get
		If _Banco_Dep_J Is Nothing Then
			_Banco_Dep_J = TearOff.Banco_Dep
		End If
		Return _Banco_Dep_J
	End Get
End Property

Public ReadOnly Property Conta_Dep() As JoinCondition 
	Get
		If _Conta_Dep_J Is Nothing Then
			_Conta_Dep_J = TearOff.Conta_Dep
		End If
		Return _Conta_Dep_J
	End Get
End Property

Public ReadOnly Property Agencia_Dep() As JoinCondition 
	Get
		If _Agencia_Dep_J Is Nothing Then
			_Agencia_Dep_J = TearOff.Agencia_Dep
		End If
		Return _Agencia_Dep_J
	End Get
End Property

Public ReadOnly Property Data_Dep() As JoinCondition 
	Get
		If _Data_Dep_J Is Nothing Then
			_Data_Dep_J = TearOff.Data_Dep
		End If
		Return _Data_Dep_J
	End Get
End Property

Public ReadOnly Property Valor_Dep() As JoinCondition 
	Get
		If _Valor_Dep_J Is Nothing Then
			_Valor_Dep_J = TearOff.Valor_Dep
		End If
		Return _Valor_Dep_J
	End Get
End Property

Public ReadOnly Property Conciliado_Dep() As JoinCondition 
	Get
		If _Conciliado_Dep_J Is Nothing Then
			_Conciliado_Dep_J = TearOff.Conciliado_Dep
		End If
		Return _Conciliado_Dep_J
	End Get
End Property

Public ReadOnly Property HistLanc_Dep() As JoinCondition 
	Get
		If _HistLanc_Dep_J Is Nothing Then
			_HistLanc_Dep_J = TearOff.HistLanc_Dep
		End If
		Return _HistLanc_Dep_J
	End Get
End Property

Public ReadOnly Property CategMovFin_Dep() As JoinCondition 
	Get
		If _CategMovFin_Dep_J Is Nothing Then
			_CategMovFin_Dep_J = TearOff.CategMovFin_Dep
		End If
		Return _CategMovFin_Dep_J
	End Get
End Property

Public ReadOnly Property Anexos_Dep() As JoinCondition 
	Get
		If _Anexos_Dep_J Is Nothing Then
			_Anexos_Dep_J = TearOff.Anexos_Dep
		End If
		Return _Anexos_Dep_J
	End Get
End Property

Public ReadOnly Property UsrCad_dep() As JoinCondition 
	Get
		If _UsrCad_dep_J Is Nothing Then
			_UsrCad_dep_J = TearOff.UsrCad_dep
		End If
		Return _UsrCad_dep_J
	End Get
End Property

Public ReadOnly Property DataCad_dep() As JoinCondition 
	Get
		If _DataCad_dep_J Is Nothing Then
			_DataCad_dep_J = TearOff.DataCad_dep
		End If
		Return _DataCad_dep_J
	End Get
End Property


End Class

	#End Region	
	#End Region	

	#Region "Info Methods"

		''' <summary>
		''' Used by AddNew, Insert and Alter. Missing required fields stop the call before
		''' anything is written.
		''' </summary>
		Private Sub ValidaDados(ByVal objDepositosInfo As DepositosInfo)
			' Throw rethrows the same exception, so callers see the ExceptionValoresInvalidos
			' raised by ValidaDadosNotNull.
			Try
				ValidaDadosNotNull(objDepositosInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Both Delete overloads call this first. Its body is empty, so every key passes.
		''' </summary>
		Private Sub ValidaDELETE(ByVal Banco_Dep As Short, ByVal Conta_Dep As String, ByVal Empresa_dep As Short, ByVal Numero_Dep As Integer)
		End Sub

		Private Sub ValidaDadosNotNull(ByVal objDepositosInfo As DepositosInfo)
			' Every missing required field is collected before one exception is thrown. If
			' Conta_Dep and UsrCad_dep are both Nothing, the list is "Conta_Dep,UsrCad_dep,"
			' with its trailing comma. An empty string in Conta_Dep or UsrCad_dep passes this
			' check; only Nothing fails.
			Dim campos As String = ""
			Try
				If objDepositosInfo.Conta_Dep Is Nothing Then
					campos += "Conta_Dep,"
				End If
				If objDepositosInfo.UsrCad_dep Is Nothing Then
					campos += "UsrCad_dep,"
				End If
				' A DataCad_dep equal to the time-only midnight value, which is the default
				' Date, counts as never set and so as missing.
				If objDepositosInfo.DataCad_dep = CDate("#12:00:00 AM#") Then
					campos += "DataCad_dep,"
				End If
				If campos <> "" Then
					' The exception receives an empty first argument and the comma-terminated
					' field list, such as "DataCad_dep,".
					Throw New ExceptionValoresInvalidos("", campos)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Fills the current row from a DepositosInfo after validation, either by updating the
		''' loaded row with the same key or by adding a new row.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objDepositosInfo As DepositosInfo)
			Try
				ValidaDados(objDepositosInfo)
				' When rows are already loaded, a row with the same key is overwritten in
				' place instead of being added a second time. A new row is added only when the
				' search ends at EOF. An empty recordset always gets a new row.
				If MyBase.RowCount <> 0 Then
					' Position and filter are not saved first, unlike in Delete, so the cursor is
					' left on the found row or the added row.
					MyBase.FindByPrimaryKey(objDepositosInfo)
					If CType(Me.DefaultView, RecordsetClass).EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				' Key fields, Conciliado_Dep, UsrCad_dep and DataCad_dep are copied without a
				' null check. The optional columns below carry a null from the source as a
				' column null.
				Me.Empresa_dep = objDepositosInfo.Empresa_dep
				Me.Numero_Dep = objDepositosInfo.Numero_Dep
				Me.Banco_Dep = objDepositosInfo.Banco_Dep
				' Conta_Dep has passed the Nothing check, but an empty string is still copied as
				' is.
				Me.Conta_Dep = objDepositosInfo.Conta_Dep
				' The null test is made on the source object through its ColumnNames() accessor,
				' and the null is then set on this entity with MyBase.SetColumnNull.
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().Agencia_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().Agencia_Dep)
				Else
					Me.Agencia_Dep = objDepositosInfo.Agencia_Dep
				End If
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().Data_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().Data_Dep)
				Else
					Me.Data_Dep = objDepositosInfo.Data_Dep
				End If
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().Valor_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().Valor_Dep)
				Else
					Me.Valor_Dep = objDepositosInfo.Valor_Dep
				End If
				' No IsColumnNull test is made for Conciliado_Dep, so whatever value the source
				' returns is written.
				Me.Conciliado_Dep = objDepositosInfo.Conciliado_Dep
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().HistLanc_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().HistLanc_Dep)
				Else
					Me.HistLanc_Dep = objDepositosInfo.HistLanc_Dep
				End If
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().CategMovFin_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().CategMovFin_Dep)
				Else
					Me.CategMovFin_Dep = objDepositosInfo.CategMovFin_Dep
				End If
				If objDepositosInfo.IsColumnNull(objDepositosInfo.ColumnNames().Anexos_Dep) Then
					MyBase.SetColumnNull(objDepositosInfo.ColumnNames().Anexos_Dep)
				Else
					Me.Anexos_Dep = objDepositosInfo.Anexos_Dep
				End If
				' By this point both UsrCad_dep and DataCad_dep have passed validation, so
				' UsrCad_dep is not Nothing and DataCad_dep is not the midnight default.
				Me.UsrCad_dep = objDepositosInfo.UsrCad_dep
				Me.DataCad_dep = objDepositosInfo.DataCad_dep
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Leaves the loaded rows alone: it validates, then passes the same object to the base
		''' Insert.
		''' </summary>
		Public Overloads Sub Insert(ByVal objDepositosInfo As DepositosInfo)
			Try
				' Validation runs first. On failure ExceptionValoresInvalidos is raised and
				' MyBase.Insert is never reached.
				ValidaDados(objDepositosInfo)
				MyBase.Insert(objDepositosInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Same shape as Insert, handing the validated object to MyBase.Alter.
		''' </summary>
		Public Overloads Sub Alter(ByVal objDepositosInfo As DepositosInfo)
			Try
				' Validation runs first, as in Insert, so an invalid object never reaches
				' MyBase.Alter.
				ValidaDados(objDepositosInfo)
				MyBase.Alter(objDepositosInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' The key arguments arrive in Banco, Conta, Empresa, Numero order and are copied into the
		''' key object in Empresa, Numero, Banco, Conta order.
		''' </summary>
		Public Overloads Sub Delete(ByVal Banco_Dep As Short, ByVal Conta_Dep As String, ByVal Empresa_dep As Short, ByVal Numero_Dep As Integer)
			Try
				ValidaDELETE(Banco_Dep, Conta_Dep, Empresa_dep, Numero_Dep)
				' Only the key fields are filled in. The other fields keep their DepositosInfo
				' defaults, which is enough for a delete by key.
				Dim objDepositosInfo As DepositosInfo = New DepositosInfo()
				objDepositosInfo.Empresa_dep = Empresa_dep
				objDepositosInfo.Numero_Dep = Numero_Dep
				objDepositosInfo.Banco_Dep = Banco_Dep
				objDepositosInfo.Conta_Dep = Conta_Dep
				' Calls the DepositosInfo overload, which deletes in the database and then from
				' the loaded rows.
				Delete(objDepositosInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Public Overloads Sub Delete(ByVal objDepositosInfo As DepositosInfo)
			Dim objDepositos As Depositos = New Depositos()
			Try
				ValidaDELETE(objDepositosInfo.Banco_Dep, objDepositosInfo.Conta_Dep, objDepositosInfo.Empresa_dep, objDepositosInfo.Numero_Dep)
				' The database delete runs before the local lookup, so if it throws, the loaded
				' rows are left unchanged.
				MyBase.Delete(objDepositosInfo)
				' After the database delete, the same key is looked up in the loaded rows and
				' removed there too, so the in-memory set stays in step. Position and filter
				' are saved first because FindByPrimaryKey moves the cursor.
				If MyBase.RowCount <> 0 Then
					MyBase.ArmazenarPosicaoEFiltro()
					' A separate object holding only the four key fields is used for the local
					' lookup.
					Dim objChaveInfo As DepositosInfo = New DepositosInfo()
					objChaveInfo.Empresa_dep = objDepositosInfo.Empresa_dep
					objChaveInfo.Numero_Dep = objDepositosInfo.Numero_Dep
					objChaveInfo.Banco_Dep = objDepositosInfo.Banco_Dep
					objChaveInfo.Conta_Dep = objDepositosInfo.Conta_Dep
					MyBase.FindByPrimaryKey(objChaveInfo)
					If Not CType(Me.DefaultView, RecordsetClass).EOF Then
						' AcceptChanges on the current row stops the removed local row from
						' being sent as a delete again.
						CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					' The saved position and filter are restored whether or not a matching local
					' row was found.
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row into a new DepositosInfo and does not move the cursor.
		''' </summary>
		Public Function GetInfoData() As DepositosInfo
			Dim objDepositosInfo As DepositosInfo = New DepositosInfo()
			' The fields are read unless the recordset is at BOF or at EOF, where there is
			' no current row. In that case an empty DepositosInfo is returned.
			If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
				' Key fields, Conciliado_Dep, UsrCad_dep and DataCad_dep are read without a null
				' check.
				objDepositosInfo.Empresa_dep = Me.Empresa_dep
				objDepositosInfo.Numero_Dep = Me.Numero_Dep
				objDepositosInfo.Banco_Dep = Me.Banco_Dep
				objDepositosInfo.Conta_Dep = Me.Conta_Dep
				' A null column leaves the matching DepositosInfo field at its default.
				If Not MyBase.IsColumnNull(ColumnNames.Agencia_Dep) Then
					objDepositosInfo.Agencia_Dep = Me.Agencia_Dep
				End If
				If Not MyBase.IsColumnNull(ColumnNames.Data_Dep) Then
					objDepositosInfo.Data_Dep = Me.Data_Dep
				End If
				If Not MyBase.IsColumnNull(ColumnNames.Valor_Dep) Then
					objDepositosInfo.Valor_Dep = Me.Valor_Dep
				End If
				objDepositosInfo.Conciliado_Dep = Me.Conciliado_Dep
				If Not MyBase.IsColumnNull(ColumnNames.HistLanc_Dep) Then
					objDepositosInfo.HistLanc_Dep = Me.HistLanc_Dep
				End If
				If Not MyBase.IsColumnNull(ColumnNames.CategMovFin_Dep) Then
					objDepositosInfo.CategMovFin_Dep = Me.CategMovFin_Dep
				End If
				If Not MyBase.IsColumnNull(ColumnNames.Anexos_Dep) Then
					objDepositosInfo.Anexos_Dep = Me.Anexos_Dep
				End If
				objDepositosInfo.UsrCad_dep = Me.UsrCad_dep
				objDepositosInfo.DataCad_dep = Me.DataCad_dep
			End If
			Return objDepositosInfo
		End Function

	#End Region
End Class
