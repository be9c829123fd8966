' Maps one twenty-column table onto an entity whose typed properties read and write through a
' per-column field slot, with string twins that turn empty text into database nulls. Loads run
' parameterized SELECT text, while the insert, update and delete builders share one ordered
' parameter list, so column names and positional markers stay aligned. Info objects carry a row in
' and out: AddNew, Insert and Alter validate first, Delete calls the base delete and then removes
' the matching loaded row, and GetInfoData copies the current row out. Nested Where, Aggregate and
' Join helpers create column conditions, register them on the entity's query and keep them until a
' reset clears them.
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Info.Util
Imports Talledex.UAU.DAL.PropertyValueTypeInfo
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' This is the base entity for the QualificacaoFornecedor table and must be inherited. Its primary
''' key is CodPes_Quali, Emp_Quali and Num_Quali together.
''' </summary>
Public MustInherit Class _QualificacaoFornecedor
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one Field reference per column, all Nothing at first. Each accessor passes its
		''' entry to GetField together with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' The name is assigned once here and read on every later use, including when Where
		''' conditions are registered and when each command text is built. A subclass that wants
		''' another source has to change it before any query, condition or command is created, or
		''' the earlier objects keep the old name.
		''' </summary>
		Public Sub New() 
			' This table name is used by every query and command in the class. All of them wrap it
			' in brackets except LoadAll.
			Me.QuerySource = "QualificacaoFornecedor"
		End Sub

	''' <summary>
	''' Only forwards to the base. The AddNew overload that takes an info object calls MyBase.AddNew
	''' directly, not this override, so any logic added here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub

		''' <summary>
		''' Returns the Boolean from LoadFromSql unchanged. The text is fixed and Nothing is passed
		''' as the parameter list, so this SELECT carries no conditions of its own and binds no
		''' values.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			' Loads every row, with no filter and no parameters.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	
		End Function	

	''' <summary>
	''' The parameters are added in key order: CodPes_Quali, Emp_Quali, Num_Quali. The method
	''' returns the result of LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodPes_Quali as Integer, Emp_Quali as Short, Num_Quali as Integer) As Boolean
		
		' A ListDictionary enumerates its entries in the order they were added, so the declaration
		' text built from it follows the key order used below, which is also the order of
		' GetPrimaryKeyFields.
		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""
	
		' Each key is a new parameter object read from Parameters, and each value is the matching
		' argument. For example, LoadByPrimaryKey(10, 1, 3) gives the entries @CodPes_Quali with
		' 10, @Emp_Quali with 1 and @Num_Quali with 3, in that order.
		parameters.Add(_QualificacaoFornecedor.Parameters.CodPes_Quali, CodPes_Quali)
		parameters.Add(_QualificacaoFornecedor.Parameters.Emp_Quali, Emp_Quali)
		parameters.Add(_QualificacaoFornecedor.Parameters.Num_Quali, Num_Quali)
		
		' The text built from the parameters goes in front of the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so this line ends at "WHERE ". The key
		' condition is appended later, in the LoadFromSql call, after GetWherePrimaryKey has
		' filled it in.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
	
		' This must run before the call below, which appends the value to the SQL text. If it ran
		' after that call, the statement sent would end in a bare "WHERE".
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		' The text sent is the declaration block, then the SELECT ending in WHERE, then the key
		' condition from GetWherePrimaryKey, joined in that order, and the same dictionary is
		' passed along with it. The Boolean from LoadFromSql is returned as is.
		Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	
	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM. It starts as Nothing, is set on the first call, and
	''' nothing in the class sets it back, so one instance serves the entity for its whole life.
	''' </summary>
	Private _QualificacaoFornecedorColumnNamesCOM As QualificacaoFornecedorColumnNames
	''' <summary>
	''' The object is created on the first call and reused on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As QualificacaoFornecedorColumnNames
		If ( _QualificacaoFornecedorColumnNamesCOM Is Nothing ) Then
			_QualificacaoFornecedorColumnNamesCOM = New QualificacaoFornecedorColumnNames
		End If
		Return _QualificacaoFornecedorColumnNamesCOM
	End Function
	
		''' <summary>
		''' Part of the three-column primary key. It maps to an Int parameter.
		''' </summary>
		Public Overridable Property Num_Quali As Integer
			Get
				' Getter and setter pass the same slot and the same column name to GetField, so
				' both address one field. Every typed property below follows this shape, and only
				' the Get and Set helper changes with the column type.
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_Quali, ColumnNames.Num_Quali))
			End Get 
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_Quali, ColumnNames.Num_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Part of the three-column primary key. It maps to an Int parameter.
		''' </summary>
		Public Overridable Property CodPes_Quali As Integer
			Get
				' This column is second in CreateParameters but first in GetPrimaryKeyFields,
				' GetDeleteCommand and LoadByPrimaryKey. The insert order and the key order are
				' separate, and each set of calls has to keep its own order.
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_Quali, ColumnNames.CodPes_Quali))
			End Get 
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.CodPes_Quali, ColumnNames.CodPes_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Held as a Byte to match the TinyInt parameter, so only values from 0 to 255 fit.
		''' </summary>
		Public Overridable Property Quali_Quali As Byte
			Get
				' In Visual Basic, converting a value above 255, or below 0, to Byte raises an
				' overflow before this setter runs, so the range check happens at the caller's
				' conversion and not here.
				Return MyBase.GetByte(MyBase.GetField(fields.Quali_Quali, ColumnNames.Quali_Quali))
			End Get 
			Set(value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Quali_Quali, ColumnNames.Quali_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Maps to a DateTime parameter.
		''' </summary>
		Public Overridable Property DtQuali_Quali As DateTime
			Get
				' The typed getter does not check IsColumnNull. Callers that need to tell a null
				' from a stored date check IsColumnNull first or read s_DtQuali_Quali, which
				' returns an empty string for a null column.
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtQuali_Quali, ColumnNames.DtQuali_Quali))
			End Get 
			Set(value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtQuali_Quali, ColumnNames.DtQuali_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Held as a Single to match the Real parameter.
		''' </summary>
		Public Overridable Property Resultado_Quali As Single
			Get
				' A Single keeps about seven significant digits, so 1234567.89 is held as roughly
				' 1234568. A value needing more precision loses its last digits on the way into
				' the row.
				Return MyBase.GetSingle(MyBase.GetField(fields.Resultado_Quali, ColumnNames.Resultado_Quali))
			End Get 
			Set(value As Single)
				MyBase.SetSingle(MyBase.GetField(fields.Resultado_Quali, ColumnNames.Resultado_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 50 characters.
		''' </summary>
		Public Overridable Property ComResal_Quali As String
			Get
				' The setter passes the text on without checking its length. The 50-character size
				' is declared only on the matching entry in Parameters.
				Return MyBase.GetString(MyBase.GetField(fields.ComResal_Quali, ColumnNames.ComResal_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.ComResal_Quali, ColumnNames.ComResal_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 50 characters, the same size as ComResal_Quali.
		''' </summary>
		Public Overridable Property SisQuali_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.SisQuali_Quali, ColumnNames.SisQuali_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.SisQuali_Quali, ColumnNames.SisQuali_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 255 characters.
		''' </summary>
		Public Overridable Property Visita_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Visita_Quali, ColumnNames.Visita_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Visita_Quali, ColumnNames.Visita_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of only 2 characters.
		''' </summary>
		Public Overridable Property NotaVisita_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NotaVisita_Quali, ColumnNames.NotaVisita_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.NotaVisita_Quali, ColumnNames.NotaVisita_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 255, like Visita_Quali, Entrevista_Quali and Outros_Quali.
		''' In the parameter order, each of these four is followed by a Nota column of two
		''' characters.
		''' </summary>
		Public Overridable Property Verificar_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Verificar_Quali, ColumnNames.Verificar_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Verificar_Quali, ColumnNames.Verificar_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 2, so a value such as "10" fits the declared size while
		''' "100" exceeds it.
		''' </summary>
		Public Overridable Property NotaVerificar_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NotaVerificar_Quali, ColumnNames.NotaVerificar_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.NotaVerificar_Quali, ColumnNames.NotaVerificar_Quali), value)
			End Set 
		End Property

		Public Overridable Property Entrevista_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Entrevista_Quali, ColumnNames.Entrevista_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Entrevista_Quali, ColumnNames.Entrevista_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Like the other three Nota columns, its parameter allows 2 characters.
		''' </summary>
		Public Overridable Property NotaEntrevista_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NotaEntrevista_Quali, ColumnNames.NotaEntrevista_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.NotaEntrevista_Quali, ColumnNames.NotaEntrevista_Quali), value)
			End Set 
		End Property

		Public Overridable Property Outros_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Outros_Quali, ColumnNames.Outros_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.Outros_Quali, ColumnNames.Outros_Quali), value)
			End Set 
		End Property

		Public Overridable Property NotaOutros_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NotaOutros_Quali, ColumnNames.NotaOutros_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.NotaOutros_Quali, ColumnNames.NotaOutros_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 8 characters.
		''' </summary>
		Public Overridable Property UsrCad_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Quali, ColumnNames.UsrCad_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_Quali, ColumnNames.UsrCad_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Nothing in this class fills this date or UsrCad_Quali on its own. Both are written only
		''' from what a caller or an info object supplies.
		''' </summary>
		Public Overridable Property DtCad_Quali As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_Quali, ColumnNames.DtCad_Quali))
			End Get 
			Set(value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtCad_Quali, ColumnNames.DtCad_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Its parameter is a VarChar of 8, the same size as UsrCad_Quali.
		''' </summary>
		Public Overridable Property UsrAlt_Quali As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Quali, ColumnNames.UsrAlt_Quali))
			End Get 
			Set(value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_Quali, ColumnNames.UsrAlt_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Like DtCad_Quali, this maps to a DateTime parameter of size 0 and is written only from
		''' what callers or an info object supply.
		''' </summary>
		Public Overridable Property DtAlt_Quali As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_Quali, ColumnNames.DtAlt_Quali))
			End Get 
			Set(value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_Quali, ColumnNames.DtAlt_Quali), value)
			End Set 
		End Property

		''' <summary>
		''' Held as a Short to match the SmallInt parameter. It completes the primary key with
		''' CodPes_Quali and Num_Quali.
		''' </summary>
		Public Overridable Property Emp_Quali As Short
			Get
				' Although it is a key column, CreateParameters appends it last, and AddNew and
				' GetInfoData copy it last, after every non-key column.
				Return MyBase.GetShort(MyBase.GetField(fields.Emp_Quali, ColumnNames.Emp_Quali))
			End Get 
			Set(value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Emp_Quali, ColumnNames.Emp_Quali), value)
			End Set 
		End Property


			Public Overridable Property s_Num_Quali As String
				Get 
					' A null column reads back as String.Empty, so this property cannot tell a
					' null apart from an empty text.
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Num_Quali) Then 
						Return String.Empty
					Else
					' GetIntegerAsString runs only after the null check has failed, so on this
					' path it never formats a null column.
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Quali, ColumnNames.Num_Quali))
					End If
				End Get
				Set(Value As String)
					' In Visual Basic a Nothing string also compares equal to String.Empty, so
					' both Nothing and "" store a database null.
					If String.Empty = Value Then
						' SetColumnNull is given the column name, while the typed setter works
						' through the field slot. Both name the same column through ColumnNames.
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Num_Quali)
					Else
						' A non-empty value is converted by SetIntegerAsString and then stored
						' through the typed property.
						Me.Num_Quali = MyBase.SetIntegerAsString(Value)
					End If
				End Set
			End Property

			''' <summary>
			''' For example, s_CodPes_Quali = "42" goes through SetIntegerAsString and is then
			''' stored in CodPes_Quali, while s_CodPes_Quali = "" marks this key column null
			''' instead.
			''' </summary>
			Public Overridable Property s_CodPes_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.CodPes_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_Quali, ColumnNames.CodPes_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.CodPes_Quali)
					Else
						Me.CodPes_Quali = MyBase.SetIntegerAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_Quali_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Quali_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Quali_Quali, ColumnNames.Quali_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Quali_Quali)
					Else
						' The text must convert to a Byte, which limits it to 0 through 255.
						Me.Quali_Quali = MyBase.SetByteAsString(Value)
					End If
				End Set
			End Property

			''' <summary>
			''' Getter and setter both go through the base AsString pair, so any rule about the text
			''' form of the date belongs to GetDateTimeAsString and SetDateTimeAsString, not to this
			''' property.
			''' </summary>
			Public Overridable Property s_DtQuali_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.DtQuali_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtQuali_Quali, ColumnNames.DtQuali_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.DtQuali_Quali)
					Else
						' The text is converted by SetDateTimeAsString and then stored through the
						' typed property.
						Me.DtQuali_Quali = MyBase.SetDateTimeAsString(Value)
					End If
				End Set
			End Property

			''' <summary>
			''' A text such as "7.5" is converted by SetSingleAsString and stored through
			''' Resultado_Quali, so it carries the same precision limit as that Single property.
			''' </summary>
			Public Overridable Property s_Resultado_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Resultado_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetSingleAsString(MyBase.GetField(fields.Resultado_Quali, ColumnNames.Resultado_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Resultado_Quali)
					Else
						Me.Resultado_Quali = MyBase.SetSingleAsString(Value)
					End If
				End Set
			End Property

			''' <summary>
			''' The text columns still go through GetStringAsString and SetStringAsString, so all
			''' twenty s_ properties share one shape, and only the empty test decides between a null
			''' and a value.
			''' </summary>
			Public Overridable Property s_ComResal_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.ComResal_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ComResal_Quali, ColumnNames.ComResal_Quali))
					End If
				End Get
				Set(Value As String)
					' Through this property an empty string cannot be stored in the column, since
					' it always becomes a null. The typed ComResal_Quali setter has no such test.
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.ComResal_Quali)
					Else
						Me.ComResal_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_SisQuali_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.SisQuali_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.SisQuali_Quali, ColumnNames.SisQuali_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.SisQuali_Quali)
					Else
						Me.SisQuali_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_Visita_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Visita_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Visita_Quali, ColumnNames.Visita_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Visita_Quali)
					Else
						Me.Visita_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_NotaVisita_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.NotaVisita_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NotaVisita_Quali, ColumnNames.NotaVisita_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.NotaVisita_Quali)
					Else
						Me.NotaVisita_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_Verificar_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Verificar_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Verificar_Quali, ColumnNames.Verificar_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Verificar_Quali)
					Else
						Me.Verificar_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_NotaVerificar_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.NotaVerificar_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NotaVerificar_Quali, ColumnNames.NotaVerificar_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.NotaVerificar_Quali)
					Else
						Me.NotaVerificar_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_Entrevista_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Entrevista_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Entrevista_Quali, ColumnNames.Entrevista_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Entrevista_Quali)
					Else
						Me.Entrevista_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_NotaEntrevista_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.NotaEntrevista_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NotaEntrevista_Quali, ColumnNames.NotaEntrevista_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.NotaEntrevista_Quali)
					Else
						Me.NotaEntrevista_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_Outros_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Outros_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Outros_Quali, ColumnNames.Outros_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Outros_Quali)
					Else
						Me.Outros_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_NotaOutros_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.NotaOutros_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NotaOutros_Quali, ColumnNames.NotaOutros_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.NotaOutros_Quali)
					Else
						Me.NotaOutros_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_UsrCad_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.UsrCad_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Quali, ColumnNames.UsrCad_Quali))
					End If
				End Get
				Set(Value As String)
					' A value of one space does not equal String.Empty, so it takes the conversion
					' branch and is stored instead of becoming null.
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.UsrCad_Quali)
					Else
						Me.UsrCad_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_DtCad_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.DtCad_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_Quali, ColumnNames.DtCad_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.DtCad_Quali)
					Else
						Me.DtCad_Quali = MyBase.SetDateTimeAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_UsrAlt_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.UsrAlt_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Quali, ColumnNames.UsrAlt_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.UsrAlt_Quali)
					Else
						Me.UsrAlt_Quali = MyBase.SetStringAsString(Value)
					End If
				End Set
			End Property

			Public Overridable Property s_DtAlt_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.DtAlt_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_Quali, ColumnNames.DtAlt_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.DtAlt_Quali)
					Else
						Me.DtAlt_Quali = MyBase.SetDateTimeAsString(Value)
					End If
				End Set
			End Property

			''' <summary>
			''' Emp_Quali is a key column, yet an empty string given here still marks it null, the
			''' same as for any other column.
			''' </summary>
			Public Overridable Property s_Emp_Quali As String
				Get 
					If MyBase.IsColumnNull(_QualificacaoFornecedor.ColumnNames.Emp_Quali) Then 
						Return String.Empty
					Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_Quali, ColumnNames.Emp_Quali))
					End If
				End Get
				Set(Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull(_QualificacaoFornecedor.ColumnNames.Emp_Quali)
					Else
						' The text must convert to a Short to match the SmallInt key column.
						Me.Emp_Quali = MyBase.SetShortAsString(Value)
					End If
				End Set
			End Property


	''' <summary>
	'''  Essa Funcao (QualificacaoFornecedor.Where) pode ser usada de duas maneiras:
	''' 			
	'''  <code>QualificacaoFornecedor.Where("NomeColuna=@Parametro")</code>
	''' 				
	''' Ou de uma maneira que Previne SQL Injection:
	''' 			
	''' <code>
	''' QualificacaoFornecedor.Where.NomeColuna.Operand = Valor
	'''  QualificacaoFornecedor.Where.NomeColuna.Parameter.UsaWildCard = [bool]
	''' </code>		
	''' </summary>		
	Public ReadOnly Property Where As WhereClause
		Get
			' There is one WhereClause per entity, created on first use, so conditions build up on
			' the same object until reset.
			If _whereClause Is Nothing Then
				' The clause keeps a reference back to this entity, so its column properties can
				' reach Query and QuerySource when they register conditions.
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing 
	
	''' <summary>
	'''  Essa Funcao (QualificacaoFornecedor.Aggregato) pode ser usada de duas maneiras:
	''' 			
	'''  <code>QualificacaoFornecedor.Aggregate("SUM(NomeColuna)>@Parameter")</code>
	'''  
	''' Ou de uma maneira que Previne SQL Injection:
	''' 			
	''' <code>
	''' QualificacaoFornecedor.Aggregate.Sum(QualificacaoFornecedor.Where.NomeColuna.Operand >= Valor)
	'''  QualificacaoFornecedor.Where.NomeColuna.Parameter.UsaWildCard = [bool]
	''' </code>		
	''' </summary>		
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' There is one AggregateClause per entity, created on first use.
			If _aggregateClause Is Nothing Then
				' AggregateClause keeps a reference to this entity in order to reach its Query
				' when aggregate parameters are added or flushed.
				_aggregateClause = new AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing 
	
	''' <summary>
	''' A fresh command is built on every call and holds all twenty parameters. No parameter values
	''' are assigned in this method, which builds only the text and the parameter list.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim Columns As StringBuilder = New StringBuilder()
		Dim Values As StringBuilder = New StringBuilder()
					
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		'Cria parâmetros e campos
		Me.CreateParameters(cmd)
		' Parameters are enumerated in the order CreateParameters appended them, so the column
		' list starts with [Num_Quali],[CodPes_Quali],[Quali_Quali] and ends with [Emp_Quali].
		For Each Param As UAUADODB.Parameter in cmd.Parameters
		
			Columns.Append("[")
			' The column name is the parameter name with "@" removed. Each name in Parameters must
			' therefore be "@" followed by the exact column name.
			Columns.Append(Param.Name.Replace("@", ""))
			Columns.Append("],")
			
			' One marker per parameter. With twenty parameters Values holds twenty "?," pairs, and
			' the final comma is trimmed when CommandText is built.
			Values.Append("?,")					
			
		Next
		
		' The column list and the "?" list come from the same loop, so the Nth column always lines
		' up with the Nth positional value. For example, with two parameters the text is "INSERT
		' INTO [QualificacaoFornecedor] ([Num_Quali],[CodPes_Quali]) VALUES (?,?)". ToString(0,
		' Length - 1) drops the trailing comma. CreateParameters always appends twenty parameters,
		' so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource, _
					Columns.ToString(0, Columns.Length - 1), _
					Values.ToString(0, Values.Length - 1) )
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' A fresh command gets the same twenty parameters, in the same order as the insert. The
	''' statement text comes from the base GetSQLUpdate, which receives the key columns among those
	''' parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText	
		
		Me.CreateParameters(cmd)
		' All twenty columns, including the key, are passed to GetSQLUpdate.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)	
	
		Return cmd
		
	End Function	
	
	''' <summary>
	''' Unlike the insert and update builders, this command carries only the three key parameters,
	''' appended in key order rather than in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim cmdWhere As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
		' The key parameters are appended in the same order as GetPrimaryKeyFields and
		' LoadByPrimaryKey: CodPes_Quali, Emp_Quali, Num_Quali.
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.CodPes_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Emp_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Num_Quali)
		' Here CriaDeclaracaoParametros takes the command, whereas LoadByPrimaryKey hands it a
		' ListDictionary. In both cases the text it returns goes first, before the statement
		' itself.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		' The declaration text built above comes first, then the DELETE with the key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	
	End Function	
	
	''' <summary>
	''' Private and an overload, it is called only by GetInsertCommand and GetUpdateCommand, which
	''' both rely on it to fill an empty command with all twenty parameters.
	''' </summary>
	Private Overloads Sub CreateParameters(cmd As UAUADODB.Command)
	
		' This order fixes the order of the "?" values in the INSERT and of the parameters handed
		' to GetSQLUpdate. A new column must be added here, in Parameters and in ColumnNames
		' together.
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Num_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.CodPes_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Quali_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.DtQuali_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Resultado_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.ComResal_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.SisQuali_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Visita_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.NotaVisita_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Verificar_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.NotaVerificar_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Entrevista_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.NotaEntrevista_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Outros_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.NotaOutros_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.UsrCad_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.DtCad_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.UsrAlt_Quali)
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.DtAlt_Quali)
		' Emp_Quali comes twentieth, after the audit columns, so its marker is the last "?" of the
		' INSERT even though it belongs to the key.
		cmd.Parameters.Append(_QualificacaoFornecedor.Parameters.Emp_Quali)

	End Sub

	''' <summary>
	''' The key order is CodPes_Quali, Emp_Quali, Num_Quali. The delete and key-load paths append
	''' their parameters in this same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new array is built on every call, so a caller that changes the returned array does not
		' affect later calls.
		Return New String() {_QualificacaoFornecedor.ColumnNames.CodPes_Quali, _QualificacaoFornecedor.ColumnNames.Emp_Quali, _QualificacaoFornecedor.ColumnNames.Num_Quali}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row and returns nothing. Out-of-range indexes are clamped
	''' to the first or last row rather than rejected.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An index at or past RowCount walks RowCount - 1 steps from the first row, which leaves
		' the cursor on the last row. For example, with 5 rows Item(7) moves 4 times and ends on
		' the last row.
		If Index >= Me.RowCount Then
			Me.Rewind
					
			' With RowCount 0, any Index of 0 or more takes this branch, and the loop runs from 0
			' to -2, which does nothing, so only Rewind happens.
			For i As Integer = 0 To Me.RowCount-2
				Me.MoveNext()		
			Next
		ElseIf Index <= 0 Then
			' Negative indexes land here too, so Item(-3) leaves the cursor on the first row, the
			' same as Item(0).
			Me.Rewind	
			
		Else
			Me.Rewind

			' The index is zero-based. Item(2) rewinds and moves twice, ending on the third row.
			For i As Integer = 0 To Index-1
				Me.MoveNext()		
			Next
		End If

	End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read, so an entity that never uses joins never calls
	''' SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	Public ReadOnly Property Joins As JoinsProxy
		Get
			
			' The proxy is created once per entity and handed to the query on first access. Later
			' calls reuse it, so SetJoins runs only once.
			If _joins Is Nothing Then
			
				_joins = New JoinsProxy()
				' The query receives the proxy object itself, the same instance later returned by
				' every read of Joins.
				MyBase.Query.SetJoins(_joins)
				
			End If
		
			Return _joins
		
		End Get
	End Property		

