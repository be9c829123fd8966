' Maps the CInsOrca table onto a record-set entity. Typed properties and their string twins read
' and write the current row through base-class helpers, and the command builders give the base the
' parameterised SELECT, INSERT, UPDATE and DELETE text it runs. The composite key is Comp_cio,
' Empresa_cio, Ins_cio, NumOrca_cio and Obra_cio. Num_cio is a database identity that the insert
' statement reads back. Nested classes supply Parameter definitions, column-name constants, and
' where, aggregate and join builders that register conditions on the entity's Query. The
' Info-based AddNew, Insert, Alter and Delete methods check the required strings, then hand off to
' the base, and Delete also removes the matching row from the loaded set.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Entity for the CInsOrca table built on SqlClientEntity. The class is MustInherit, so callers
''' work through a derived type. Column values are read and written with base methods on the current
''' row of the loaded set, and DefaultView is cast to a Recordset wherever the cursor state is
''' checked.
''' </summary>
Public MustInherit Class _CInsOrca
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Both accessors of a column pass the same slot to getfield
	''' along with the column name, so the getter and setter of a property always go through one
	''' slot.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and reused after that. It stays Nothing until then.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused after that. It stays Nothing until then.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which also registers it on the Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' The table name is used in the SELECT, INSERT and DELETE text built here, and it is
		' passed with each where condition as its table tag. The statements other than LoadAll
		' wrap it in brackets.
		Me.QuerySource = "CInsOrca"
	End Sub


	''' <summary>
	''' Defers to the base, so the parameterless form adds a blank row. The Info overload further
	''' down decides whether to reuse an existing row or add a new one.
	''' </summary>
	Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	Public Function LoadAll() As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
		' Reads the whole table with no filter and no parameters. The Boolean from LoadFromSql is
		' returned unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Loads the row that matches the five-column composite key; Num_cio is not part of this key.
	''' The key values go into the parameter dictionary, not into the SQL text, which holds only the
	''' table name and the predicate from GetWherePrimaryKey.
	''' </summary>
	Overridable Function LoadByPrimaryKey( _
		 ByVal Comp_cio As String, _
		 ByVal Empresa_cio As Short, _
		 ByVal Ins_cio As String, _
		 ByVal NumOrca_cio As Integer, _
		 ByVal Obra_cio As String _
	) As Boolean

		' The keys are Parameter objects from the Parameters class and the values are the raw
		' arguments. The same dictionary is handed to CriaDeclaracaoParametros and to LoadFromSql.
		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim _params As String = String.Empty

		' Keys are added in alphabetical order, the same order GetPrimaryKeyFields returns and
		' GetDeleteCommand appends. Keep the three lists in step whenever the key changes.
		parameters.Add(_CInsOrca.Parameters.Comp_cio, Comp_cio)
		parameters.Add(_CInsOrca.Parameters.Empresa_cio, Empresa_cio)
		parameters.Add(_CInsOrca.Parameters.Ins_cio, Ins_cio)
		parameters.Add(_CInsOrca.Parameters.NumOrca_cio, NumOrca_cio)
		parameters.Add(_CInsOrca.Parameters.Obra_cio, Obra_cio)

		' The text built from the dictionary comes first, then SELECT ... WHERE, then the key
		' predicate. GetDeleteCommand assembles its text in this same three-part order.
		_params += UAUADODBUtil.CriaDeclaracaoParametros(parameters)		

		_params += "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
		_params += Me.GetWherePrimaryKey() 

		Return MyBase.LoadFromSql(_params, parameters, CommandTypeEnum.adCmdText)

	End Function

	Dim obj As CInsOrcaColumnNames
	''' <summary>
	''' Returns one CInsOrcaColumnNames per entity instance. It is created on the first call and
	''' stored in obj, so later calls return the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As CInsOrcaColumnNames

		If obj Is Nothing Then
			obj = New CInsOrcaColumnNames()
		End If

		Return obj

	End Function

	''' <summary>
	''' The typed accessors pass straight through to the base Get or Set method for the column's
	''' type and do no null check of their own. For NULL-aware access, use the s_ twin or
	''' IsColumnNull, as GetInfoData does.
	''' </summary>
	Public Overridable Property Empresa_cio() As Short
		Get
			Return MyBase.GetShort(MyBase.getfield(Me.fields.Empresa_cio,ColumnNames.Empresa_cio))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.getfield(Me.fields.Empresa_cio,ColumnNames.Empresa_cio), Value)
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString. Their Parameter definitions are VarChar with
	''' lengths 5, 10 or 30, depending on the column.
	''' </summary>
	Public Overridable Property Obra_cio() As String
		Get
			Return MyBase.GetString(MyBase.getfield(Me.fields.Obra_cio,ColumnNames.Obra_cio))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getfield(Me.fields.Obra_cio,ColumnNames.Obra_cio), Value)
		End Set
	End Property

	''' <summary>
	''' Integer columns pair with Int parameters of size 0. NumOrca_cio is one of the five key
	''' columns.
	''' </summary>
	Public Overridable Property NumOrca_cio() As Integer
		Get
			Return MyBase.GetInteger(MyBase.getfield(Me.fields.NumOrca_cio,ColumnNames.NumOrca_cio))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.getfield(Me.fields.NumOrca_cio,ColumnNames.NumOrca_cio), Value)
		End Set
	End Property

	Public Overridable Property Comp_cio() As String
		Get
			Return MyBase.GetString(MyBase.getfield(Me.fields.Comp_cio,ColumnNames.Comp_cio))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getfield(Me.fields.Comp_cio,ColumnNames.Comp_cio), Value)
		End Set
	End Property

	Public Overridable Property Ins_cio() As String
		Get
			Return MyBase.GetString(MyBase.getfield(Me.fields.Ins_cio,ColumnNames.Ins_cio))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getfield(Me.fields.Ins_cio,ColumnNames.Ins_cio), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns read through GetDouble. Their matching Parameter is built with
	''' DataTypeEnum.adDouble instead of a SqlDbType.
	''' </summary>
	Public Overridable Property Coef_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.Coef_cio,ColumnNames.Coef_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.Coef_cio,ColumnNames.Coef_cio), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns pair with TinyInt parameters. The .NET Byte is unsigned, so values range from 0
	''' to 255.
	''' </summary>
	Public Overridable Property TIns_cio() As Byte
		Get
			Return MyBase.GetByte(MyBase.getfield(Me.fields.TIns_cio,ColumnNames.TIns_cio))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getfield(Me.fields.TIns_cio,ColumnNames.TIns_cio), Value)
		End Set
	End Property

	Public Overridable Property Preco_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.Preco_cio,ColumnNames.Preco_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.Preco_cio,ColumnNames.Preco_cio), Value)
		End Set
	End Property

	Public Overridable Property Moeda_cio() As String
		Get
			Return MyBase.GetString(MyBase.getfield(Me.fields.Moeda_cio,ColumnNames.Moeda_cio))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getfield(Me.fields.Moeda_cio,ColumnNames.Moeda_cio), Value)
		End Set
	End Property

	''' <summary>
	''' The DateTime column pairs with a DateTime parameter of size 0. s_DtCot_cio offers the text
	''' form.
	''' </summary>
	Public Overridable Property DtCot_cio() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.getfield(Me.fields.DtCot_cio,ColumnNames.DtCot_cio))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.getfield(Me.fields.DtCot_cio,ColumnNames.DtCot_cio), Value)
		End Set
	End Property

	Public Overridable Property Tipo_cio() As Byte
		Get
			Return MyBase.GetByte(MyBase.getfield(Me.fields.Tipo_cio,ColumnNames.Tipo_cio))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getfield(Me.fields.Tipo_cio,ColumnNames.Tipo_cio), Value)
		End Set
	End Property

	Public Overridable Property Encargo_cio() As Byte
		Get
			Return MyBase.GetByte(MyBase.getfield(Me.fields.Encargo_cio,ColumnNames.Encargo_cio))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getfield(Me.fields.Encargo_cio,ColumnNames.Encargo_cio), Value)
		End Set
	End Property

	Public Overridable Property CategGrupo_cio() As String
		Get
			Return MyBase.GetString(MyBase.getfield(Me.fields.CategGrupo_cio,ColumnNames.CategGrupo_cio))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getfield(Me.fields.CategGrupo_cio,ColumnNames.CategGrupo_cio), Value)
		End Set
	End Property

	Public Overridable Property CoefProd_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.CoefProd_cio,ColumnNames.CoefProd_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.CoefProd_cio,ColumnNames.CoefProd_cio), Value)
		End Set
	End Property

	Public Overridable Property CoefImProd_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.CoefImProd_cio,ColumnNames.CoefImProd_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.CoefImProd_cio,ColumnNames.CoefImProd_cio), Value)
		End Set
	End Property

	Public Overridable Property DMT_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.DMT_cio,ColumnNames.DMT_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.DMT_cio,ColumnNames.DMT_cio), Value)
		End Set
	End Property

	Public Overridable Property PrecoImProd_cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.PrecoImProd_cio,ColumnNames.PrecoImProd_cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.PrecoImProd_cio,ColumnNames.PrecoImProd_cio), Value)
		End Set
	End Property

	Public Overridable Property CivilPes_cio() As Byte
		Get
			Return MyBase.GetByte(MyBase.getfield(Me.fields.CivilPes_cio,ColumnNames.CivilPes_cio))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getfield(Me.fields.CivilPes_cio,ColumnNames.CivilPes_cio), Value)
		End Set
	End Property

	Public Overridable Property Anexos_cio() As Byte
		Get
			Return MyBase.GetByte(MyBase.getfield(Me.fields.Anexos_cio,ColumnNames.Anexos_cio))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getfield(Me.fields.Anexos_cio,ColumnNames.Anexos_cio), Value)
		End Set
	End Property

	Public Overridable Property ProdEq_Cio() As Double
		Get
			Return MyBase.GetDouble(MyBase.getfield(Me.fields.ProdEq_Cio,ColumnNames.ProdEq_Cio))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.getfield(Me.fields.ProdEq_Cio,ColumnNames.ProdEq_Cio), Value)
		End Set
	End Property

	''' <summary>
	''' Num_cio is the identity column. GetInsertCommand leaves it out of the column list and fills
	''' its output parameter from SCOPE_IDENTITY(), and the Info-based AddNew does not assign it.
	''' </summary>
	Public Overridable Property Num_cio() As Integer
		Get
			Return MyBase.GetInteger(MyBase.getfield(Me.fields.Num_cio,ColumnNames.Num_cio))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.getfield(Me.fields.Num_cio,ColumnNames.Num_cio), Value)
		End Set
	End Property


	''' <summary>
	''' String twins of the typed properties. The getter returns "" when the column is NULL and
	''' otherwise lets the base format the value as text. The setter writes NULL for an empty value,
	''' and otherwise parses the text with the matching SetXxxAsString helper and stores it through
	''' the typed property. A NULL column therefore reads as "" and writes back as NULL.
	''' </summary>
	Public Overridable Property s_Empresa_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.getfield(Me.fields.Empresa_cio,ColumnNames.Empresa_cio))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = on strings treats Nothing as equal to "", so assigning Nothing also sets the
			' column to NULL instead of reaching the parse step.
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Empresa_cio)
			Else
				' Assigning through Me.Empresa_cio keeps a single write path. A derived class that
				' overrides the typed property therefore also sees string assignments.
				Me.Empresa_cio = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getfield(Me.fields.Obra_cio,ColumnNames.Obra_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Obra_cio)
			Else
				Me.Obra_cio = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, assigning "42" parses through SetIntegerAsString and stores 42, while assigning
	''' "" sets NumOrca_cio to NULL.
	''' </summary>
	Public Overridable Property s_NumOrca_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumOrca_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.getfield(Me.fields.NumOrca_cio,ColumnNames.NumOrca_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.NumOrca_cio)
			Else
				Me.NumOrca_cio = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Comp_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getfield(Me.fields.Comp_cio,ColumnNames.Comp_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Comp_cio)
			Else
				Me.Comp_cio = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ins_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ins_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getfield(Me.fields.Ins_cio,ColumnNames.Ins_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Ins_cio)
			Else
				Me.Ins_cio = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double text is converted by the base SetDoubleAsString. The accepted number format is
	''' defined there, not in this class.
	''' </summary>
	Public Overridable Property s_Coef_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Coef_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.Coef_cio,ColumnNames.Coef_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Coef_cio)
			Else
				Me.Coef_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TIns_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TIns_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getfield(Me.fields.TIns_cio,ColumnNames.TIns_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.TIns_cio)
			Else
				Me.TIns_cio = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Preco_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.Preco_cio,ColumnNames.Preco_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Preco_cio)
			Else
				Me.Preco_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Moeda_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Moeda_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getfield(Me.fields.Moeda_cio,ColumnNames.Moeda_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Moeda_cio)
			Else
				Me.Moeda_cio = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted by the base SetDateTimeAsString, and an empty value writes NULL. The
	''' text format read and written is decided by the base.
	''' </summary>
	Public Overridable Property s_DtCot_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtCot_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.getfield(Me.fields.DtCot_cio,ColumnNames.DtCot_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.DtCot_cio)
			Else
				Me.DtCot_cio = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getfield(Me.fields.Tipo_cio,ColumnNames.Tipo_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Tipo_cio)
			Else
				Me.Tipo_cio = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Encargo_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Encargo_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getfield(Me.fields.Encargo_cio,ColumnNames.Encargo_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Encargo_cio)
			Else
				Me.Encargo_cio = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CategGrupo_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CategGrupo_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getfield(Me.fields.CategGrupo_cio,ColumnNames.CategGrupo_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.CategGrupo_cio)
			Else
				Me.CategGrupo_cio = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CoefProd_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CoefProd_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.CoefProd_cio,ColumnNames.CoefProd_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.CoefProd_cio)
			Else
				Me.CoefProd_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CoefImProd_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CoefImProd_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.CoefImProd_cio,ColumnNames.CoefImProd_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.CoefImProd_cio)
			Else
				Me.CoefImProd_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DMT_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DMT_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.DMT_cio,ColumnNames.DMT_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.DMT_cio)
			Else
				Me.DMT_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrecoImProd_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PrecoImProd_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.PrecoImProd_cio,ColumnNames.PrecoImProd_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.PrecoImProd_cio)
			Else
				Me.PrecoImProd_cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CivilPes_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CivilPes_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getfield(Me.fields.CivilPes_cio,ColumnNames.CivilPes_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.CivilPes_cio)
			Else
				Me.CivilPes_cio = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getfield(Me.fields.Anexos_cio,ColumnNames.Anexos_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Anexos_cio)
			Else
				Me.Anexos_cio = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ProdEq_Cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ProdEq_Cio) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.getfield(Me.fields.ProdEq_Cio,ColumnNames.ProdEq_Cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.ProdEq_Cio)
			Else
				Me.ProdEq_Cio = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text form of the identity. Assigning "" sets it to NULL in the loaded row; the INSERT text
	''' omits this column anyway.
	''' </summary>
	Public Overridable Property s_Num_cio() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_cio) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.getfield(Me.fields.Num_cio,ColumnNames.Num_cio))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty =  Value  Then
				MyBase.SetColumnNull(ColumnNames.Num_cio)
			Else
				Me.Num_cio = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on the first read and bound to this entity, so conditions built through it go into
	''' this entity's Query. Later reads reuse the same clause and its cached parameters.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on the first read and bound to this entity. Aggregates added through it go into this
	''' entity's Query, and later reads reuse the clause.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the INSERT for every non-identity column and appends a SELECT that assigns
	''' SCOPE_IDENTITY() to the last placeholder. ADO text commands bind ? placeholders by position,
	''' so the order of cmd.Parameters must match the order the placeholders appear in the text.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As Text.StringBuilder = New Text.StringBuilder()
		Dim values As Text.StringBuilder = New Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all 21 parameters, with Num_cio last. The loop below walks them in this same
		' order.
		CreateParameters(cmd)

		For Each parameter As UAUADODB.Parameter In cmd.Parameters

			' Num_cio is skipped, so 20 columns and 20 placeholders are written. This keeps the
			' identity out of the VALUES list while its parameter stays in the collection for the
			' final placeholder.
			If parameter.Name <> _CInsOrca.Parameters.Num_cio.Name Then
				' The column name comes from the parameter name: "@Coef_cio" becomes
				' "[Coef_cio],". The trailing comma of the last entry is cut later with
				' ToString(0, Length - 1); since 20 entries are always appended, there is always a
				' comma to cut.
				columns.Append("[" + parameter.Name.Replace("@", "") + "],")
				values.Append("?,")
			End If

		Next

		Dim identity = New ParameterClass()

		' Marks Num_cio as an output parameter. The resulting text reads INSERT INTO [CInsOrca]
		' ([Empresa_cio],...,[ProdEq_Cio]) VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY(). The last
		' ? is the 21st placeholder, and it binds to Num_cio because CreateParameters appends
		' Num_cio last.
		cmd.Parameters.Item(_CInsOrca.Parameters.Num_cio.Name).Direction = ParameterDirectionEnum.adParamOutput

		'There is an Identity (AutoIncrement) Key in this Table
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		" SELECT {3} = SCOPE_IDENTITY() " & _
		" ", Me.QuerySource, columns.ToString(0,columns.Length - 1), values.ToString(0,values.Length - 1), "?")

		Return cmd

	End Function


	''' <summary>
	''' Supplies the full 21-parameter list to the base GetSQLUpdate, which builds the update text
	''' from that collection. No SQL for the update is written in this class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
       
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	''' <summary>
	''' Builds a DELETE restricted by the five key columns. Only the key parameters are appended, so
	''' no other column values are needed to delete a row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

       Dim sqlSb as New Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Same alphabetical key order as LoadByPrimaryKey and GetPrimaryKeyFields.
		cmd.Parameters.Append(_CInsOrca.Parameters.Comp_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Empresa_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Ins_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.NumOrca_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Obra_cio)

		' Assigning CommandText replaces any earlier text with the declaration built from the key
		' parameters. The two lines after it append to that text with +=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " 
		cmd.CommandText += Me.GetWherePrimaryKey() 

		Return cmd

	End Function


	''' <summary>
	''' Appends one parameter per column in table-column order. GetInsertCommand relies on Num_cio
	''' being last, because its final placeholder binds to the last parameter.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_CInsOrca.Parameters.Empresa_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Obra_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.NumOrca_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Comp_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Ins_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Coef_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.TIns_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Preco_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Moeda_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.DtCot_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Tipo_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Encargo_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.CategGrupo_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.CoefProd_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.CoefImProd_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.DMT_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.PrecoImProd_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.CivilPes_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.Anexos_cio)
		cmd.Parameters.Append(_CInsOrca.Parameters.ProdEq_Cio)
		' Must remain the last append. Moving it would bind the SCOPE_IDENTITY() placeholder to a
		' different column's parameter.
		cmd.Parameters.Append(_CInsOrca.Parameters.Num_cio)

	End Sub


	''' <summary>
	''' The five key column names in alphabetical order, spelled like the ColumnNames constants.
	''' Num_cio is the identity, not part of this key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String(){"Comp_cio", "Empresa_cio", "Ins_cio", "NumOrca_cio", "Obra_cio"}

	End Function


	''' <summary>
	''' Names the column that GetInsertCommand treats as database-generated.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String

		Return "Num_cio"

	End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
	''' call costs Index moves. An Index of zero or below lands on the first row. An Index at or
	''' beyond RowCount steps RowCount - 1 times and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Example: Index 3 with RowCount 10 takes the Else path and runs Rewind followed by
		' MoveNext for i = 0 to 2. That is three moves, ending on the fourth row.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' With RowCount 0, an Index of 0 lands here and the loop runs from 0 to -2, which is
			' not at all. Only Rewind happens.
			For i As Integer = 0 To Me.RowCount - 2

				Me.MoveNext()

			Next

		Else

			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If

		End If

	End Sub


	''' <summary>
	''' Created once per entity. The first read hands the new list to Query.SetJoins, so joins added
	''' through later reads go into the list the Query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


	' <summary>
	' Classe que representa os parâmetros com seus respectivos tipos e tamanhos
	' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Every member here calls CriaADODBAParameter on each read rather than returning a stored
		''' instance, so each command, dictionary and condition receives its own Parameter object.
		''' Each name is the column name with an "@" prefix; GetInsertCommand strips that prefix to
		''' recover the column.
		''' </summary>
		Public Shared ReadOnly Property Empresa_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cio", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_cio", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumOrca_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_cio", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_cio", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Ins_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_cio", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Coef_cio() As UAUADODB.Parameter
			Get
				' The seven floating columns use a four-argument overload taking
				' DataTypeEnum.adDouble with 22 and 10, instead of a SqlDbType with a single size.
				' All seven use the same pair.
				Return UAUADODBUtil.CriaADODBAParameter("@Coef_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property TIns_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TIns_cio", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Moeda_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_cio", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DtCot_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCot_cio", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cio", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Encargo_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Encargo_cio", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CategGrupo_cio() As UAUADODB.Parameter
			Get
				' CategGrupo_cio is the longest VarChar here, at size 30.
				Return UAUADODBUtil.CriaADODBAParameter("@CategGrupo_cio", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CoefProd_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefProd_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CoefImProd_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefImProd_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property DMT_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DMT_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoImProd_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoImProd_cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CivilPes_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_cio", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cio", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProdEq_Cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_Cio", DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Num_cio() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cio", SqlDbType.Int, 0)
			End Get
		End Property

	End Class


	' <summary>
	' Representação da coleção de nomes de colunas
	' </summary>
	<ComClass()> _
	Public Class CInsOrcaColumnNames

		''' <summary>
		''' Instance properties returning the ColumnNames constants. The constants class is marked
		''' ComVisible(False), and constants are not reached through a COM object. ColumnNamesCOM
		''' hands out the instance.
		''' </summary>
		Public ReadOnly Property Empresa_cio() As String
			Get
				Return ColumnNames.Empresa_cio
			End Get
		End Property

		Public ReadOnly Property Obra_cio() As String
			Get
				Return ColumnNames.Obra_cio
			End Get
		End Property

		Public ReadOnly Property NumOrca_cio() As String
			Get
				Return ColumnNames.NumOrca_cio
			End Get
		End Property

		Public ReadOnly Property Comp_cio() As String
			Get
				Return ColumnNames.Comp_cio
			End Get
		End Property

		Public ReadOnly Property Ins_cio() As String
			Get
				Return ColumnNames.Ins_cio
			End Get
		End Property

		Public ReadOnly Property Coef_cio() As String
			Get
				Return ColumnNames.Coef_cio
			End Get
		End Property

		Public ReadOnly Property TIns_cio() As String
			Get
				Return ColumnNames.TIns_cio
			End Get
		End Property

		Public ReadOnly Property Preco_cio() As String
			Get
				Return ColumnNames.Preco_cio
			End Get
		End Property

		Public ReadOnly Property Moeda_cio() As String
			Get
				Return ColumnNames.Moeda_cio
			End Get
		End Property

		Public ReadOnly Property DtCot_cio() As String
			Get
				Return ColumnNames.DtCot_cio
			End Get
		End Property

		Public ReadOnly Property Tipo_cio() As String
			Get
				Return ColumnNames.Tipo_cio
			End Get
		End Property

		Public ReadOnly Property Encargo_cio() As String
			Get
				Return ColumnNames.Encargo_cio
			End Get
		End Property

		Public ReadOnly Property CategGrupo_cio() As String
			Get
				Return ColumnNames.CategGrupo_cio
			End Get
		End Property

		Public ReadOnly Property CoefProd_cio() As String
			Get
				Return ColumnNames.CoefProd_cio
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cio() As String
			Get
				Return ColumnNames.CoefImProd_cio
			End Get
		End Property

		Public ReadOnly Property DMT_cio() As String
			Get
				Return ColumnNames.DMT_cio
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cio() As String
			Get
				Return ColumnNames.PrecoImProd_cio
			End Get
		End Property

		Public ReadOnly Property CivilPes_cio() As String
			Get
				Return ColumnNames.CivilPes_cio
			End Get
		End Property

		Public ReadOnly Property Anexos_cio() As String
			Get
				Return ColumnNames.Anexos_cio
			End Get
		End Property

		Public ReadOnly Property ProdEq_Cio() As String
			Get
				Return ColumnNames.ProdEq_Cio
			End Get
		End Property

		Public ReadOnly Property Num_cio() As String
			Get
				Return ColumnNames.Num_cio
			End Get
		End Property

	End Class


	' <summary>
	' Classe que representa o nome das colunas 
	' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Each value equals the Parameter name without "@", and GetPrimaryKeyFields uses the same
		''' strings. Renaming a column means changing these constants, the Parameter names and the
		''' key list together.
		''' </summary>
		Public Const Empresa_cio As String = "Empresa_cio"
		Public Const Obra_cio As String = "Obra_cio"
		Public Const NumOrca_cio As String = "NumOrca_cio"
		Public Const Comp_cio As String = "Comp_cio"
		Public Const Ins_cio As String = "Ins_cio"
		Public Const Coef_cio As String = "Coef_cio"
		Public Const TIns_cio As String = "TIns_cio"
		Public Const Preco_cio As String = "Preco_cio"
		Public Const Moeda_cio As String = "Moeda_cio"
		Public Const DtCot_cio As String = "DtCot_cio"
		Public Const Tipo_cio As String = "Tipo_cio"
		Public Const Encargo_cio As String = "Encargo_cio"
		Public Const CategGrupo_cio As String = "CategGrupo_cio"
		Public Const CoefProd_cio As String = "CoefProd_cio"
		Public Const CoefImProd_cio As String = "CoefImProd_cio"
		Public Const DMT_cio As String = "DMT_cio"
		Public Const PrecoImProd_cio As String = "PrecoImProd_cio"
		Public Const CivilPes_cio As String = "CivilPes_cio"
		Public Const Anexos_cio As String = "Anexos_cio"
		Public Const ProdEq_Cio As String = "ProdEq_Cio"
		Public Const Num_cio As String = "Num_cio"

	End Class


	''' <summary>
	''' Private holder of one Field slot per column. Its auto-implemented properties start as
	''' Nothing and are passed to getfield together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_cio As UAUADODB.Field
		Public Property Obra_cio As UAUADODB.Field
		Public Property NumOrca_cio As UAUADODB.Field
		Public Property Comp_cio As UAUADODB.Field
		Public Property Ins_cio As UAUADODB.Field
		Public Property Coef_cio As UAUADODB.Field
		Public Property TIns_cio As UAUADODB.Field
		Public Property Preco_cio As UAUADODB.Field
		Public Property Moeda_cio As UAUADODB.Field
		Public Property DtCot_cio As UAUADODB.Field
		Public Property Tipo_cio As UAUADODB.Field
		Public Property Encargo_cio As UAUADODB.Field
		Public Property CategGrupo_cio As UAUADODB.Field
		Public Property CoefProd_cio As UAUADODB.Field
		Public Property CoefImProd_cio As UAUADODB.Field
		Public Property DMT_cio As UAUADODB.Field
		Public Property PrecoImProd_cio As UAUADODB.Field
		Public Property CivilPes_cio As UAUADODB.Field
		Public Property Anexos_cio As UAUADODB.Field
		Public Property ProdEq_Cio As UAUADODB.Field
		Public Property Num_cio As UAUADODB.Field

	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause


		''' <summary>
		''' Keeps the entity whose Query receives the conditions. The nested tear-off reaches it
		''' through _clause._entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause and shares this clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read builds a new WhereParameter with Operand.Equal and adds it to the entity's
			''' Query, so reading a tear-off property twice adds two conditions. Use the tear-off
			''' when one column needs more than one condition, and Where.Empresa_cio when a single
			''' condition per column is enough.
			''' </summary>
			Public ReadOnly Property Empresa_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cio, Parameters.Empresa_cio, WhereParameter.Operand.Equal)
					' QuerySource is passed along with the condition, tagging it with the CInsOrca
					' table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cio, Parameters.Obra_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_cio, Parameters.NumOrca_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_cio, Parameters.Comp_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_cio, Parameters.Ins_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Coef_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Coef_cio, Parameters.Coef_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TIns_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TIns_cio, Parameters.TIns_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_cio, Parameters.Preco_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_cio, Parameters.Moeda_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCot_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCot_cio, Parameters.DtCot_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cio, Parameters.Tipo_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Encargo_cio, Parameters.Encargo_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategGrupo_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategGrupo_cio, Parameters.CategGrupo_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefProd_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefProd_cio, Parameters.CoefProd_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefImProd_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefImProd_cio, Parameters.CoefImProd_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DMT_cio, Parameters.DMT_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoImProd_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoImProd_cio, Parameters.PrecoImProd_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CivilPes_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CivilPes_cio, Parameters.CivilPes_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cio, Parameters.Anexos_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_Cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdEq_Cio, Parameters.ProdEq_Cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cio, Parameters.Num_cio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Link back to the owning clause, used to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class

       
		''' <summary>
		''' The first read registers a condition through TearOff and caches it; later reads return
		''' the same object. Setting up Where.Empresa_cio in two places therefore edits one
		''' condition.
		''' </summary>
		Public ReadOnly Property Empresa_cio() As WhereParameter 
			Get
				If _Empresa_cio_W Is Nothing Then
					_Empresa_cio_W = TearOff.Empresa_cio
				End If
				Return _Empresa_cio_W
			End Get
		End Property

		Public ReadOnly Property Obra_cio() As WhereParameter 
			Get
				If _Obra_cio_W Is Nothing Then
					_Obra_cio_W = TearOff.Obra_cio
				End If
				Return _Obra_cio_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_cio() As WhereParameter 
			Get
				If _NumOrca_cio_W Is Nothing Then
					_NumOrca_cio_W = TearOff.NumOrca_cio
				End If
				Return _NumOrca_cio_W
			End Get
		End Property

		Public ReadOnly Property Comp_cio() As WhereParameter 
			Get
				If _Comp_cio_W Is Nothing Then
					_Comp_cio_W = TearOff.Comp_cio
				End If
				Return _Comp_cio_W
			End Get
		End Property

		Public ReadOnly Property Ins_cio() As WhereParameter 
			Get
				If _Ins_cio_W Is Nothing Then
					_Ins_cio_W = TearOff.Ins_cio
				End If
				Return _Ins_cio_W
			End Get
		End Property

		Public ReadOnly Property Coef_cio() As WhereParameter 
			Get
				If _Coef_cio_W Is Nothing Then
					_Coef_cio_W = TearOff.Coef_cio
				End If
				Return _Coef_cio_W
			End Get
		End Property

		Public ReadOnly Property TIns_cio() As WhereParameter 
			Get
				If _TIns_cio_W Is Nothing Then
					_TIns_cio_W = TearOff.TIns_cio
				End If
				Return _TIns_cio_W
			End Get
		End Property

		Public ReadOnly Property Preco_cio() As WhereParameter 
			Get
				If _Preco_cio_W Is Nothing Then
					_Preco_cio_W = TearOff.Preco_cio
				End If
				Return _Preco_cio_W
			End Get
		End Property

		Public ReadOnly Property Moeda_cio() As WhereParameter 
			Get
				If _Moeda_cio_W Is Nothing Then
					_Moeda_cio_W = TearOff.Moeda_cio
				End If
				Return _Moeda_cio_W
			End Get
		End Property

		Public ReadOnly Property DtCot_cio() As WhereParameter 
			Get
				If _DtCot_cio_W Is Nothing Then
					_DtCot_cio_W = TearOff.DtCot_cio
				End If
				Return _DtCot_cio_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cio() As WhereParameter 
			Get
				If _Tipo_cio_W Is Nothing Then
					_Tipo_cio_W = TearOff.Tipo_cio
				End If
				Return _Tipo_cio_W
			End Get
		End Property

		Public ReadOnly Property Encargo_cio() As WhereParameter 
			Get
				If _Encargo_cio_W Is Nothing Then
					_Encargo_cio_W = TearOff.Encargo_cio
				End If
				Return _Encargo_cio_W
			End Get
		End Property

		Public ReadOnly Property CategGrupo_cio() As WhereParameter 
			Get
				If _CategGrupo_cio_W Is Nothing Then
					_CategGrupo_cio_W = TearOff.CategGrupo_cio
				End If
				Return _CategGrupo_cio_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_cio() As WhereParameter 
			Get
				If _CoefProd_cio_W Is Nothing Then
					_CoefProd_cio_W = TearOff.CoefProd_cio
				End If
				Return _CoefProd_cio_W
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cio() As WhereParameter 
			Get
				If _CoefImProd_cio_W Is Nothing Then
					_CoefImProd_cio_W = TearOff.CoefImProd_cio
				End If
				Return _CoefImProd_cio_W
			End Get
		End Property

		Public ReadOnly Property DMT_cio() As WhereParameter 
			Get
				If _DMT_cio_W Is Nothing Then
					_DMT_cio_W = TearOff.DMT_cio
				End If
				Return _DMT_cio_W
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cio() As WhereParameter 
			Get
				If _PrecoImProd_cio_W Is Nothing Then
					_PrecoImProd_cio_W = TearOff.PrecoImProd_cio
				End If
				Return _PrecoImProd_cio_W
			End Get
		End Property

		Public ReadOnly Property CivilPes_cio() As WhereParameter 
			Get
				If _CivilPes_cio_W Is Nothing Then
					_CivilPes_cio_W = TearOff.CivilPes_cio
				End If
				Return _CivilPes_cio_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cio() As WhereParameter 
			Get
				If _Anexos_cio_W Is Nothing Then
					_Anexos_cio_W = TearOff.Anexos_cio
				End If
				Return _Anexos_cio_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_Cio() As WhereParameter 
			Get
				If _ProdEq_Cio_W Is Nothing Then
					_ProdEq_Cio_W = TearOff.ProdEq_Cio
				End If
				Return _ProdEq_Cio_W
			End Get
		End Property

		Public ReadOnly Property Num_cio() As WhereParameter 
			Get
				If _Num_cio_W Is Nothing Then
					_Num_cio_W = TearOff.Num_cio
				End If
				Return _Num_cio_W
			End Get
		End Property

		''' <summary>
		''' Caches behind the properties above. WhereClauseReset sets all of them back to Nothing.
		''' </summary>
		Private _Empresa_cio_W As WhereParameter = Nothing
		Private _Obra_cio_W As WhereParameter = Nothing
		Private _NumOrca_cio_W As WhereParameter = Nothing
		Private _Comp_cio_W As WhereParameter = Nothing
		Private _Ins_cio_W As WhereParameter = Nothing
		Private _Coef_cio_W As WhereParameter = Nothing
		Private _TIns_cio_W As WhereParameter = Nothing
		Private _Preco_cio_W As WhereParameter = Nothing
		Private _Moeda_cio_W As WhereParameter = Nothing
		Private _DtCot_cio_W As WhereParameter = Nothing
		Private _Tipo_cio_W As WhereParameter = Nothing
		Private _Encargo_cio_W As WhereParameter = Nothing
		Private _CategGrupo_cio_W As WhereParameter = Nothing
		Private _CoefProd_cio_W As WhereParameter = Nothing
		Private _CoefImProd_cio_W As WhereParameter = Nothing
		Private _DMT_cio_W As WhereParameter = Nothing
		Private _PrecoImProd_cio_W As WhereParameter = Nothing
		Private _CivilPes_cio_W As WhereParameter = Nothing
		Private _Anexos_cio_W As WhereParameter = Nothing
		Private _ProdEq_Cio_W As WhereParameter = Nothing
		Private _Num_cio_W As WhereParameter = Nothing


		''' <summary>
		''' Clears all 21 cached conditions, then calls FlushWhereParameters on the Query. Both
		''' halves are needed: clearing only the caches would leave the old conditions in the Query,
		''' and flushing only would leave these properties returning conditions the Query no longer
		''' holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_cio_W = Nothing
		_Obra_cio_W = Nothing
		_NumOrca_cio_W = Nothing
		_Comp_cio_W = Nothing
		_Ins_cio_W = Nothing
		_Coef_cio_W = Nothing
		_TIns_cio_W = Nothing
		_Preco_cio_W = Nothing
		_Moeda_cio_W = Nothing
		_DtCot_cio_W = Nothing
		_Tipo_cio_W = Nothing
		_Encargo_cio_W = Nothing
		_CategGrupo_cio_W = Nothing
		_CoefProd_cio_W = Nothing
		_CoefImProd_cio_W = Nothing
		_DMT_cio_W = Nothing
		_PrecoImProd_cio_W = Nothing
		_CivilPes_cio_W = Nothing
		_Anexos_cio_W = Nothing
		_ProdEq_Cio_W = Nothing
		_Num_cio_W = Nothing
			' Runs after the caches are cleared, so the next property read creates and registers a
			' fresh condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Same layout as WhereClause, but for aggregate parameters. The entity is kept for its
		''' Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per AggregateClause and shares this clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Each read creates an AggregateParameter for the column and adds it to the Query.
			''' Unlike the where tear-off, no table tag is passed.
			''' </summary>
			Public ReadOnly Property Empresa_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cio, Parameters.Empresa_cio)
					' Repeated reads of this tear-off property add repeated aggregates. The cached
					' properties of AggregateClause avoid that.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cio, Parameters.Obra_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_cio, Parameters.NumOrca_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_cio, Parameters.Comp_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_cio, Parameters.Ins_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Coef_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Coef_cio, Parameters.Coef_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TIns_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TIns_cio, Parameters.TIns_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_cio, Parameters.Preco_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_cio, Parameters.Moeda_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCot_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCot_cio, Parameters.DtCot_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cio, Parameters.Tipo_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Encargo_cio, Parameters.Encargo_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategGrupo_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategGrupo_cio, Parameters.CategGrupo_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefProd_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefProd_cio, Parameters.CoefProd_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefImProd_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefImProd_cio, Parameters.CoefImProd_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DMT_cio, Parameters.DMT_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoImProd_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoImProd_cio, Parameters.PrecoImProd_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CivilPes_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CivilPes_cio, Parameters.CivilPes_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cio, Parameters.Anexos_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_Cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdEq_Cio, Parameters.ProdEq_Cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cio() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cio, Parameters.Num_cio)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

       
		''' <summary>
		''' Cached like the where properties, so this path yields one aggregate per column until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_cio() As AggregateParameter 
			Get
				If _Empresa_cio_W Is Nothing Then
					_Empresa_cio_W = TearOff.Empresa_cio
				End If
				Return _Empresa_cio_W
			End Get
		End Property

		Public ReadOnly Property Obra_cio() As AggregateParameter 
			Get
				If _Obra_cio_W Is Nothing Then
					_Obra_cio_W = TearOff.Obra_cio
				End If
				Return _Obra_cio_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_cio() As AggregateParameter 
			Get
				If _NumOrca_cio_W Is Nothing Then
					_NumOrca_cio_W = TearOff.NumOrca_cio
				End If
				Return _NumOrca_cio_W
			End Get
		End Property

		Public ReadOnly Property Comp_cio() As AggregateParameter 
			Get
				If _Comp_cio_W Is Nothing Then
					_Comp_cio_W = TearOff.Comp_cio
				End If
				Return _Comp_cio_W
			End Get
		End Property

		Public ReadOnly Property Ins_cio() As AggregateParameter 
			Get
				If _Ins_cio_W Is Nothing Then
					_Ins_cio_W = TearOff.Ins_cio
				End If
				Return _Ins_cio_W
			End Get
		End Property

		Public ReadOnly Property Coef_cio() As AggregateParameter 
			Get
				If _Coef_cio_W Is Nothing Then
					_Coef_cio_W = TearOff.Coef_cio
				End If
				Return _Coef_cio_W
			End Get
		End Property

		Public ReadOnly Property TIns_cio() As AggregateParameter 
			Get
				If _TIns_cio_W Is Nothing Then
					_TIns_cio_W = TearOff.TIns_cio
				End If
				Return _TIns_cio_W
			End Get
		End Property

		Public ReadOnly Property Preco_cio() As AggregateParameter 
			Get
				If _Preco_cio_W Is Nothing Then
					_Preco_cio_W = TearOff.Preco_cio
				End If
				Return _Preco_cio_W
			End Get
		End Property

		Public ReadOnly Property Moeda_cio() As AggregateParameter 
			Get
				If _Moeda_cio_W Is Nothing Then
					_Moeda_cio_W = TearOff.Moeda_cio
				End If
				Return _Moeda_cio_W
			End Get
		End Property

		Public ReadOnly Property DtCot_cio() As AggregateParameter 
			Get
				If _DtCot_cio_W Is Nothing Then
					_DtCot_cio_W = TearOff.DtCot_cio
				End If
				Return _DtCot_cio_W
			End Get
		End Property

		Public ReadOnly Property Tipo_cio() As AggregateParameter 
			Get
				If _Tipo_cio_W Is Nothing Then
					_Tipo_cio_W = TearOff.Tipo_cio
				End If
				Return _Tipo_cio_W
			End Get
		End Property

		Public ReadOnly Property Encargo_cio() As AggregateParameter 
			Get
				If _Encargo_cio_W Is Nothing Then
					_Encargo_cio_W = TearOff.Encargo_cio
				End If
				Return _Encargo_cio_W
			End Get
		End Property

		Public ReadOnly Property CategGrupo_cio() As AggregateParameter 
			Get
				If _CategGrupo_cio_W Is Nothing Then
					_CategGrupo_cio_W = TearOff.CategGrupo_cio
				End If
				Return _CategGrupo_cio_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_cio() As AggregateParameter 
			Get
				If _CoefProd_cio_W Is Nothing Then
					_CoefProd_cio_W = TearOff.CoefProd_cio
				End If
				Return _CoefProd_cio_W
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cio() As AggregateParameter 
			Get
				If _CoefImProd_cio_W Is Nothing Then
					_CoefImProd_cio_W = TearOff.CoefImProd_cio
				End If
				Return _CoefImProd_cio_W
			End Get
		End Property

		Public ReadOnly Property DMT_cio() As AggregateParameter 
			Get
				If _DMT_cio_W Is Nothing Then
					_DMT_cio_W = TearOff.DMT_cio
				End If
				Return _DMT_cio_W
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cio() As AggregateParameter 
			Get
				If _PrecoImProd_cio_W Is Nothing Then
					_PrecoImProd_cio_W = TearOff.PrecoImProd_cio
				End If
				Return _PrecoImProd_cio_W
			End Get
		End Property

		Public ReadOnly Property CivilPes_cio() As AggregateParameter 
			Get
				If _CivilPes_cio_W Is Nothing Then
					_CivilPes_cio_W = TearOff.CivilPes_cio
				End If
				Return _CivilPes_cio_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cio() As AggregateParameter 
			Get
				If _Anexos_cio_W Is Nothing Then
					_Anexos_cio_W = TearOff.Anexos_cio
				End If
				Return _Anexos_cio_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_Cio() As AggregateParameter 
			Get
				If _ProdEq_Cio_W Is Nothing Then
					_ProdEq_Cio_W = TearOff.ProdEq_Cio
				End If
				Return _ProdEq_Cio_W
			End Get
		End Property

		Public ReadOnly Property Num_cio() As AggregateParameter 
			Get
				If _Num_cio_W Is Nothing Then
					_Num_cio_W = TearOff.Num_cio
				End If
				Return _Num_cio_W
			End Get
		End Property

		Private _Empresa_cio_W As AggregateParameter = Nothing
		Private _Obra_cio_W As AggregateParameter = Nothing
		Private _NumOrca_cio_W As AggregateParameter = Nothing
		Private _Comp_cio_W As AggregateParameter = Nothing
		Private _Ins_cio_W As AggregateParameter = Nothing
		Private _Coef_cio_W As AggregateParameter = Nothing
		Private _TIns_cio_W As AggregateParameter = Nothing
		Private _Preco_cio_W As AggregateParameter = Nothing
		Private _Moeda_cio_W As AggregateParameter = Nothing
		Private _DtCot_cio_W As AggregateParameter = Nothing
		Private _Tipo_cio_W As AggregateParameter = Nothing
		Private _Encargo_cio_W As AggregateParameter = Nothing
		Private _CategGrupo_cio_W As AggregateParameter = Nothing
		Private _CoefProd_cio_W As AggregateParameter = Nothing
		Private _CoefImProd_cio_W As AggregateParameter = Nothing
		Private _DMT_cio_W As AggregateParameter = Nothing
		Private _PrecoImProd_cio_W As AggregateParameter = Nothing
		Private _CivilPes_cio_W As AggregateParameter = Nothing
		Private _Anexos_cio_W As AggregateParameter = Nothing
		Private _ProdEq_Cio_W As AggregateParameter = Nothing
		Private _Num_cio_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears all 21 cached aggregates, then flushes them from the Query, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_cio_W = Nothing
		_Obra_cio_W = Nothing
		_NumOrca_cio_W = Nothing
		_Comp_cio_W = Nothing
		_Ins_cio_W = Nothing
		_Coef_cio_W = Nothing
		_TIns_cio_W = Nothing
		_Preco_cio_W = Nothing
		_Moeda_cio_W = Nothing
		_DtCot_cio_W = Nothing
		_Tipo_cio_W = Nothing
		_Encargo_cio_W = Nothing
		_CategGrupo_cio_W = Nothing
		_CoefProd_cio_W = Nothing
		_CoefImProd_cio_W = Nothing
		_DMT_cio_W = Nothing
		_PrecoImProd_cio_W = Nothing
		_CivilPes_cio_W = Nothing
		_Anexos_cio_W = Nothing
		_ProdEq_Cio_W = Nothing
		_Num_cio_W = Nothing
			' Runs after the caches are cleared, so the next property read registers a new
			' aggregate.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Wraps an existing JoinParameter. JoinsProxy creates one of these wrappers on each
		''' indexed read.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is created once per JoinClause and works on the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Looks for a condition stored under the bare column name "Empresa_cio". When one
			''' exists it is reused; otherwise a new one with Operand.Equal is created and added to
			''' the JoinParameter. This lookup is the difference from the where tear-off, which adds
			''' a new condition on every read.
			''' </summary>
			Public ReadOnly Property Empresa_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_cio") Then
						where = Me._clause.JoinConditions.Item("Empresa_cio")
					Else
						' The last argument tags the condition with the table name "CInsOrca". The
						' other arguments are fixed: an empty string, Equal, False and Nothing.
						where = New JoinCondition("Empresa_cio", Parameters.Empresa_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_cio") Then
						where = Me._clause.JoinConditions.Item("Obra_cio")
					Else
						where = New JoinCondition("Obra_cio", Parameters.Obra_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumOrca_cio") Then
						where = Me._clause.JoinConditions.Item("NumOrca_cio")
					Else
						where = New JoinCondition("NumOrca_cio", Parameters.NumOrca_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Comp_cio") Then
						where = Me._clause.JoinConditions.Item("Comp_cio")
					Else
						where = New JoinCondition("Comp_cio", Parameters.Comp_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Ins_cio") Then
						where = Me._clause.JoinConditions.Item("Ins_cio")
					Else
						where = New JoinCondition("Ins_cio", Parameters.Ins_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Coef_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Coef_cio") Then
						where = Me._clause.JoinConditions.Item("Coef_cio")
					Else
						where = New JoinCondition("Coef_cio", Parameters.Coef_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TIns_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TIns_cio") Then
						where = Me._clause.JoinConditions.Item("TIns_cio")
					Else
						where = New JoinCondition("TIns_cio", Parameters.TIns_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Preco_cio") Then
						where = Me._clause.JoinConditions.Item("Preco_cio")
					Else
						where = New JoinCondition("Preco_cio", Parameters.Preco_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Moeda_cio") Then
						where = Me._clause.JoinConditions.Item("Moeda_cio")
					Else
						where = New JoinCondition("Moeda_cio", Parameters.Moeda_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCot_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DtCot_cio") Then
						where = Me._clause.JoinConditions.Item("DtCot_cio")
					Else
						where = New JoinCondition("DtCot_cio", Parameters.DtCot_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_cio") Then
						where = Me._clause.JoinConditions.Item("Tipo_cio")
					Else
						where = New JoinCondition("Tipo_cio", Parameters.Tipo_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Encargo_cio") Then
						where = Me._clause.JoinConditions.Item("Encargo_cio")
					Else
						where = New JoinCondition("Encargo_cio", Parameters.Encargo_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CategGrupo_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CategGrupo_cio") Then
						where = Me._clause.JoinConditions.Item("CategGrupo_cio")
					Else
						where = New JoinCondition("CategGrupo_cio", Parameters.CategGrupo_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefProd_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CoefProd_cio") Then
						where = Me._clause.JoinConditions.Item("CoefProd_cio")
					Else
						where = New JoinCondition("CoefProd_cio", Parameters.CoefProd_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefImProd_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CoefImProd_cio") Then
						where = Me._clause.JoinConditions.Item("CoefImProd_cio")
					Else
						where = New JoinCondition("CoefImProd_cio", Parameters.CoefImProd_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DMT_cio") Then
						where = Me._clause.JoinConditions.Item("DMT_cio")
					Else
						where = New JoinCondition("DMT_cio", Parameters.DMT_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoImProd_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PrecoImProd_cio") Then
						where = Me._clause.JoinConditions.Item("PrecoImProd_cio")
					Else
						where = New JoinCondition("PrecoImProd_cio", Parameters.PrecoImProd_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CivilPes_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CivilPes_cio") Then
						where = Me._clause.JoinConditions.Item("CivilPes_cio")
					Else
						where = New JoinCondition("CivilPes_cio", Parameters.CivilPes_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexos_cio") Then
						where = Me._clause.JoinConditions.Item("Anexos_cio")
					Else
						where = New JoinCondition("Anexos_cio", Parameters.Anexos_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdEq_Cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ProdEq_Cio") Then
						where = Me._clause.JoinConditions.Item("ProdEq_Cio")
					Else
						where = New JoinCondition("ProdEq_Cio", Parameters.ProdEq_Cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cio() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_cio") Then
						where = Me._clause.JoinConditions.Item("Num_cio")
					Else
						where = New JoinCondition("Num_cio", Parameters.Num_cio,"",WhereParameter.Operand.Equal,false, Nothing, "CInsOrca")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary the lookups above search.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Passes ColumnName unchanged to the JoinParameter's list of result columns from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		''' <summary>
		''' Delegates to ClearResultColumnFromJoinedTable on the same JoinParameter that
		''' AddResultColumn fills.
		''' </summary>
		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the conditions on the shared JoinParameter, so it also empties what the
		''' tear-off properties found before. The cached _J fields here are also cleared.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_cio_J = Nothing
			Me._Obra_cio_J = Nothing
			Me._NumOrca_cio_J = Nothing
			Me._Comp_cio_J = Nothing
			Me._Ins_cio_J = Nothing
			Me._Coef_cio_J = Nothing
			Me._TIns_cio_J = Nothing
			Me._Preco_cio_J = Nothing
			Me._Moeda_cio_J = Nothing
			Me._DtCot_cio_J = Nothing
			Me._Tipo_cio_J = Nothing
			Me._Encargo_cio_J = Nothing
			Me._CategGrupo_cio_J = Nothing
			Me._CoefProd_cio_J = Nothing
			Me._CoefImProd_cio_J = Nothing
			Me._DMT_cio_J = Nothing
			Me._PrecoImProd_cio_J = Nothing
			Me._CivilPes_cio_J = Nothing
			Me._Anexos_cio_J = Nothing
			Me._ProdEq_Cio_J = Nothing
			Me._Num_cio_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition whose key is built from ColumnParameter's name, optionally
		''' qualified by another joined table's alias. It returns the stored condition, so the
		''' caller can configure it further.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim column As String

			If FromJoinClause is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: a FromJoinClause whose JoinedAlias is "T1" with Parameters.Obra_cio
				' gives the key "[T1].[Obra_cio]". With Nothing the key is just "Obra_cio", the
				' same key the Obra_cio tear-off looks up.
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' When the key already exists, the stored condition is returned as is and the Operand
			' argument is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey(column) Then
				jc = Me._joinparameter.JoinConditions(column)
			Else
				' The last argument is Nothing here, whereas the tear-off properties pass
				' "CInsOrca".
				jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function
		
		''' <summary>
		''' Per-wrapper caches behind the column properties below. ClearJoinConditions resets them
		''' together with the shared conditions.
		''' </summary>
		Dim _Empresa_cio_J As JoinCondition = Nothing
		Dim _Obra_cio_J As JoinCondition = Nothing
		Dim _NumOrca_cio_J As JoinCondition = Nothing
		Dim _Comp_cio_J As JoinCondition = Nothing
		Dim _Ins_cio_J As JoinCondition = Nothing
		Dim _Coef_cio_J As JoinCondition = Nothing
		Dim _TIns_cio_J As JoinCondition = Nothing
		Dim _Preco_cio_J As JoinCondition = Nothing
		Dim _Moeda_cio_J As JoinCondition = Nothing
		Dim _DtCot_cio_J As JoinCondition = Nothing
		Dim _Tipo_cio_J As JoinCondition = Nothing
		Dim _Encargo_cio_J As JoinCondition = Nothing
		Dim _CategGrupo_cio_J As JoinCondition = Nothing
		Dim _CoefProd_cio_J As JoinCondition = Nothing
		Dim _CoefImProd_cio_J As JoinCondition = Nothing
		Dim _DMT_cio_J As JoinCondition = Nothing
		Dim _PrecoImProd_cio_J As JoinCondition = Nothing
		Dim _CivilPes_cio_J As JoinCondition = Nothing
		Dim _Anexos_cio_J As JoinCondition = Nothing
		Dim _ProdEq_Cio_J As JoinCondition = Nothing
		Dim _Num_cio_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped JoinParameter, which holds the conditions, result columns and alias. Two
		''' wrappers over the same parameter therefore see the same state.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Cached per JoinClause. Because JoinsProxy creates a new wrapper on each read, a second
		''' read through Joins("alias") starts with an empty cache, but the tear-off lookup still
		''' finds the stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_cio() As JoinCondition
			Get
				If _Empresa_cio_J Is Nothing Then
					_Empresa_cio_J = TearOff.Empresa_cio
				End If
				Return _Empresa_cio_J
			End Get
		End Property

		Public ReadOnly Property Obra_cio() As JoinCondition
			Get
				If _Obra_cio_J Is Nothing Then
					_Obra_cio_J = TearOff.Obra_cio
				End If
				Return _Obra_cio_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_cio() As JoinCondition
			Get
				If _NumOrca_cio_J Is Nothing Then
					_NumOrca_cio_J = TearOff.NumOrca_cio
				End If
				Return _NumOrca_cio_J
			End Get
		End Property

		Public ReadOnly Property Comp_cio() As JoinCondition
			Get
				If _Comp_cio_J Is Nothing Then
					_Comp_cio_J = TearOff.Comp_cio
				End If
				Return _Comp_cio_J
			End Get
		End Property

		Public ReadOnly Property Ins_cio() As JoinCondition
			Get
				If _Ins_cio_J Is Nothing Then
					_Ins_cio_J = TearOff.Ins_cio
				End If
				Return _Ins_cio_J
			End Get
		End Property

		Public ReadOnly Property Coef_cio() As JoinCondition
			Get
				If _Coef_cio_J Is Nothing Then
					_Coef_cio_J = TearOff.Coef_cio
				End If
				Return _Coef_cio_J
			End Get
		End Property

		Public ReadOnly Property TIns_cio() As JoinCondition
			Get
				If _TIns_cio_J Is Nothing Then
					_TIns_cio_J = TearOff.TIns_cio
				End If
				Return _TIns_cio_J
			End Get
		End Property

		Public ReadOnly Property Preco_cio() As JoinCondition
			Get
				If _Preco_cio_J Is Nothing Then
					_Preco_cio_J = TearOff.Preco_cio
				End If
				Return _Preco_cio_J
			End Get
		End Property

		Public ReadOnly Property Moeda_cio() As JoinCondition
			Get
				If _Moeda_cio_J Is Nothing Then
					_Moeda_cio_J = TearOff.Moeda_cio
				End If
				Return _Moeda_cio_J
			End Get
		End Property

		Public ReadOnly Property DtCot_cio() As JoinCondition
			Get
				If _DtCot_cio_J Is Nothing Then
					_DtCot_cio_J = TearOff.DtCot_cio
				End If
				Return _DtCot_cio_J
			End Get
		End Property

		Public ReadOnly Property Tipo_cio() As JoinCondition
			Get
				If _Tipo_cio_J Is Nothing Then
					_Tipo_cio_J = TearOff.Tipo_cio
				End If
				Return _Tipo_cio_J
			End Get
		End Property

		Public ReadOnly Property Encargo_cio() As JoinCondition
			Get
				If _Encargo_cio_J Is Nothing Then
					_Encargo_cio_J = TearOff.Encargo_cio
				End If
				Return _Encargo_cio_J
			End Get
		End Property

		Public ReadOnly Property CategGrupo_cio() As JoinCondition
			Get
				If _CategGrupo_cio_J Is Nothing Then
					_CategGrupo_cio_J = TearOff.CategGrupo_cio
				End If
				Return _CategGrupo_cio_J
			End Get
		End Property

		Public ReadOnly Property CoefProd_cio() As JoinCondition
			Get
				If _CoefProd_cio_J Is Nothing Then
					_CoefProd_cio_J = TearOff.CoefProd_cio
				End If
				Return _CoefProd_cio_J
			End Get
		End Property

		Public ReadOnly Property CoefImProd_cio() As JoinCondition
			Get
				If _CoefImProd_cio_J Is Nothing Then
					_CoefImProd_cio_J = TearOff.CoefImProd_cio
				End If
				Return _CoefImProd_cio_J
			End Get
		End Property

		Public ReadOnly Property DMT_cio() As JoinCondition
			Get
				If _DMT_cio_J Is Nothing Then
					_DMT_cio_J = TearOff.DMT_cio
				End If
				Return _DMT_cio_J
			End Get
		End Property

		Public ReadOnly Property PrecoImProd_cio() As JoinCondition
			Get
				If _PrecoImProd_cio_J Is Nothing Then
					_PrecoImProd_cio_J = TearOff.PrecoImProd_cio
				End If
				Return _PrecoImProd_cio_J
			End Get
		End Property

		Public ReadOnly Property CivilPes_cio() As JoinCondition
			Get
				If _CivilPes_cio_J Is Nothing Then
					_CivilPes_cio_J = TearOff.CivilPes_cio
				End If
				Return _CivilPes_cio_J
			End Get
		End Property

		Public ReadOnly Property Anexos_cio() As JoinCondition
			Get
				If _Anexos_cio_J Is Nothing Then
					_Anexos_cio_J = TearOff.Anexos_cio
				End If
				Return _Anexos_cio_J
			End Get
		End Property

		Public ReadOnly Property ProdEq_Cio() As JoinCondition
			Get
				If _ProdEq_Cio_J Is Nothing Then
					_ProdEq_Cio_J = TearOff.ProdEq_Cio
				End If
				Return _ProdEq_Cio_J
			End Get
		End Property

		Public ReadOnly Property Num_cio() As JoinCondition
			Get
				If _Num_cio_J Is Nothing Then
					_Num_cio_J = TearOff.Num_cio
				End If
				Return _Num_cio_J
			End Get
		End Property

	End Class

	''' <summary>
	''' Typed view of ListJoinsParameter, registered on the Query by the Joins property. Indexing it
	''' by alias wraps the stored JoinParameter in this table's JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits ListJoinsParameter


		''' <summary>
		''' Returns Nothing when the alias is not in the list, so check the result before chaining
		''' column properties.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim where As JoinClause
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is created on each read, so the _J caches of an earlier
					' wrapper are not shared. Conditions still persist because they live on the
					' underlying JoinParameter.
					where = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					where = Nothing
				End If
				Return where
			End Get
		End Property

	End Class
	''' <summary>
	''' Single validation entry used by AddNew, Insert and Alter. It delegates to
	''' ValidaDadosNotNull, which holds the checks.
	''' </summary>
	Private Sub ValidaDados(ByVal objCInsOrcaInfo As CInsOrcaInfo)

		Try
			ValidaDadosNotNull(objCInsOrcaInfo)

		Catch ex As Exception
			' Throw without an argument rethrows ex with its original stack trace. The Try block
			' adds no handling of its own.
			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Comp_cio As String, ByVal Empresa_cio As Short, ByVal Ins_cio As String, ByVal NumOrca_cio As Integer, ByVal Obra_cio As String)

	End Sub

	''' <summary>
	''' Checks that the three string key columns are not Nothing. An empty string passes, because
	''' only Nothing is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCInsOrcaInfo As CInsOrcaInfo)

		Dim strNotNull As String = ""
	   
		Try
			' Example: with Obra_cio and Ins_cio both Nothing, strNotNull becomes
			' "Obra_cio,Ins_cio," with the trailing comma kept, and that text is the exception's
			' second argument.
			If objCInsOrcaInfo.Obra_cio Is Nothing Then
				strNotNull &= "Obra_cio,"
			End If  
			If objCInsOrcaInfo.Comp_cio Is Nothing Then
				strNotNull &= "Comp_cio,"
			End If  
			If objCInsOrcaInfo.Ins_cio Is Nothing Then
				strNotNull &= "Ins_cio,"
			End If  
		   
			' All three checks run before throwing, so one exception names each missing field at
			' once.
			If strNotNull <> ""	Then  
				Throw New ExceptionValoresInvalidos("",strNotNull)
			End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies an Info object into the loaded set, either as a new row or over the row already
	''' loaded with the same key. Nothing is sent to the database here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCInsOrcaInfo As CInsOrcaInfo)

		Try
			Me.ValidaDados(objCInsOrcaInfo)

			' The key lookup is done only when rows are loaded. With RowCount 0 a row is added
			' directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCInsOrcaInfo)

				' An EOF after FindByPrimaryKey is treated as not found, so a new row is added.
				' Otherwise the cursor is left on the matching row and the assignments below
				' overwrite it, so two calls with the same key edit one row.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
			  
				End If
			Else
				MyBase.AddNew()	
			End If
		  
			' The five key columns are copied unconditionally. Num_cio is not copied, leaving the
			' identity to the database.
			Me.Empresa_cio = objCInsOrcaInfo.Empresa_cio
			Me.Obra_cio = objCInsOrcaInfo.Obra_cio
			Me.NumOrca_cio = objCInsOrcaInfo.NumOrca_cio
			Me.Comp_cio = objCInsOrcaInfo.Comp_cio
			Me.Ins_cio = objCInsOrcaInfo.Ins_cio
	
			' A NULL in the Info object becomes SetColumnNull on this row rather than a default
			' value. GetInfoData reverses this by skipping NULL columns.
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.Coef_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.Coef_cio)
			Else
				Me.Coef_cio = objCInsOrcaInfo.Coef_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.TIns_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.TIns_cio)
			Else
				Me.TIns_cio = objCInsOrcaInfo.TIns_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.Preco_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.Preco_cio)
			Else
				Me.Preco_cio = objCInsOrcaInfo.Preco_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.Moeda_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.Moeda_cio)
			Else
				Me.Moeda_cio = objCInsOrcaInfo.Moeda_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.DtCot_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.DtCot_cio)
			Else
				Me.DtCot_cio = objCInsOrcaInfo.DtCot_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.Tipo_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.Tipo_cio)
			Else
				Me.Tipo_cio = objCInsOrcaInfo.Tipo_cio
			End If
			' Encargo_cio is copied without a null check, just like the key columns.
			Me.Encargo_cio = objCInsOrcaInfo.Encargo_cio
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.CategGrupo_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.CategGrupo_cio)
			Else
				Me.CategGrupo_cio = objCInsOrcaInfo.CategGrupo_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.CoefProd_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.CoefProd_cio)
			Else
				Me.CoefProd_cio = objCInsOrcaInfo.CoefProd_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.CoefImProd_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.CoefImProd_cio)
			Else
				Me.CoefImProd_cio = objCInsOrcaInfo.CoefImProd_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.DMT_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.DMT_cio)
			Else
				Me.DMT_cio = objCInsOrcaInfo.DMT_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.PrecoImProd_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.PrecoImProd_cio)
			Else
				Me.PrecoImProd_cio = objCInsOrcaInfo.PrecoImProd_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.CivilPes_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.CivilPes_cio)
			Else
				Me.CivilPes_cio = objCInsOrcaInfo.CivilPes_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.Anexos_cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.Anexos_cio)
			Else
				Me.Anexos_cio = objCInsOrcaInfo.Anexos_cio
			End If
	
			If objCInsOrcaInfo.IsColumnNull(objCInsOrcaInfo.ColumnNames.ProdEq_Cio) Then
				Me.SetColumnNull(objCInsOrcaInfo.ColumnNames.ProdEq_Cio)
			Else
				Me.ProdEq_Cio = objCInsOrcaInfo.ProdEq_Cio
			End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' ValidaDados runs first, so a missing Obra_cio, Comp_cio or Ins_cio throws before any
	''' database work.
	''' </summary>
	Public Overloads Function Insert(ByVal objCInsOrcaInfo As CInsOrcaInfo) As Integer

		Try
			Me.ValidaDados(objCInsOrcaInfo)

			MyBase.Insert(objCInsOrcaInfo)

			' Returns Num_cio as objCInsOrcaInfo holds it after MyBase.Insert. GetInsertCommand's
			' statement reads the new identity into its output Num_cio parameter through
			' SCOPE_IDENTITY().
			Return objCInsOrcaInfo.Num_cio

		Catch ex As Exception
			Throw

		End Try

	End Function

	''' <summary>
	''' Applies the same required-string check as Insert before the base update. GetUpdateCommand is
	''' the override in this class that supplies update text with the full parameter list.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCInsOrcaInfo As CInsOrcaInfo)

		Try
			Me.ValidaDados(objCInsOrcaInfo)

			MyBase.Alter(objCInsOrcaInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	Public Overloads Sub Delete(ByVal Comp_cio As String, ByVal Empresa_cio As Short, ByVal Ins_cio As String, ByVal NumOrca_cio As Integer, ByVal Obra_cio As String)

		Try
			Me.ValidaDELETE(Comp_cio, Empresa_cio, Ins_cio, NumOrca_cio, Obra_cio)

			' Only the five key fields are set; the other fields of this object keep their
			' defaults.
			Dim objCInsOrcaInfo As New CInsOrcaInfo

			objCInsOrcaInfo.Comp_cio = Comp_cio
			objCInsOrcaInfo.Empresa_cio = Empresa_cio
			objCInsOrcaInfo.Ins_cio = Ins_cio
			objCInsOrcaInfo.NumOrca_cio = NumOrca_cio
			objCInsOrcaInfo.Obra_cio = Obra_cio

			' Defers to the Info overload, so both Delete forms share one sequence.
			Me.Delete(objCInsOrcaInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objCInsOrcaInfo As CInsOrcaInfo)

		Dim objCInsOrca As New CInsOrca

		Try
			Me.ValidaDELETE(objCInsOrcaInfo.Comp_cio, objCInsOrcaInfo.Empresa_cio, objCInsOrcaInfo.Ins_cio, objCInsOrcaInfo.NumOrca_cio, objCInsOrcaInfo.Obra_cio)

			' The database delete runs first. The loaded set is only adjusted after it returns
			' without throwing.
			MyBase.Delete(objCInsOrcaInfo)

			' The loaded set is touched only when it has rows. With RowCount 0, only the database
			' delete is done.
			If Me.RowCount <> 0 Then
				' Position and filter are saved before the key lookup and restored by
				' RestaurarPosicaoFiltro afterwards. If the lookup or removal throws, the Catch
				' rethrows before the restore runs.
				Me.ArmazenarPosicaoEFiltro()
			  
				' A fresh object carrying only the five key values is passed to FindByPrimaryKey.
				Dim objCInsOrcaInfoPK As New CInsOrcaInfo

				objCInsOrcaInfoPK.Comp_cio = objCInsOrcaInfo.Comp_cio
				objCInsOrcaInfoPK.Empresa_cio = objCInsOrcaInfo.Empresa_cio
				objCInsOrcaInfoPK.Ins_cio = objCInsOrcaInfo.Ins_cio
				objCInsOrcaInfoPK.NumOrca_cio = objCInsOrcaInfo.NumOrca_cio
				objCInsOrcaInfoPK.Obra_cio = objCInsOrcaInfo.Obra_cio
				Me.FindByPrimaryKey(objCInsOrcaInfoPK)

				' A row is removed only when the lookup left the cursor on a match. When it did
				' not, nothing in the loaded set changes.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' adAffectCurrent limits AcceptChanges to the record just deleted, matching
					' the single-record Delete before it.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new CInsOrcaInfo. With the cursor before the first row or
	''' after the last, the object comes back with no field assigned, so position the cursor first,
	''' for example with Item or LoadByPrimaryKey.
	''' </summary>
	Public Function GetInfoData() As CInsOrcaInfo

		Dim objCInsOrcaInfo As New CInsOrcaInfo

		' The view is checked for both EOF and BOF, because reading column values requires a
		' current row.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objCInsOrcaInfo.Empresa_cio = Me.Empresa_cio
			objCInsOrcaInfo.Obra_cio = Me.Obra_cio
			objCInsOrcaInfo.NumOrca_cio = Me.NumOrca_cio
			objCInsOrcaInfo.Comp_cio = Me.Comp_cio
			objCInsOrcaInfo.Ins_cio = Me.Ins_cio
	
			' NULL columns are skipped rather than copied, leaving that Info field at its own
			' default. This mirrors AddNew, which turns a NULL in the Info object back into
			' SetColumnNull.
			If Not Me.IsColumnNull(ColumnNames.Coef_cio) Then
				objCInsOrcaInfo.Coef_cio = Me.Coef_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.TIns_cio) Then
				objCInsOrcaInfo.TIns_cio = Me.TIns_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.Preco_cio) Then
				objCInsOrcaInfo.Preco_cio = Me.Preco_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.Moeda_cio) Then
				objCInsOrcaInfo.Moeda_cio = Me.Moeda_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.DtCot_cio) Then
				objCInsOrcaInfo.DtCot_cio = Me.DtCot_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.Tipo_cio) Then
				objCInsOrcaInfo.Tipo_cio = Me.Tipo_cio
			End If
			' Encargo_cio is copied without a null check, the same as in AddNew.
			objCInsOrcaInfo.Encargo_cio = Me.Encargo_cio
	
			If Not Me.IsColumnNull(ColumnNames.CategGrupo_cio) Then
				objCInsOrcaInfo.CategGrupo_cio = Me.CategGrupo_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.CoefProd_cio) Then
				objCInsOrcaInfo.CoefProd_cio = Me.CoefProd_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.CoefImProd_cio) Then
				objCInsOrcaInfo.CoefImProd_cio = Me.CoefImProd_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.DMT_cio) Then
				objCInsOrcaInfo.DMT_cio = Me.DMT_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.PrecoImProd_cio) Then
				objCInsOrcaInfo.PrecoImProd_cio = Me.PrecoImProd_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.CivilPes_cio) Then
				objCInsOrcaInfo.CivilPes_cio = Me.CivilPes_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.Anexos_cio) Then
				objCInsOrcaInfo.Anexos_cio = Me.Anexos_cio
			End If
	
			If Not Me.IsColumnNull(ColumnNames.ProdEq_Cio) Then
				objCInsOrcaInfo.ProdEq_Cio = Me.ProdEq_Cio
			End If
			' The identity is copied last, without a null check.
			objCInsOrcaInfo.Num_cio = Me.Num_cio
		End If

		Return objCInsOrcaInfo

	End Function

End Class