''' <summary>
''' This runs before every AddNew, Insert and Alter, using the same info.
''' </summary>
Private Sub ValidaDados(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)


	' The bare Throw in the Catch does not change which exceptions escape, so an exception from
	' ValidaDadosNotNull reaches AddNew, Insert or Alter unchanged.
	Try
		ValidaDadosNotNull(objQualificacaoFornecedorInfo)

	Catch
		' A bare Throw rethrows the original exception with its stack trace intact.
		Throw 
	End Try
End Sub

''' <summary>
''' Both Delete overloads call this with the key values before anything is removed.
''' </summary>
Private Sub ValidaDELETE(CodPes_Quali As Integer, Emp_Quali As Short, Num_Quali As Integer)


End Sub

Private Sub ValidaDadosNotNull(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)

' ErrorMsg starts empty, and the throw below runs only when the text is no longer empty when the
' check is made.
Dim ErrorMsg As String
ErrorMsg  = ""

	Try
		' A non-empty message is raised as ExceptionValoresInvalidos.
		IF ErrorMsg <> "" Then
			' The first constructor argument is an empty string and the second is the collected
			' message.
			Throw New ExceptionValoresInvalidos("", ErrorMsg)
		End If
	
	Catch
		Throw 
	End Try
End Sub

''' <summary>
''' Copies the info into the current row, which is either an existing row with the same key or a
''' newly added one.
''' </summary>
Public Overloads Sub AddNew(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)
	Try
		' Validation runs before any row is added or searched, so a failed check leaves the loaded
		' rows and the cursor as they were.
		ValidaDados(objQualificacaoFornecedorInfo)
		
		' When rows are loaded, a row whose key matches the info is reused and overwritten. A new
		' row is added only when the search ends at EOF, so a duplicate key updates the existing
		' row instead of adding a second one.
		If Me.RowCount <> 0 Then
			MyBase.FindByPrimaryKey(objQualificacaoFornecedorInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else  
			' An empty set cannot hold a match, so the key search is skipped.
			MyBase.AddNew()
		End If
		' The three key columns are copied without a null check. Every other column turns a null
		' in the info into a null in the row.
		Num_Quali = objQualificacaoFornecedorInfo.Num_Quali
		' Key values are written in the order Num_Quali, CodPes_Quali and, at the end, Emp_Quali,
		' which follows CreateParameters rather than the key order of GetPrimaryKeyFields.
		CodPes_Quali = objQualificacaoFornecedorInfo.CodPes_Quali
' Each non-key column follows one rule. For example, an info whose Quali_Quali is null and whose
' Visita_Quali is "ok" leaves the row with a null Quali_Quali and "ok" in Visita_Quali.
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Quali_Quali ) Then
	' The null test and SetColumnNull take their column names from the info object's ColumnNames
	' here, while GetInfoData uses this entity's ColumnNames.
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Quali_Quali)
Else
	Quali_Quali = objQualificacaoFornecedorInfo.Quali_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.DtQuali_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.DtQuali_Quali)
Else
	DtQuali_Quali = objQualificacaoFornecedorInfo.DtQuali_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Resultado_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Resultado_Quali)
Else
	Resultado_Quali = objQualificacaoFornecedorInfo.Resultado_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.ComResal_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.ComResal_Quali)
Else
	ComResal_Quali = objQualificacaoFornecedorInfo.ComResal_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.SisQuali_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.SisQuali_Quali)
Else
	SisQuali_Quali = objQualificacaoFornecedorInfo.SisQuali_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Visita_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Visita_Quali)
Else
	Visita_Quali = objQualificacaoFornecedorInfo.Visita_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.NotaVisita_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.NotaVisita_Quali)
Else
	NotaVisita_Quali = objQualificacaoFornecedorInfo.NotaVisita_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Verificar_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Verificar_Quali)
Else
	Verificar_Quali = objQualificacaoFornecedorInfo.Verificar_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.NotaVerificar_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.NotaVerificar_Quali)
Else
	NotaVerificar_Quali = objQualificacaoFornecedorInfo.NotaVerificar_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Entrevista_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Entrevista_Quali)
Else
	Entrevista_Quali = objQualificacaoFornecedorInfo.Entrevista_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.NotaEntrevista_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.NotaEntrevista_Quali)
Else
	NotaEntrevista_Quali = objQualificacaoFornecedorInfo.NotaEntrevista_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.Outros_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.Outros_Quali)
Else
	Outros_Quali = objQualificacaoFornecedorInfo.Outros_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.NotaOutros_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.NotaOutros_Quali)
Else
	NotaOutros_Quali = objQualificacaoFornecedorInfo.NotaOutros_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.UsrCad_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.UsrCad_Quali)
Else
	UsrCad_Quali = objQualificacaoFornecedorInfo.UsrCad_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.DtCad_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.DtCad_Quali)
Else
	DtCad_Quali = objQualificacaoFornecedorInfo.DtCad_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.UsrAlt_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.UsrAlt_Quali)
Else
	UsrAlt_Quali = objQualificacaoFornecedorInfo.UsrAlt_Quali
End If
If objQualificacaoFornecedorInfo.IsColumnNull( objQualificacaoFornecedorInfo.ColumnNames.DtAlt_Quali ) Then
	MyBase.SetColumnNull(objQualificacaoFornecedorInfo.ColumnNames.DtAlt_Quali)
Else
	DtAlt_Quali = objQualificacaoFornecedorInfo.DtAlt_Quali
End If
		' The last key column is written after all the non-key columns, so the row holds its full
		' key only once this line has run.
		Emp_Quali = objQualificacaoFornecedorInfo.Emp_Quali
	Catch
		Throw 
	End Try
End Sub

''' <summary>
''' Validates the info, then hands the whole of it to the base Insert.
''' </summary>
Public Sub Insert(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)


	Try
		ValidaDados(objQualificacaoFornecedorInfo)

		' The info is handed over whole after validation. This method does not touch the loaded
		' rows or move the cursor itself.
		MyBase.Insert(objQualificacaoFornecedorInfo)


	Catch 
		Throw 
	End Try
End Sub

''' <summary>
''' Validates the info, then hands the whole of it to the base Alter.
''' </summary>
Public Sub Alter(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)

	Try
		ValidaDados(objQualificacaoFornecedorInfo)
		
		' As with Insert, only validation happens here before the base call, and this method
		' itself does not search or change the loaded rows.
		MyBase.Alter(objQualificacaoFornecedorInfo)
		
		
	Catch
		Throw 
	End Try
End Sub

''' <summary>
''' Builds an info that carries only the three key values and deletes through the overload below.
''' That overload runs ValidaDELETE a second time.
''' </summary>
Public Sub Delete(CodPes_Quali As Integer, Emp_Quali As Short, Num_Quali As Integer)
	Try
		ValidaDELETE(CodPes_Quali, Emp_Quali, Num_Quali)
		
		' Only the three key properties are set, so every other column of this info stays as a
		' newly created info has it.
		Dim objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo = New QualificacaoFornecedorInfo()

	
		objQualificacaoFornecedorInfo.CodPes_Quali = CodPes_Quali
		objQualificacaoFornecedorInfo.Emp_Quali = Emp_Quali
		objQualificacaoFornecedorInfo.Num_Quali = Num_Quali
		
		Delete(objQualificacaoFornecedorInfo)

	
	Catch
		Throw 
	End Try
End Sub

''' <summary>
''' Deletes the record by its key, then also removes it from the loaded rows when they are present.
''' </summary>
Public Sub Delete(objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo)

	Dim objQualificacaoFornecedor As QualificacaoFornecedor = New QualificacaoFornecedor()


	Try
		' Only the three key values of the info are read here. The rest of the info goes to the
		' base Delete unchanged.
		ValidaDELETE(objQualificacaoFornecedorInfo.CodPes_Quali, objQualificacaoFornecedorInfo.Emp_Quali, objQualificacaoFornecedorInfo.Num_Quali)
		
		' This runs before the loaded rows are touched, so if it throws, the rows, the filter and
		' the cursor are left as they were. With no loaded rows the in-memory step after it is
		' skipped entirely, including the save and restore of position and filter.
		MyBase.Delete(objQualificacaoFornecedorInfo)
		
		
		'retorna para o filtro atual 
		If Me.RowCount <> 0 Then
		
			' The position and filter are saved because FindByPrimaryKey moves the cursor.
			' RestaurarPosicaoFiltro below puts them back.
			Me.ArmazenarPosicaoEFiltro()	
			
			' Only the three key columns are set, since the search matches on the key alone.
			Dim ObjComparacao As QualificacaoFornecedorInfo = New QualificacaoFornecedorInfo()
			
			' The key values come from the info passed in, so the same three values drive both the
			' base delete and the in-memory search.
			ObjComparacao.CodPes_Quali = objQualificacaoFornecedorInfo.CodPes_Quali
			ObjComparacao.Emp_Quali = objQualificacaoFornecedorInfo.Emp_Quali
			ObjComparacao.Num_Quali = objQualificacaoFornecedorInfo.Num_Quali
			
			MyBase.FindByPrimaryKey(ObjComparacao)
			
			' EOF after the search means the record was not among the loaded rows, and nothing is
			' removed from memory.
			If Me.DefaultView.EOF = False Then
				Me.DefaultView.Delete()
				' The row is removed from the view and the change is accepted at once, because the
				' database delete has already run above.
				Me.AcceptChanges()
			End If
			
			'retorna para o filtro atual
			Me.RestaurarPosicaoFiltro()
			
		End If
		
			
	Catch
		' An exception from the base delete or from the in-memory step reaches the caller
		' unchanged. If it is raised after ArmazenarPosicaoEFiltro, the restore call is not
		' reached.
		Throw 
	End Try
End Sub

''' <summary>
''' Reads the current row into a new info object.
''' </summary>
Public Function GetInfoData() As QualificacaoFornecedorInfo
	' A new info object is created on every call, so two calls on the same row return two separate
	' objects.
	Dim objQualificacaoFornecedorInfo As QualificacaoFornecedorInfo = New QualificacaoFornecedorInfo()
	
	' This block is skipped when the view is at BOF or EOF, where there is no current row, as
	' in an empty set. Then an info with nothing assigned is returned.
	If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
		' Key columns are copied without a null check.
		objQualificacaoFornecedorInfo.Num_Quali = Num_Quali
		objQualificacaoFornecedorInfo.CodPes_Quali = CodPes_Quali
		' A null column is left unassigned on the returned info. Only non-null values are copied
		' across.
		If Not MyBase.IsColumnNull( ColumnNames.Quali_Quali ) Then
			' This pairs with AddNew: a null column is skipped here, and AddNew turns a null in
			' the info back into SetColumnNull, so a round trip keeps nulls as nulls.
			objQualificacaoFornecedorInfo.Quali_Quali = Quali_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.DtQuali_Quali ) Then
			objQualificacaoFornecedorInfo.DtQuali_Quali = DtQuali_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.Resultado_Quali ) Then
			objQualificacaoFornecedorInfo.Resultado_Quali = Resultado_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.ComResal_Quali ) Then
			objQualificacaoFornecedorInfo.ComResal_Quali = ComResal_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.SisQuali_Quali ) Then
			objQualificacaoFornecedorInfo.SisQuali_Quali = SisQuali_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.Visita_Quali ) Then
			objQualificacaoFornecedorInfo.Visita_Quali = Visita_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.NotaVisita_Quali ) Then
			objQualificacaoFornecedorInfo.NotaVisita_Quali = NotaVisita_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.Verificar_Quali ) Then
			objQualificacaoFornecedorInfo.Verificar_Quali = Verificar_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.NotaVerificar_Quali ) Then
			objQualificacaoFornecedorInfo.NotaVerificar_Quali = NotaVerificar_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.Entrevista_Quali ) Then
			objQualificacaoFornecedorInfo.Entrevista_Quali = Entrevista_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.NotaEntrevista_Quali ) Then
			objQualificacaoFornecedorInfo.NotaEntrevista_Quali = NotaEntrevista_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.Outros_Quali ) Then
			objQualificacaoFornecedorInfo.Outros_Quali = Outros_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.NotaOutros_Quali ) Then
			objQualificacaoFornecedorInfo.NotaOutros_Quali = NotaOutros_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.UsrCad_Quali ) Then
			objQualificacaoFornecedorInfo.UsrCad_Quali = UsrCad_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.DtCad_Quali ) Then
			objQualificacaoFornecedorInfo.DtCad_Quali = DtCad_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.UsrAlt_Quali ) Then
			objQualificacaoFornecedorInfo.UsrAlt_Quali = UsrAlt_Quali
		End If
		If Not MyBase.IsColumnNull( ColumnNames.DtAlt_Quali ) Then
			objQualificacaoFornecedorInfo.DtAlt_Quali = DtAlt_Quali
		End If
		' Emp_Quali is copied last and without a null check, like the other two key columns.
		objQualificacaoFornecedorInfo.Emp_Quali = Emp_Quali
	End If
	
	Return objQualificacaoFornecedorInfo
	
End Function

''' <summary>
''' ComVisible(False) keeps this class out of COM.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)>
Public Class Parameters 
	
		Public Shared ReadOnly Property Num_Quali As UAUADODB.Parameter
			Get
				' A parameter is produced each time the property is read. Size 0 is passed for
				' fixed-size types, and the VarChar entries below carry their lengths.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Quali", SqlDbType.Int, 0)
			End Get
		End Property
		''' <summary>
		''' The same Int type and size 0 as Num_Quali. Together with Emp_Quali these form the three
		''' key parameters.
		''' </summary>
		Public Shared ReadOnly Property CodPes_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Quali", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Quali_Quali As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte held by Quali_Quali.
				Return UAUADODBUtil.CriaADODBAParameter("@Quali_Quali", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DtQuali_Quali As UAUADODB.Parameter
			Get
				' DateTime with size 0 is used for all three date columns: DtQuali_Quali,
				' DtCad_Quali and DtAlt_Quali.
				Return UAUADODBUtil.CriaADODBAParameter("@DtQuali_Quali", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Resultado_Quali As UAUADODB.Parameter
			Get
				' Real matches the Single held by Resultado_Quali.
				Return UAUADODBUtil.CriaADODBAParameter("@Resultado_Quali", SqlDbType.Real, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ComResal_Quali As UAUADODB.Parameter
			Get
				' Size 50 is the only length limit on this text in the class, since neither the
				' typed nor the string property trims or checks it.
				Return UAUADODBUtil.CriaADODBAParameter("@ComResal_Quali", SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property SisQuali_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SisQuali_Quali", SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property Visita_Quali As UAUADODB.Parameter
			Get
				' Visita_Quali, Verificar_Quali, Entrevista_Quali and Outros_Quali all use size
				' 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Visita_Quali", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NotaVisita_Quali As UAUADODB.Parameter
			Get
				' The VarChar length here is 2, matching the short Nota columns.
				Return UAUADODBUtil.CriaADODBAParameter("@NotaVisita_Quali", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property Verificar_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Verificar_Quali", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NotaVerificar_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NotaVerificar_Quali", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property Entrevista_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Entrevista_Quali", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NotaEntrevista_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NotaEntrevista_Quali", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property Outros_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Outros_Quali", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NotaOutros_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NotaOutros_Quali", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_Quali As UAUADODB.Parameter
			Get
				' The VarChar length here is 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Quali", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DtCad_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_Quali", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_Quali As UAUADODB.Parameter
			Get
				' The same size 8 as UsrCad_Quali.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Quali", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DtAlt_Quali As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_Quali", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Emp_Quali As UAUADODB.Parameter
			Get
				' SmallInt matches the Short held by Emp_Quali.
				Return UAUADODBUtil.CriaADODBAParameter("@Emp_Quali", SqlDbType.SmallInt, 0)
			End Get
		End Property
End Class
	''' <summary>
	''' Utilize o QualificacaoFornecedor.ColumnNamesCOM quando sua app é um COM+ e é necessário DISPID fixos para cada coluna
	''' </summary>
	<ComClass()> _
	Public Class QualificacaoFornecedorColumnNames
		
		''' <summary>
		''' Each property returns a literal with the same text as the matching ColumnNames constant,
		''' not a reference to it, so renaming a column means changing both classes.
		''' </summary>
		Public ReadOnly Property Num_Quali As String
			Get
				Return "Num_Quali"
			End Get
		End Property
		Public ReadOnly Property CodPes_Quali As String
			Get
				Return "CodPes_Quali"
			End Get
		End Property
		Public ReadOnly Property Quali_Quali As String
			Get
				Return "Quali_Quali"
			End Get
		End Property
		Public ReadOnly Property DtQuali_Quali As String
			Get
				Return "DtQuali_Quali"
			End Get
		End Property
		Public ReadOnly Property Resultado_Quali As String
			Get
				Return "Resultado_Quali"
			End Get
		End Property
		Public ReadOnly Property ComResal_Quali As String
			Get
				Return "ComResal_Quali"
			End Get
		End Property
		Public ReadOnly Property SisQuali_Quali As String
			Get
				Return "SisQuali_Quali"
			End Get
		End Property
		Public ReadOnly Property Visita_Quali As String
			Get
				Return "Visita_Quali"
			End Get
		End Property
		Public ReadOnly Property NotaVisita_Quali As String
			Get
				Return "NotaVisita_Quali"
			End Get
		End Property
		Public ReadOnly Property Verificar_Quali As String
			Get
				Return "Verificar_Quali"
			End Get
		End Property
		Public ReadOnly Property NotaVerificar_Quali As String
			Get
				Return "NotaVerificar_Quali"
			End Get
		End Property
		Public ReadOnly Property Entrevista_Quali As String
			Get
				Return "Entrevista_Quali"
			End Get
		End Property
		Public ReadOnly Property NotaEntrevista_Quali As String
			Get
				Return "NotaEntrevista_Quali"
			End Get
		End Property
		Public ReadOnly Property Outros_Quali As String
			Get
				Return "Outros_Quali"
			End Get
		End Property
		Public ReadOnly Property NotaOutros_Quali As String
			Get
				Return "NotaOutros_Quali"
			End Get
		End Property
		Public ReadOnly Property UsrCad_Quali As String
			Get
				Return "UsrCad_Quali"
			End Get
		End Property
		Public ReadOnly Property DtCad_Quali As String
			Get
				Return "DtCad_Quali"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_Quali As String
			Get
				Return "UsrAlt_Quali"
			End Get
		End Property
		Public ReadOnly Property DtAlt_Quali As String
			Get
				Return "DtAlt_Quali"
			End Get
		End Property
		Public ReadOnly Property Emp_Quali As String
			Get
				Return "Emp_Quali"
			End Get
		End Property
	End Class	
	''' <summary>
	''' Utilize o QualificacaoFornecedor.ColumnNames.* para referenciar os nomes das colunas
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)>
	Public Class ColumnNames
		
		''' <summary>
		''' These constants must match the table's column names exactly. The names in Parameters are
		''' the same text with "@" in front, and the INSERT column list depends on that.
		''' </summary>
		Public Const Num_Quali As String = "Num_Quali"
		''' <summary>
		''' The three key names CodPes_Quali, Emp_Quali and Num_Quali are read from these constants
		''' by GetPrimaryKeyFields and by every typed property.
		''' </summary>
		Public Const CodPes_Quali As String = "CodPes_Quali"
		Public Const Quali_Quali As String = "Quali_Quali"
		Public Const DtQuali_Quali As String = "DtQuali_Quali"
		Public Const Resultado_Quali As String = "Resultado_Quali"
		Public Const ComResal_Quali As String = "ComResal_Quali"
		Public Const SisQuali_Quali As String = "SisQuali_Quali"
		Public Const Visita_Quali As String = "Visita_Quali"
		Public Const NotaVisita_Quali As String = "NotaVisita_Quali"
		Public Const Verificar_Quali As String = "Verificar_Quali"
		Public Const NotaVerificar_Quali As String = "NotaVerificar_Quali"
		Public Const Entrevista_Quali As String = "Entrevista_Quali"
		Public Const NotaEntrevista_Quali As String = "NotaEntrevista_Quali"
		Public Const Outros_Quali As String = "Outros_Quali"
		Public Const NotaOutros_Quali As String = "NotaOutros_Quali"
		Public Const UsrCad_Quali As String = "UsrCad_Quali"
		Public Const DtCad_Quali As String = "DtCad_Quali"
		Public Const UsrAlt_Quali As String = "UsrAlt_Quali"
		Public Const DtAlt_Quali As String = "DtAlt_Quali"
		''' <summary>
		''' The same text also appears as literals in QualificacaoFornecedorColumnNames and, with
		''' "@" in front, in Parameters, so a renamed column touches all three places.
		''' </summary>
		Public Const Emp_Quali As String = "Emp_Quali"


	End Class	

	''' <summary>
	''' There is one Field slot per column, under the same names as ColumnNames. A column added to
	''' the table needs an entry here as well.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing, and the accessors hand the slot to GetField as it stands,
		''' so the first read of a column passes Nothing.
		''' </summary>
		Public Property Num_Quali As UAUADODB.Field
		Public Property CodPes_Quali As UAUADODB.Field
		Public Property Quali_Quali As UAUADODB.Field
		Public Property DtQuali_Quali As UAUADODB.Field
		Public Property Resultado_Quali As UAUADODB.Field
		Public Property ComResal_Quali As UAUADODB.Field
		Public Property SisQuali_Quali As UAUADODB.Field
		Public Property Visita_Quali As UAUADODB.Field
		Public Property NotaVisita_Quali As UAUADODB.Field
		Public Property Verificar_Quali As UAUADODB.Field
		Public Property NotaVerificar_Quali As UAUADODB.Field
		Public Property Entrevista_Quali As UAUADODB.Field
		Public Property NotaEntrevista_Quali As UAUADODB.Field
		Public Property Outros_Quali As UAUADODB.Field
		Public Property NotaOutros_Quali As UAUADODB.Field
		Public Property UsrCad_Quali As UAUADODB.Field
		Public Property DtCad_Quali As UAUADODB.Field
		Public Property UsrAlt_Quali As UAUADODB.Field
		Public Property DtAlt_Quali As UAUADODB.Field
		''' <summary>
		''' Emp_Quali is the twentieth slot, the same position it has in ColumnNames and in
		''' CreateParameters.
		''' </summary>
		Public Property Emp_Quali As UAUADODB.Field
	End Class
		
	''' <summary>
	''' Essa classe é usada como auxiliar na clausula WHERE, '
	''' pode-se utilizar essa classe da seguinte maneira:
	''' 			
	''' <code>QualificacaoFornecedor.Where("NomeColuna=@Parametro")</code>
	''' 				
	''' Ou de uma maneira que Previne SQL Injection:
	''' 			
	''' <code>
	''' QualificacaoFornecedor.Where.NomeColuna.Operand = Valor
	'''  QualificacaoFornecedor.Where.NomeColuna.Parameter.UsaWildCard = [bool]
	''' </code>		
	''' </summary>		
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class WhereClause
		
		''' <summary>
		''' The entity is kept to reach its Query and QuerySource when a column condition is
		''' registered, and its Query again when WhereClauseReset flushes the conditions.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Created once per clause. Every column property goes through it on first access.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is kept for the clause's whole life. WhereClauseReset clears
					' only the column caches and leaves it in place.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property 

		Public ReadOnly Property Num_Quali() As WhereParameter
			Get
				' The first access registers a condition with the query through TearOff. Later
				' accesses return the same object, so reading Where.Num_Quali twice still yields
				' one condition.
				If _Num_Quali_W Is Nothing Then
					_Num_Quali_W = TearOff.Num_Quali
				End If
				Return _Num_Quali_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own cache field, so reading Where.CodPes_Quali and then
		''' Where.Emp_Quali registers two conditions, one per column, in the order they were first
		''' read.
		''' </summary>
		Public ReadOnly Property CodPes_Quali() As WhereParameter
			Get
				If _CodPes_Quali_W Is Nothing Then
					_CodPes_Quali_W = TearOff.CodPes_Quali
				End If
				Return _CodPes_Quali_W
			End Get
		End Property

		Public ReadOnly Property Quali_Quali() As WhereParameter
			Get
				If _Quali_Quali_W Is Nothing Then
					_Quali_Quali_W = TearOff.Quali_Quali
				End If
				Return _Quali_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtQuali_Quali() As WhereParameter
			Get
				If _DtQuali_Quali_W Is Nothing Then
					_DtQuali_Quali_W = TearOff.DtQuali_Quali
				End If
				Return _DtQuali_Quali_W
			End Get
		End Property

		Public ReadOnly Property Resultado_Quali() As WhereParameter
			Get
				If _Resultado_Quali_W Is Nothing Then
					_Resultado_Quali_W = TearOff.Resultado_Quali
				End If
				Return _Resultado_Quali_W
			End Get
		End Property

		Public ReadOnly Property ComResal_Quali() As WhereParameter
			Get
				If _ComResal_Quali_W Is Nothing Then
					_ComResal_Quali_W = TearOff.ComResal_Quali
				End If
				Return _ComResal_Quali_W
			End Get
		End Property

		Public ReadOnly Property SisQuali_Quali() As WhereParameter
			Get
				If _SisQuali_Quali_W Is Nothing Then
					_SisQuali_Quali_W = TearOff.SisQuali_Quali
				End If
				Return _SisQuali_Quali_W
			End Get
		End Property

		Public ReadOnly Property Visita_Quali() As WhereParameter
			Get
				If _Visita_Quali_W Is Nothing Then
					_Visita_Quali_W = TearOff.Visita_Quali
				End If
				Return _Visita_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaVisita_Quali() As WhereParameter
			Get
				If _NotaVisita_Quali_W Is Nothing Then
					_NotaVisita_Quali_W = TearOff.NotaVisita_Quali
				End If
				Return _NotaVisita_Quali_W
			End Get
		End Property

		Public ReadOnly Property Verificar_Quali() As WhereParameter
			Get
				If _Verificar_Quali_W Is Nothing Then
					_Verificar_Quali_W = TearOff.Verificar_Quali
				End If
				Return _Verificar_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaVerificar_Quali() As WhereParameter
			Get
				If _NotaVerificar_Quali_W Is Nothing Then
					_NotaVerificar_Quali_W = TearOff.NotaVerificar_Quali
				End If
				Return _NotaVerificar_Quali_W
			End Get
		End Property

		Public ReadOnly Property Entrevista_Quali() As WhereParameter
			Get
				If _Entrevista_Quali_W Is Nothing Then
					_Entrevista_Quali_W = TearOff.Entrevista_Quali
				End If
				Return _Entrevista_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaEntrevista_Quali() As WhereParameter
			Get
				If _NotaEntrevista_Quali_W Is Nothing Then
					_NotaEntrevista_Quali_W = TearOff.NotaEntrevista_Quali
				End If
				Return _NotaEntrevista_Quali_W
			End Get
		End Property

		Public ReadOnly Property Outros_Quali() As WhereParameter
			Get
				If _Outros_Quali_W Is Nothing Then
					_Outros_Quali_W = TearOff.Outros_Quali
				End If
				Return _Outros_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaOutros_Quali() As WhereParameter
			Get
				If _NotaOutros_Quali_W Is Nothing Then
					_NotaOutros_Quali_W = TearOff.NotaOutros_Quali
				End If
				Return _NotaOutros_Quali_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quali() As WhereParameter
			Get
				If _UsrCad_Quali_W Is Nothing Then
					_UsrCad_Quali_W = TearOff.UsrCad_Quali
				End If
				Return _UsrCad_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtCad_Quali() As WhereParameter
			Get
				If _DtCad_Quali_W Is Nothing Then
					_DtCad_Quali_W = TearOff.DtCad_Quali
				End If
				Return _DtCad_Quali_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Quali() As WhereParameter
			Get
				If _UsrAlt_Quali_W Is Nothing Then
					_UsrAlt_Quali_W = TearOff.UsrAlt_Quali
				End If
				Return _UsrAlt_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_Quali() As WhereParameter
			Get
				If _DtAlt_Quali_W Is Nothing Then
					_DtAlt_Quali_W = TearOff.DtAlt_Quali
				End If
				Return _DtAlt_Quali_W
			End Get
		End Property

		Public ReadOnly Property Emp_Quali() As WhereParameter
			Get
				If _Emp_Quali_W Is Nothing Then
					_Emp_Quali_W = TearOff.Emp_Quali
				End If
				Return _Emp_Quali_W
			End Get
		End Property


		''' <summary>
		''' One cache per column. Nothing means no condition has been registered for that column
		''' through this clause since it was created or last reset.
		''' </summary>
		Private _Num_Quali_W As WhereParameter = Nothing
		Private _CodPes_Quali_W As WhereParameter = Nothing
		Private _Quali_Quali_W As WhereParameter = Nothing
		Private _DtQuali_Quali_W As WhereParameter = Nothing
		Private _Resultado_Quali_W As WhereParameter = Nothing
		Private _ComResal_Quali_W As WhereParameter = Nothing
		Private _SisQuali_Quali_W As WhereParameter = Nothing
		Private _Visita_Quali_W As WhereParameter = Nothing
		Private _NotaVisita_Quali_W As WhereParameter = Nothing
		Private _Verificar_Quali_W As WhereParameter = Nothing
		Private _NotaVerificar_Quali_W As WhereParameter = Nothing
		Private _Entrevista_Quali_W As WhereParameter = Nothing
		Private _NotaEntrevista_Quali_W As WhereParameter = Nothing
		Private _Outros_Quali_W As WhereParameter = Nothing
		Private _NotaOutros_Quali_W As WhereParameter = Nothing
		Private _UsrCad_Quali_W As WhereParameter = Nothing
		Private _DtCad_Quali_W As WhereParameter = Nothing
		Private _UsrAlt_Quali_W As WhereParameter = Nothing
		Private _DtAlt_Quali_W As WhereParameter = Nothing
		Private _Emp_Quali_W As WhereParameter = Nothing

		''' <summary>
		''' Call this to start a fresh set of conditions. After it, the next read of any column
		''' property registers a new condition with the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_Quali_W = Nothing
		_CodPes_Quali_W = Nothing
		_Quali_Quali_W = Nothing
		_DtQuali_Quali_W = Nothing
		_Resultado_Quali_W = Nothing
		_ComResal_Quali_W = Nothing
		_SisQuali_Quali_W = Nothing
		_Visita_Quali_W = Nothing
		_NotaVisita_Quali_W = Nothing
		_Verificar_Quali_W = Nothing
		_NotaVerificar_Quali_W = Nothing
		_Entrevista_Quali_W = Nothing
		_NotaEntrevista_Quali_W = Nothing
		_Outros_Quali_W = Nothing
		_NotaOutros_Quali_W = Nothing
		_UsrCad_Quali_W = Nothing
		_DtCad_Quali_W = Nothing
		_UsrAlt_Quali_W = Nothing
		_DtAlt_Quali_W = Nothing
		_Emp_Quali_W = Nothing
			' The cached fields and the query's list are cleared together. Clearing only the
			' fields would leave the old conditions in the query. Clearing only the query would
			' keep handing out parameters that are no longer registered.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		<System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Holds the owning clause, whose entity gives every property below access to Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_Quali() As WhereParameter
				Get
					' Each call creates and registers a new condition. Going through TearOff
					' directly twice for one column therefore adds two conditions, for example a
					' lower and an upper bound.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Quali, Parameters.Num_Quali)
					' The condition is registered under QuerySource, which ties it to this
					' entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same one passed to AddWhereParemeter, so changes
					' made to it after this call apply to the registered condition.
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quali_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quali_Quali, Parameters.Quali_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtQuali_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtQuali_Quali, Parameters.DtQuali_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Resultado_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Resultado_Quali, Parameters.Resultado_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComResal_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComResal_Quali, Parameters.ComResal_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SisQuali_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SisQuali_Quali, Parameters.SisQuali_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Visita_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Visita_Quali, Parameters.Visita_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaVisita_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaVisita_Quali, Parameters.NotaVisita_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Verificar_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Verificar_Quali, Parameters.Verificar_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaVerificar_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaVerificar_Quali, Parameters.NotaVerificar_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Entrevista_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Entrevista_Quali, Parameters.Entrevista_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaEntrevista_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaEntrevista_Quali, Parameters.NotaEntrevista_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Outros_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Outros_Quali, Parameters.Outros_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaOutros_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaOutros_Quali, Parameters.NotaOutros_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Quali, Parameters.UsrCad_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_Quali, Parameters.DtCad_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Quali, Parameters.UsrAlt_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_Quali, Parameters.DtAlt_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_Quali() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_Quali, Parameters.Emp_Quali)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class	
	
		
	''' <summary>
	''' Essa classe é usada como auxiliar na cláusula HAVING, '
	''' pode-se utilizar essa classe da seguinte maneira:
	''' 			
	''' <code>
	''' QualificacaoFornecedor.Aggregate("SUM(NomeColuna)>@Parameter")
	''' </code>
	'''  
	''' Ou de uma maneira que Previne SQL Injection:
	''' 			
	''' <code>
	''' QualificacaoFornecedor.Aggregate.Sum(QualificacaoFornecedor.Where.NomeColuna.Operand >= Valor)
	'''  QualificacaoFornecedor.Where.NomeColuna.Parameter.UsaWildCard = [bool]
	''' </code>		
	''' </summary>		
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class AggregateClause	
	
		''' <summary>
		''' The entity is kept only for its Query, which is used to add aggregate parameters and to
		''' flush them on reset.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _entity As BusinessEntity
				
		''' <summary>
		''' Created on first use of TearOff, like the WhereClause tear-off, and not cleared by
		''' AggregateClauseReset.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property 

		Public ReadOnly Property Num_Quali() As AggregateParameter
			Get
				If _Num_Quali_W Is Nothing Then
					' This follows the same caching as WhereClause: the first access registers the
					' parameter and later ones reuse it.
					_Num_Quali_W = TearOff.Num_Quali
				End If
				Return _Num_Quali_W
			End Get
		End Property

		Public ReadOnly Property CodPes_Quali() As AggregateParameter
			Get
				If _CodPes_Quali_W Is Nothing Then
					_CodPes_Quali_W = TearOff.CodPes_Quali
				End If
				Return _CodPes_Quali_W
			End Get
		End Property

		Public ReadOnly Property Quali_Quali() As AggregateParameter
			Get
				If _Quali_Quali_W Is Nothing Then
					_Quali_Quali_W = TearOff.Quali_Quali
				End If
				Return _Quali_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtQuali_Quali() As AggregateParameter
			Get
				If _DtQuali_Quali_W Is Nothing Then
					_DtQuali_Quali_W = TearOff.DtQuali_Quali
				End If
				Return _DtQuali_Quali_W
			End Get
		End Property

		''' <summary>
		''' Where.Resultado_Quali and Aggregate.Resultado_Quali are separate objects registered in
		''' separate lists, so resetting one clause leaves the other's entry in place.
		''' </summary>
		Public ReadOnly Property Resultado_Quali() As AggregateParameter
			Get
				If _Resultado_Quali_W Is Nothing Then
					_Resultado_Quali_W = TearOff.Resultado_Quali
				End If
				Return _Resultado_Quali_W
			End Get
		End Property

		Public ReadOnly Property ComResal_Quali() As AggregateParameter
			Get
				If _ComResal_Quali_W Is Nothing Then
					_ComResal_Quali_W = TearOff.ComResal_Quali
				End If
				Return _ComResal_Quali_W
			End Get
		End Property

		Public ReadOnly Property SisQuali_Quali() As AggregateParameter
			Get
				If _SisQuali_Quali_W Is Nothing Then
					_SisQuali_Quali_W = TearOff.SisQuali_Quali
				End If
				Return _SisQuali_Quali_W
			End Get
		End Property

		Public ReadOnly Property Visita_Quali() As AggregateParameter
			Get
				If _Visita_Quali_W Is Nothing Then
					_Visita_Quali_W = TearOff.Visita_Quali
				End If
				Return _Visita_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaVisita_Quali() As AggregateParameter
			Get
				If _NotaVisita_Quali_W Is Nothing Then
					_NotaVisita_Quali_W = TearOff.NotaVisita_Quali
				End If
				Return _NotaVisita_Quali_W
			End Get
		End Property

		Public ReadOnly Property Verificar_Quali() As AggregateParameter
			Get
				If _Verificar_Quali_W Is Nothing Then
					_Verificar_Quali_W = TearOff.Verificar_Quali
				End If
				Return _Verificar_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaVerificar_Quali() As AggregateParameter
			Get
				If _NotaVerificar_Quali_W Is Nothing Then
					_NotaVerificar_Quali_W = TearOff.NotaVerificar_Quali
				End If
				Return _NotaVerificar_Quali_W
			End Get
		End Property

		Public ReadOnly Property Entrevista_Quali() As AggregateParameter
			Get
				If _Entrevista_Quali_W Is Nothing Then
					_Entrevista_Quali_W = TearOff.Entrevista_Quali
				End If
				Return _Entrevista_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaEntrevista_Quali() As AggregateParameter
			Get
				If _NotaEntrevista_Quali_W Is Nothing Then
					_NotaEntrevista_Quali_W = TearOff.NotaEntrevista_Quali
				End If
				Return _NotaEntrevista_Quali_W
			End Get
		End Property

		Public ReadOnly Property Outros_Quali() As AggregateParameter
			Get
				If _Outros_Quali_W Is Nothing Then
					_Outros_Quali_W = TearOff.Outros_Quali
				End If
				Return _Outros_Quali_W
			End Get
		End Property

		Public ReadOnly Property NotaOutros_Quali() As AggregateParameter
			Get
				If _NotaOutros_Quali_W Is Nothing Then
					_NotaOutros_Quali_W = TearOff.NotaOutros_Quali
				End If
				Return _NotaOutros_Quali_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quali() As AggregateParameter
			Get
				If _UsrCad_Quali_W Is Nothing Then
					_UsrCad_Quali_W = TearOff.UsrCad_Quali
				End If
				Return _UsrCad_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtCad_Quali() As AggregateParameter
			Get
				If _DtCad_Quali_W Is Nothing Then
					_DtCad_Quali_W = TearOff.DtCad_Quali
				End If
				Return _DtCad_Quali_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Quali() As AggregateParameter
			Get
				If _UsrAlt_Quali_W Is Nothing Then
					_UsrAlt_Quali_W = TearOff.UsrAlt_Quali
				End If
				Return _UsrAlt_Quali_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_Quali() As AggregateParameter
			Get
				If _DtAlt_Quali_W Is Nothing Then
					_DtAlt_Quali_W = TearOff.DtAlt_Quali
				End If
				Return _DtAlt_Quali_W
			End Get
		End Property

		Public ReadOnly Property Emp_Quali() As AggregateParameter
			Get
				If _Emp_Quali_W Is Nothing Then
					_Emp_Quali_W = TearOff.Emp_Quali
				End If
				Return _Emp_Quali_W
			End Get
		End Property


		''' <summary>
		''' Each cache stays Nothing until its column property is first read, and
		''' AggregateClauseReset sets all twenty back to Nothing.
		''' </summary>
		Private _Num_Quali_W As AggregateParameter = Nothing
		Private _CodPes_Quali_W As AggregateParameter = Nothing
		Private _Quali_Quali_W As AggregateParameter = Nothing
		Private _DtQuali_Quali_W As AggregateParameter = Nothing
		Private _Resultado_Quali_W As AggregateParameter = Nothing
		Private _ComResal_Quali_W As AggregateParameter = Nothing
		Private _SisQuali_Quali_W As AggregateParameter = Nothing
		Private _Visita_Quali_W As AggregateParameter = Nothing
		Private _NotaVisita_Quali_W As AggregateParameter = Nothing
		Private _Verificar_Quali_W As AggregateParameter = Nothing
		Private _NotaVerificar_Quali_W As AggregateParameter = Nothing
		Private _Entrevista_Quali_W As AggregateParameter = Nothing
		Private _NotaEntrevista_Quali_W As AggregateParameter = Nothing
		Private _Outros_Quali_W As AggregateParameter = Nothing
		Private _NotaOutros_Quali_W As AggregateParameter = Nothing
		Private _UsrCad_Quali_W As AggregateParameter = Nothing
		Private _DtCad_Quali_W As AggregateParameter = Nothing
		Private _UsrAlt_Quali_W As AggregateParameter = Nothing
		Private _DtAlt_Quali_W As AggregateParameter = Nothing
		Private _Emp_Quali_W As AggregateParameter = Nothing

		''' <summary>
		''' Call this to start a new set of aggregates. The tear-off object itself is kept, and the
		''' next read of a column property registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_Quali_W = Nothing
		_CodPes_Quali_W = Nothing
		_Quali_Quali_W = Nothing
		_DtQuali_Quali_W = Nothing
		_Resultado_Quali_W = Nothing
		_ComResal_Quali_W = Nothing
		_SisQuali_Quali_W = Nothing
		_Visita_Quali_W = Nothing
		_NotaVisita_Quali_W = Nothing
		_Verificar_Quali_W = Nothing
		_NotaVerificar_Quali_W = Nothing
		_Entrevista_Quali_W = Nothing
		_NotaEntrevista_Quali_W = Nothing
		_Outros_Quali_W = Nothing
		_NotaOutros_Quali_W = Nothing
		_UsrCad_Quali_W = Nothing
		_DtCad_Quali_W = Nothing
		_UsrAlt_Quali_W = Nothing
		_DtAlt_Quali_W = Nothing
		_Emp_Quali_W = Nothing
			' This follows the same rule as WhereClauseReset: cached fields and the query's
			' aggregate list must be cleared together.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		<System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_Quali() As AggregateParameter
			Get
				' Each read builds a new AggregateParameter from the column name and a fresh
				' parameter and adds it to the query, so reading TearOff.Num_Quali twice adds two
				' entries.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Quali, Parameters.Num_Quali)
				' Unlike the WHERE tear-off, no table name is passed when the parameter is
				' registered.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The object returned is the same one just added to the query.
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Quali_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quali_Quali, Parameters.Quali_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtQuali_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtQuali_Quali, Parameters.DtQuali_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Resultado_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Resultado_Quali, Parameters.Resultado_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComResal_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComResal_Quali, Parameters.ComResal_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SisQuali_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SisQuali_Quali, Parameters.SisQuali_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Visita_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Visita_Quali, Parameters.Visita_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NotaVisita_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaVisita_Quali, Parameters.NotaVisita_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Verificar_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Verificar_Quali, Parameters.Verificar_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NotaVerificar_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaVerificar_Quali, Parameters.NotaVerificar_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Entrevista_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Entrevista_Quali, Parameters.Entrevista_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NotaEntrevista_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaEntrevista_Quali, Parameters.NotaEntrevista_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Outros_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Outros_Quali, Parameters.Outros_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NotaOutros_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaOutros_Quali, Parameters.NotaOutros_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Quali, Parameters.UsrCad_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCad_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_Quali, Parameters.DtCad_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Quali, Parameters.UsrAlt_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlt_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_Quali, Parameters.DtAlt_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Emp_Quali() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_Quali, Parameters.Emp_Quali)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
		End Class
	End Class	

	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinClause

		''' <summary>
		''' Wraps one join parameter, and every condition this clause creates or finds is kept in
		''' that parameter's JoinConditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing

		''' <summary>
		''' Created on first use around the same join parameter this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Only forwards the name. The column is recorded on the wrapped join parameter, not on
			' this entity.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears only the result columns taken from the joined table, and the join conditions
			' stay in place.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join parameter's dictionary and this clause's twenty cached conditions
		''' together, so no cached property keeps returning a condition that has left the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_Quali_J = Nothing
			_CodPes_Quali_J = Nothing
			_Quali_Quali_J = Nothing
			_DtQuali_Quali_J = Nothing
			_Resultado_Quali_J = Nothing
			_ComResal_Quali_J = Nothing
			_SisQuali_Quali_J = Nothing
			_Visita_Quali_J = Nothing
			_NotaVisita_Quali_J = Nothing
			_Verificar_Quali_J = Nothing
			_NotaVerificar_Quali_J = Nothing
			_Entrevista_Quali_J = Nothing
			_NotaEntrevista_Quali_J = Nothing
			_Outros_Quali_J = Nothing
			_NotaOutros_Quali_J = Nothing
			_UsrCad_Quali_J = Nothing
			_DtCad_Quali_J = Nothing
			_UsrAlt_Quali_J = Nothing
			_DtAlt_Quali_J = Nothing
			_Emp_Quali_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for the column, creating and registering it only when no condition
		''' with that name exists yet.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = _
				WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim condition As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName As String

			' With no source clause the column name stays bare. With one, it is qualified by that
			' clause's alias: alias "F" and "@Emp_Quali" give "[F].[Emp_Quali]".
			If FromJoinClause Is Nothing Then
				' Without a source clause, "@Emp_Quali" becomes "Emp_Quali", the same key the
				' TearOff properties use, so both paths share one condition per column.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
				ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Conditions are keyed by that name, so a second call for the same column returns the
			' existing condition instead of adding another one.
			If _joinparameter.JoinConditions.ContainsKey( ColumnName ) Then
				' An existing condition is returned with its own operand, and the Operand argument
				' of this call is not applied to it.
				condition = _joinparameter.JoinConditions( ColumnName )
			Else
				' A condition created here uses the operand passed in, Equal by default.
				condition = New Talledex.UAU.DAL.JoinCondition( ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition( condition )
			End If

			Return condition

		End Function

		Public ReadOnly Property Num_Quali() As JoinCondition
			Get
				' Cached for the lifetime of this JoinClause. TearOff also finds an existing
				' condition by name, so caching here adds no duplicate.
				If _Num_Quali_J Is Nothing Then
					_Num_Quali_J = TearOff.Num_Quali
				End If
				Return _Num_Quali_J
			End Get
		End Property

		Public ReadOnly Property CodPes_Quali() As JoinCondition
			Get
				If _CodPes_Quali_J Is Nothing Then
					_CodPes_Quali_J = TearOff.CodPes_Quali
				End If
				Return _CodPes_Quali_J
			End Get
		End Property

		Public ReadOnly Property Quali_Quali() As JoinCondition
			Get
				If _Quali_Quali_J Is Nothing Then
					_Quali_Quali_J = TearOff.Quali_Quali
				End If
				Return _Quali_Quali_J
			End Get
		End Property

		Public ReadOnly Property DtQuali_Quali() As JoinCondition
			Get
				If _DtQuali_Quali_J Is Nothing Then
					_DtQuali_Quali_J = TearOff.DtQuali_Quali
				End If
				Return _DtQuali_Quali_J
			End Get
		End Property

		Public ReadOnly Property Resultado_Quali() As JoinCondition
			Get
				If _Resultado_Quali_J Is Nothing Then
					_Resultado_Quali_J = TearOff.Resultado_Quali
				End If
				Return _Resultado_Quali_J
			End Get
		End Property

		Public ReadOnly Property ComResal_Quali() As JoinCondition
			Get
				If _ComResal_Quali_J Is Nothing Then
					_ComResal_Quali_J = TearOff.ComResal_Quali
				End If
				Return _ComResal_Quali_J
			End Get
		End Property

		Public ReadOnly Property SisQuali_Quali() As JoinCondition
			Get
				If _SisQuali_Quali_J Is Nothing Then
					_SisQuali_Quali_J = TearOff.SisQuali_Quali
				End If
				Return _SisQuali_Quali_J
			End Get
		End Property

		Public ReadOnly Property Visita_Quali() As JoinCondition
			Get
				If _Visita_Quali_J Is Nothing Then
					_Visita_Quali_J = TearOff.Visita_Quali
				End If
				Return _Visita_Quali_J
			End Get
		End Property

		Public ReadOnly Property NotaVisita_Quali() As JoinCondition
			Get
				If _NotaVisita_Quali_J Is Nothing Then
					_NotaVisita_Quali_J = TearOff.NotaVisita_Quali
				End If
				Return _NotaVisita_Quali_J
			End Get
		End Property

		Public ReadOnly Property Verificar_Quali() As JoinCondition
			Get
				If _Verificar_Quali_J Is Nothing Then
					_Verificar_Quali_J = TearOff.Verificar_Quali
				End If
				Return _Verificar_Quali_J
			End Get
		End Property

		Public ReadOnly Property NotaVerificar_Quali() As JoinCondition
			Get
				If _NotaVerificar_Quali_J Is Nothing Then
					_NotaVerificar_Quali_J = TearOff.NotaVerificar_Quali
				End If
				Return _NotaVerificar_Quali_J
			End Get
		End Property

		Public ReadOnly Property Entrevista_Quali() As JoinCondition
			Get
				If _Entrevista_Quali_J Is Nothing Then
					_Entrevista_Quali_J = TearOff.Entrevista_Quali
				End If
				Return _Entrevista_Quali_J
			End Get
		End Property

		Public ReadOnly Property NotaEntrevista_Quali() As JoinCondition
			Get
				If _NotaEntrevista_Quali_J Is Nothing Then
					_NotaEntrevista_Quali_J = TearOff.NotaEntrevista_Quali
				End If
				Return _NotaEntrevista_Quali_J
			End Get
		End Property

		Public ReadOnly Property Outros_Quali() As JoinCondition
			Get
				If _Outros_Quali_J Is Nothing Then
					_Outros_Quali_J = TearOff.Outros_Quali
				End If
				Return _Outros_Quali_J
			End Get
		End Property

		Public ReadOnly Property NotaOutros_Quali() As JoinCondition
			Get
				If _NotaOutros_Quali_J Is Nothing Then
					_NotaOutros_Quali_J = TearOff.NotaOutros_Quali
				End If
				Return _NotaOutros_Quali_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quali() As JoinCondition
			Get
				If _UsrCad_Quali_J Is Nothing Then
					_UsrCad_Quali_J = TearOff.UsrCad_Quali
				End If
				Return _UsrCad_Quali_J
			End Get
		End Property

		Public ReadOnly Property DtCad_Quali() As JoinCondition
			Get
				If _DtCad_Quali_J Is Nothing Then
					_DtCad_Quali_J = TearOff.DtCad_Quali
				End If
				Return _DtCad_Quali_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Quali() As JoinCondition
			Get
				If _UsrAlt_Quali_J Is Nothing Then
					_UsrAlt_Quali_J = TearOff.UsrAlt_Quali
				End If
				Return _UsrAlt_Quali_J
			End Get
		End Property

		Public ReadOnly Property DtAlt_Quali() As JoinCondition
			Get
				If _DtAlt_Quali_J Is Nothing Then
					_DtAlt_Quali_J = TearOff.DtAlt_Quali
				End If
				Return _DtAlt_Quali_J
			End Get
		End Property

		Public ReadOnly Property Emp_Quali() As JoinCondition
			Get
				If _Emp_Quali_J Is Nothing Then
					_Emp_Quali_J = TearOff.Emp_Quali
				End If
				Return _Emp_Quali_J
			End Get
		End Property


		Private _Num_Quali_J As JoinCondition = Nothing
		Private _CodPes_Quali_J As JoinCondition = Nothing
		Private _Quali_Quali_J As JoinCondition = Nothing
		Private _DtQuali_Quali_J As JoinCondition = Nothing
		Private _Resultado_Quali_J As JoinCondition = Nothing
		Private _ComResal_Quali_J As JoinCondition = Nothing
		Private _SisQuali_Quali_J As JoinCondition = Nothing
		Private _Visita_Quali_J As JoinCondition = Nothing
		Private _NotaVisita_Quali_J As JoinCondition = Nothing
		Private _Verificar_Quali_J As JoinCondition = Nothing
		Private _NotaVerificar_Quali_J As JoinCondition = Nothing
		Private _Entrevista_Quali_J As JoinCondition = Nothing
		Private _NotaEntrevista_Quali_J As JoinCondition = Nothing
		Private _Outros_Quali_J As JoinCondition = Nothing
		Private _NotaOutros_Quali_J As JoinCondition = Nothing
		Private _UsrCad_Quali_J As JoinCondition = Nothing
		Private _DtCad_Quali_J As JoinCondition = Nothing
		Private _UsrAlt_Quali_J As JoinCondition = Nothing
		Private _DtAlt_Quali_J As JoinCondition = Nothing
		Private _Emp_Quali_J As JoinCondition = Nothing

		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TearOffJoinParameter

			''' <summary>
			''' The argument is the join parameter itself, whose JoinConditions dictionary is shared
			''' with the JoinClause that made this tear-off.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' An existing condition for the column is reused, so repeated access never
					' adds a second condition under the same name.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Num_Quali)
					Else
						' The last argument carries this table's name, where AddJoinCondition
						' above passes Nothing.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_Quali, Parameters.Num_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_Quali) Then
						where = _clause.JoinConditions(ColumnNames.CodPes_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Quali_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Quali_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Quali_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Quali_Quali, Parameters.Quali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtQuali_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtQuali_Quali) Then
						where = _clause.JoinConditions(ColumnNames.DtQuali_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtQuali_Quali, Parameters.DtQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Resultado_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Resultado_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Resultado_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Resultado_Quali, Parameters.Resultado_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ComResal_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ComResal_Quali) Then
						where = _clause.JoinConditions(ColumnNames.ComResal_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ComResal_Quali, Parameters.ComResal_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property SisQuali_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.SisQuali_Quali) Then
						where = _clause.JoinConditions(ColumnNames.SisQuali_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.SisQuali_Quali, Parameters.SisQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Visita_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Visita_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Visita_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Visita_Quali, Parameters.Visita_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaVisita_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NotaVisita_Quali) Then
						where = _clause.JoinConditions(ColumnNames.NotaVisita_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NotaVisita_Quali, Parameters.NotaVisita_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Verificar_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Verificar_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Verificar_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Verificar_Quali, Parameters.Verificar_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaVerificar_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NotaVerificar_Quali) Then
						where = _clause.JoinConditions(ColumnNames.NotaVerificar_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NotaVerificar_Quali, Parameters.NotaVerificar_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Entrevista_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Entrevista_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Entrevista_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Entrevista_Quali, Parameters.Entrevista_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaEntrevista_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NotaEntrevista_Quali) Then
						where = _clause.JoinConditions(ColumnNames.NotaEntrevista_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NotaEntrevista_Quali, Parameters.NotaEntrevista_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Outros_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Outros_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Outros_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Outros_Quali, Parameters.Outros_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaOutros_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NotaOutros_Quali) Then
						where = _clause.JoinConditions(ColumnNames.NotaOutros_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NotaOutros_Quali, Parameters.NotaOutros_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Quali) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_Quali, Parameters.UsrCad_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtCad_Quali) Then
						where = _clause.JoinConditions(ColumnNames.DtCad_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtCad_Quali, Parameters.DtCad_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Quali) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_Quali, Parameters.UsrAlt_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_Quali) Then
						where = _clause.JoinConditions(ColumnNames.DtAlt_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtAlt_Quali, Parameters.DtAlt_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_Quali() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Emp_Quali) Then
						where = _clause.JoinConditions(ColumnNames.Emp_Quali)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Emp_Quali, Parameters.Emp_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificacaoFornecedor")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

		''' <summary>
		''' A typed list of joins whose indexer returns JoinClause wrappers.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		Public Sub New
			' Only calls the base constructor.
			MyBase.New
		End Sub
		''' <summary>
		''' This shadows the base indexer to return the typed wrapper. A new JoinClause is built on
		''' every call, so the conditions it caches do not last between calls. The conditions
		''' themselves are held by the join parameter and are found again by column name. An unknown
		''' alias returns Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias returns Nothing instead of
				' reaching the base indexer.
				If MyBase.Contains(JoinedAlias) Then
					' The base item is wrapped on every read, so two reads of the same alias give
					' two JoinClause objects over one join parameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class
End Class
		
		
