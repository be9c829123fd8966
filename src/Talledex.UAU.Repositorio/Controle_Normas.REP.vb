' Maps the ControleNormas table onto an entity built on SqlClientEntity, exposing each column as a
' typed property and as a string property in which an empty string stands for null. LoadAll and
' LoadByPrimaryKey build SQL text and pass it, with a parameter dictionary, to the base
' LoadFromSql. The overridden insert, update and delete builders share the parameter set from
' CreateParameters and the per-column factories in Parameters. Where, Aggregate and Joins lazily
' create helpers that register conditions on the base Query. The Info methods copy values between
' the current row and a ControleNormasInfo, with Num_ContNorma as the single key and identity.
Imports System
Imports System.Data

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

''' <summary>
''' Row values are read and written only through base members (GetField, the typed Get/Set helpers,
''' IsColumnNull, SetColumnNull and the cursor methods). This class holds the table name, the field
''' slots and the lazily built helper objects for column names, where, aggregate and join
''' conditions.
''' </summary>
Public MustInherit Class _ControleNormas
	Inherits SqlClientEntity
		
	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until the first call and is then reused for the
	''' life of the entity.
	''' </summary>
	Private mq As ControleNormasColumnNames

	Public Sub New() 
		' The table name is reused by LoadAll, LoadByPrimaryKey, the insert and delete SQL and
		' every where registration. The join tear-off conditions carry the literal
		' "ControleNormas" separately, so renaming the table means changing those too.
		Me.QuerySource = "ControleNormas"
	End Sub
	
	''' <summary>
	''' Overrides only to call the base. The overload that takes a ControleNormasInfo is the one
	''' that also fills the column values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
					
	End Sub
	
	''' <summary>
	''' Reads every row of QuerySource and returns whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' The statement has no placeholders, so Nothing is passed in place of a parameter
		' dictionary.
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the row whose Num_ContNorma equals the argument and returns the base LoadFromSql
	''' result. The dictionary has one entry, keyed by the Num_ContNorma parameter.
	''' CriaDeclaracaoParametros turns it into text that is placed in front of the SELECT, and
	''' GetWherePrimaryKey supplies the condition on the key column.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ContNorma As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wp As String = ""
		
		parametros.Add(_ControleNormas.Parameters.Num_ContNorma, Num_ContNorma)
		
		Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wp is still empty, so this line ends the text with "WHERE ". The key
		' condition is added only by the concatenation in the return statement. The declaration
		' text from the line above stays at the front of the statement.
		sqlParameters = sqlParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wp
		   
		' Read after the SELECT text is built and appended in the return statement. Example with
		' key 7: the text sent is the declaration text, then SELECT * FROM [ControleNormas] WHERE,
		' then the base key condition, with 7 passed through the dictionary.
		wp = MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sqlParameters + wp, parametros, CommandTypeEnum.adCmdText)
		
	End Function
	
	#Region "Funcao que retorna um objeto com o nome dos campos"
	''' <summary>
	''' Returns one ControleNormasColumnNames per entity, created on the first call. Its properties
	''' give the same strings as the ColumnNames constants. ColumnNames is marked ComVisible(False),
	''' while this nested type carries ComClass, so it is the form exposed through COM.
	''' </summary>
	Public Function ColumnNamesCOM() As ControleNormasColumnNames

		If mq Is Nothing Then
			mq = New ControleNormasColumnNames()
		End If

		Return mq

	End Function

	''' <summary>
	''' Maintains a copy of all of the Column names
	''' </summary>
	<ComClass()> _
	Public Class ControleNormasColumnNames

		''' <summary>
		''' Each property returns a literal equal to the matching ColumnNames constant. The rest of
		''' this class reads ColumnNames, not these properties, so both lists must be kept in step
		''' by hand when a column is added or renamed.
		''' </summary>
		Public ReadOnly Property Num_ContNorma As String
			Get
				Return "Num_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Codigo_ContNorma As String
			Get
				Return "Codigo_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Versao_ContNorma As String
			Get
				Return "Versao_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Titulo_ContNorma As String
			Get
				Return "Titulo_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Descri_ContNorma As String
			Get
				Return "Descri_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Origem_ContNorma As String
			Get
				Return "Origem_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Status_ContNorma As String
			Get
				Return "Status_ContNorma"
			End Get
		End Property

		Public ReadOnly Property UsrCad_ContNorma As String
			Get
				Return "UsrCad_ContNorma"
			End Get
		End Property

		Public ReadOnly Property DtCad_ContNorma As String
			Get
				Return "DtCad_ContNorma"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ContNorma As String
			Get
				Return "UsrAlt_ContNorma"
			End Get
		End Property

		Public ReadOnly Property DtAlt_ContNorma As String
			Get
				Return "DtAlt_ContNorma"
			End Get
		End Property

		Public ReadOnly Property Anexos_ContNorma As String
			Get
				Return "Anexos_ContNorma"
			End Get
		End Property


	End Class
	#End Region	
	
	#Region "Colunms object for Controle_Normas"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Used by the typed properties, the null checks in the string properties, the where,
		''' aggregate and join builders and the key lists. Each value must match the table column
		''' name exactly, because it is passed as a column name to the base and to the query
		''' builders.
		''' </summary>
		Public Const Num_ContNorma As String = "Num_ContNorma"
		Public Const Codigo_ContNorma As String = "Codigo_ContNorma"
		Public Const Versao_ContNorma As String = "Versao_ContNorma"
		Public Const Titulo_ContNorma As String = "Titulo_ContNorma"
		Public Const Descri_ContNorma As String = "Descri_ContNorma"
		Public Const Origem_ContNorma As String = "Origem_ContNorma"
		Public Const Status_ContNorma As String = "Status_ContNorma"
		Public Const UsrCad_ContNorma As String = "UsrCad_ContNorma"
		Public Const DtCad_ContNorma As String = "DtCad_ContNorma"
		Public Const UsrAlt_ContNorma As String = "UsrAlt_ContNorma"
		Public Const DtAlt_ContNorma As String = "DtAlt_ContNorma"
		Public Const Anexos_ContNorma As String = "Anexos_ContNorma"

	End Class
	#End Region	

	#Region "Properties" 
		''' <summary>
		''' Each accessor passes the column's slot in fields, together with its name, to the base
		''' GetField, then reads or writes through the base typed helper. These accessors make no
		''' null check of their own, unlike the s_ properties, so callers test IsColumnNull first
		''' when a column may be null.
		''' </summary>
		Public Overridable Property Num_ContNorma As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_ContNorma, ColumnNames.Num_ContNorma))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_ContNorma, ColumnNames.Num_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Codigo_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Codigo_ContNorma, ColumnNames.Codigo_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Codigo_ContNorma, ColumnNames.Codigo_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Versao_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Versao_ContNorma, ColumnNames.Versao_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Versao_ContNorma, ColumnNames.Versao_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Titulo_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Titulo_ContNorma, ColumnNames.Titulo_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Titulo_ContNorma, ColumnNames.Titulo_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Descri_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Descri_ContNorma, ColumnNames.Descri_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Descri_ContNorma, ColumnNames.Descri_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Origem_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Origem_ContNorma, ColumnNames.Origem_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Origem_ContNorma, ColumnNames.Origem_ContNorma), Value)
			End Set
		End Property

		''' <summary>
		''' Status_ContNorma is a Byte backed by a TinyInt parameter, so it holds 0 to 255.
		''' Anexos_ContNorma below uses the same mapping.
		''' </summary>
		Public Overridable Property Status_ContNorma As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Status_ContNorma, ColumnNames.Status_ContNorma))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Status_ContNorma, ColumnNames.Status_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ContNorma, ColumnNames.UsrCad_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_ContNorma, ColumnNames.UsrCad_ContNorma), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime properties pair with SqlDbType.DateTime parameters. DtAlt_ContNorma follows the
		''' same pattern.
		''' </summary>
		Public Overridable Property DtCad_ContNorma As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_ContNorma, ColumnNames.DtCad_ContNorma))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtCad_ContNorma, ColumnNames.DtCad_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_ContNorma As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ContNorma, ColumnNames.UsrAlt_ContNorma))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_ContNorma, ColumnNames.UsrAlt_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property DtAlt_ContNorma As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_ContNorma, ColumnNames.DtAlt_ContNorma))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_ContNorma, ColumnNames.DtAlt_ContNorma), Value)
			End Set
		End Property

		Public Overridable Property Anexos_ContNorma As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ContNorma, ColumnNames.Anexos_ContNorma))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_ContNorma, ColumnNames.Anexos_ContNorma), Value)
			End Set
		End Property


	#End Region
	
	#Region "String Properties"

		''' <summary>
		''' In the string form of each column, an empty string stands for database null. The getter
		''' returns String.Empty for a null column and otherwise the base text conversion. The
		''' setter nulls the column on an empty value. VB string equality treats Nothing as equal to
		''' String.Empty, so assigning Nothing also nulls the column. Any other value is converted
		''' by the base SetXAsString helper and stored through the typed property, so conversion
		''' errors come from that helper.
		''' </summary>
		Public Overridable Property s_Num_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ContNorma, ColumnNames.Num_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Num_ContNorma)
				Else
					' Example: "42" goes through SetIntegerAsString and is stored through
					' Num_ContNorma. An empty string never reaches the conversion.
					Me.Num_ContNorma = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Codigo_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Codigo_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_ContNorma, ColumnNames.Codigo_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Codigo_ContNorma)
				Else
					Me.Codigo_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Versao_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Versao_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Versao_ContNorma, ColumnNames.Versao_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Versao_ContNorma)
				Else
					Me.Versao_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Titulo_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Titulo_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Titulo_ContNorma, ColumnNames.Titulo_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Titulo_ContNorma)
				Else
					Me.Titulo_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descri_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Descri_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Descri_ContNorma, ColumnNames.Descri_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Descri_ContNorma)
				Else
					Me.Descri_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Origem_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Origem_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_ContNorma, ColumnNames.Origem_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Origem_ContNorma)
				Else
					Me.Origem_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The converted text is stored through the Byte property Status_ContNorma, so only values
		''' from 0 to 255 can be held.
		''' </summary>
		Public Overridable Property s_Status_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ContNorma, ColumnNames.Status_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Status_ContNorma)
				Else
					Me.Status_ContNorma = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ContNorma, ColumnNames.UsrCad_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UsrCad_ContNorma)
				Else
					Me.UsrCad_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Date text goes through GetDateTimeAsString and SetDateTimeAsString, so the formats read
		''' and produced are those of the base helpers.
		''' </summary>
		Public Overridable Property s_DtCad_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.DtCad_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_ContNorma, ColumnNames.DtCad_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DtCad_ContNorma)
				Else
					Me.DtCad_ContNorma = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrAlt_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrAlt_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ContNorma, ColumnNames.UsrAlt_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UsrAlt_ContNorma)
				Else
					Me.UsrAlt_ContNorma = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DtAlt_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.DtAlt_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_ContNorma, ColumnNames.DtAlt_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DtAlt_ContNorma)
				Else
					Me.DtAlt_ContNorma = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_ContNorma As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_ContNorma) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_ContNorma, ColumnNames.Anexos_ContNorma))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Anexos_ContNorma)
				Else
					Me.Anexos_ContNorma = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


	#End Region  

	#Region "Where Clause" 

		''' <summary>
		''' Created on first read and then kept for the entity's life. Conditions cached inside it
		''' persist between reads until WhereClauseReset is called.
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
		''' Same lazy creation as Where. Cached aggregate parameters persist until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property
			
		Private _whereClause As WhereClause = Nothing 		
		Private _aggregateClause As AggregateClause = Nothing 		

	#End Region	

	#Region "Fields Collection"
		
		''' <summary>
		''' Holds one slot per column, all starting as Nothing. The typed and string accessors pass
		''' these slots to GetField along with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields
		
		''' <summary>
		''' A private holder, so callers never see the Field slots. It has one property for each
		''' column in ColumnNames.
		''' </summary>
		Private Class MyFields 
		
			Public Property Num_ContNorma As UAUADODB.Field
			
			Public Property Codigo_ContNorma As UAUADODB.Field
			
			Public Property Versao_ContNorma As UAUADODB.Field
			
			Public Property Titulo_ContNorma As UAUADODB.Field
			
			Public Property Descri_ContNorma As UAUADODB.Field
			
			Public Property Origem_ContNorma As UAUADODB.Field
			
			Public Property Status_ContNorma As UAUADODB.Field
			
			Public Property UsrCad_ContNorma As UAUADODB.Field
			
			Public Property DtCad_ContNorma As UAUADODB.Field
			
			Public Property UsrAlt_ContNorma As UAUADODB.Field
			
			Public Property DtAlt_ContNorma As UAUADODB.Field
			
			Public Property Anexos_ContNorma As UAUADODB.Field
			
		End Class		
	#End Region	

	#Region "Aggregate Clause"
		''' <summary>
		''' Builds equality conditions for this entity's Query. Each property on the TearOff object
		''' creates a new WhereParameter and registers it every time it is read, while the
		''' same-named properties on WhereClause cache the first one. Example: reading
		''' Where.Num_ContNorma twice registers one parameter, while reading
		''' Where.TearOff.Num_ContNorma twice registers two, which is how two conditions on one
		''' column are made.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' The tear-off helper is created once per clause. It keeps a back reference to this
			''' clause to reach the entity's Query and QuerySource.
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
			
		
				Public ReadOnly Property Num_ContNorma() As WhereParameter
					Get
						' Every read builds a parameter with Operand.Equal from a fresh Parameters
						' factory call and adds it under the entity's QuerySource. The same object
						' is then returned to the caller.
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Num_ContNorma, Parameters.Num_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Codigo_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Codigo_ContNorma, Parameters.Codigo_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Versao_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Versao_ContNorma, Parameters.Versao_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Titulo_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Titulo_ContNorma, Parameters.Titulo_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Descri_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Descri_ContNorma, Parameters.Descri_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Origem_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Origem_ContNorma, Parameters.Origem_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Status_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Status_ContNorma, Parameters.Status_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrCad_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ContNorma, Parameters.UsrCad_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtCad_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.DtCad_ContNorma, Parameters.DtCad_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrAlt_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ContNorma, Parameters.UsrAlt_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtAlt_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.DtAlt_ContNorma, Parameters.DtAlt_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Anexos_ContNorma() As WhereParameter
					Get
						Dim resultado As WhereParameter = New WhereParameter(ColumnNames.Anexos_ContNorma, Parameters.Anexos_ContNorma, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, resultado)
						Return resultado
					End Get
				End Property


				Private _clause as WhereClause
			End Class
			
			''' <summary>
			''' On the first read this goes through TearOff and registers one condition. Later reads
			''' return the cached object without registering again.
			''' </summary>
			Public ReadOnly Property Num_ContNorma() As WhereParameter 
				Get
					If _Num_ContNorma_W Is Nothing Then
						_Num_ContNorma_W = TearOff.Num_ContNorma
					End If
					Return _Num_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Codigo_ContNorma() As WhereParameter 
				Get
					If _Codigo_ContNorma_W Is Nothing Then
						_Codigo_ContNorma_W = TearOff.Codigo_ContNorma
					End If
					Return _Codigo_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Versao_ContNorma() As WhereParameter 
				Get
					If _Versao_ContNorma_W Is Nothing Then
						_Versao_ContNorma_W = TearOff.Versao_ContNorma
					End If
					Return _Versao_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Titulo_ContNorma() As WhereParameter 
				Get
					If _Titulo_ContNorma_W Is Nothing Then
						_Titulo_ContNorma_W = TearOff.Titulo_ContNorma
					End If
					Return _Titulo_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Descri_ContNorma() As WhereParameter 
				Get
					If _Descri_ContNorma_W Is Nothing Then
						_Descri_ContNorma_W = TearOff.Descri_ContNorma
					End If
					Return _Descri_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Origem_ContNorma() As WhereParameter 
				Get
					If _Origem_ContNorma_W Is Nothing Then
						_Origem_ContNorma_W = TearOff.Origem_ContNorma
					End If
					Return _Origem_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Status_ContNorma() As WhereParameter 
				Get
					If _Status_ContNorma_W Is Nothing Then
						_Status_ContNorma_W = TearOff.Status_ContNorma
					End If
					Return _Status_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_ContNorma() As WhereParameter 
				Get
					If _UsrCad_ContNorma_W Is Nothing Then
						_UsrCad_ContNorma_W = TearOff.UsrCad_ContNorma
					End If
					Return _UsrCad_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property DtCad_ContNorma() As WhereParameter 
				Get
					If _DtCad_ContNorma_W Is Nothing Then
						_DtCad_ContNorma_W = TearOff.DtCad_ContNorma
					End If
					Return _DtCad_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ContNorma() As WhereParameter 
				Get
					If _UsrAlt_ContNorma_W Is Nothing Then
						_UsrAlt_ContNorma_W = TearOff.UsrAlt_ContNorma
					End If
					Return _UsrAlt_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property DtAlt_ContNorma() As WhereParameter 
				Get
					If _DtAlt_ContNorma_W Is Nothing Then
						_DtAlt_ContNorma_W = TearOff.DtAlt_ContNorma
					End If
					Return _DtAlt_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Anexos_ContNorma() As WhereParameter 
				Get
					If _Anexos_ContNorma_W Is Nothing Then
						_Anexos_ContNorma_W = TearOff.Anexos_ContNorma
					End If
					Return _Anexos_ContNorma_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column for the properties above. Each stays Nothing until its
			''' property is first read, and WhereClauseReset sets it back to Nothing.
			''' </summary>
			Private _Num_ContNorma_W As WhereParameter = Nothing
			Private _Codigo_ContNorma_W As WhereParameter = Nothing
			Private _Versao_ContNorma_W As WhereParameter = Nothing
			Private _Titulo_ContNorma_W As WhereParameter = Nothing
			Private _Descri_ContNorma_W As WhereParameter = Nothing
			Private _Origem_ContNorma_W As WhereParameter = Nothing
			Private _Status_ContNorma_W As WhereParameter = Nothing
			Private _UsrCad_ContNorma_W As WhereParameter = Nothing
			Private _DtCad_ContNorma_W As WhereParameter = Nothing
			Private _UsrAlt_ContNorma_W As WhereParameter = Nothing
			Private _DtAlt_ContNorma_W As WhereParameter = Nothing
			Private _Anexos_ContNorma_W As WhereParameter = Nothing

			''' <summary>
			''' Clears every cached where parameter and then flushes the Query's where list. Without
			''' the flush, the Query would keep the old conditions while the next property read
			''' registered a new one beside them.
			''' </summary>
			Public Sub WhereClauseReset()

				_Num_ContNorma_W = Nothing
				_Codigo_ContNorma_W = Nothing
				_Versao_ContNorma_W = Nothing
				_Titulo_ContNorma_W = Nothing
				_Descri_ContNorma_W = Nothing
				_Origem_ContNorma_W = Nothing
				_Status_ContNorma_W = Nothing
				_UsrCad_ContNorma_W = Nothing
				_DtCad_ContNorma_W = Nothing
				_UsrAlt_ContNorma_W = Nothing
				_DtAlt_ContNorma_W = Nothing
				_Anexos_ContNorma_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity as BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class
			
		''' <summary>
		''' Uses the same caching scheme as WhereClause. Parameters go to AddAggregateParameter
		''' without the QuerySource, and AggregateClauseReset flushes the aggregate list.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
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

			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Num_ContNorma() As AggregateParameter
					Get
						' Each read adds another AggregateParameter for the column. The cached
						' properties on AggregateClause register a column only once.
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Num_ContNorma, Parameters.Num_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Codigo_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ContNorma, Parameters.Codigo_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Versao_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Versao_ContNorma, Parameters.Versao_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Titulo_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Titulo_ContNorma, Parameters.Titulo_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Descri_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Descri_ContNorma, Parameters.Descri_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Origem_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ContNorma, Parameters.Origem_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Status_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Status_ContNorma, Parameters.Status_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrCad_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ContNorma, Parameters.UsrCad_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtCad_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_ContNorma, Parameters.DtCad_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrAlt_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ContNorma, Parameters.UsrAlt_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtAlt_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_ContNorma, Parameters.DtAlt_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Anexos_ContNorma() As AggregateParameter
					Get
						Dim resultado As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ContNorma, Parameters.Anexos_ContNorma)
						Me._clause._entity.Query.AddAggregateParameter(resultado)
						Return resultado
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
			
			''' <summary>
			''' Cached form. The first read registers through TearOff, and later reads return the
			''' same AggregateParameter until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property Num_ContNorma() As AggregateParameter 
				Get
					If _Num_ContNorma_W Is Nothing Then
						_Num_ContNorma_W = TearOff.Num_ContNorma
					End If
					Return _Num_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Codigo_ContNorma() As AggregateParameter 
				Get
					If _Codigo_ContNorma_W Is Nothing Then
						_Codigo_ContNorma_W = TearOff.Codigo_ContNorma
					End If
					Return _Codigo_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Versao_ContNorma() As AggregateParameter 
				Get
					If _Versao_ContNorma_W Is Nothing Then
						_Versao_ContNorma_W = TearOff.Versao_ContNorma
					End If
					Return _Versao_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Titulo_ContNorma() As AggregateParameter 
				Get
					If _Titulo_ContNorma_W Is Nothing Then
						_Titulo_ContNorma_W = TearOff.Titulo_ContNorma
					End If
					Return _Titulo_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Descri_ContNorma() As AggregateParameter 
				Get
					If _Descri_ContNorma_W Is Nothing Then
						_Descri_ContNorma_W = TearOff.Descri_ContNorma
					End If
					Return _Descri_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Origem_ContNorma() As AggregateParameter 
				Get
					If _Origem_ContNorma_W Is Nothing Then
						_Origem_ContNorma_W = TearOff.Origem_ContNorma
					End If
					Return _Origem_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Status_ContNorma() As AggregateParameter 
				Get
					If _Status_ContNorma_W Is Nothing Then
						_Status_ContNorma_W = TearOff.Status_ContNorma
					End If
					Return _Status_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_ContNorma() As AggregateParameter 
				Get
					If _UsrCad_ContNorma_W Is Nothing Then
						_UsrCad_ContNorma_W = TearOff.UsrCad_ContNorma
					End If
					Return _UsrCad_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property DtCad_ContNorma() As AggregateParameter 
				Get
					If _DtCad_ContNorma_W Is Nothing Then
						_DtCad_ContNorma_W = TearOff.DtCad_ContNorma
					End If
					Return _DtCad_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ContNorma() As AggregateParameter 
				Get
					If _UsrAlt_ContNorma_W Is Nothing Then
						_UsrAlt_ContNorma_W = TearOff.UsrAlt_ContNorma
					End If
					Return _UsrAlt_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property DtAlt_ContNorma() As AggregateParameter 
				Get
					If _DtAlt_ContNorma_W Is Nothing Then
						_DtAlt_ContNorma_W = TearOff.DtAlt_ContNorma
					End If
					Return _DtAlt_ContNorma_W
				End Get
			End Property

			Public ReadOnly Property Anexos_ContNorma() As AggregateParameter 
				Get
					If _Anexos_ContNorma_W Is Nothing Then
						_Anexos_ContNorma_W = TearOff.Anexos_ContNorma
					End If
					Return _Anexos_ContNorma_W
				End Get
			End Property

			Private _Num_ContNorma_W As AggregateParameter = Nothing
			Private _Codigo_ContNorma_W As AggregateParameter = Nothing
			Private _Versao_ContNorma_W As AggregateParameter = Nothing
			Private _Titulo_ContNorma_W As AggregateParameter = Nothing
			Private _Descri_ContNorma_W As AggregateParameter = Nothing
			Private _Origem_ContNorma_W As AggregateParameter = Nothing
			Private _Status_ContNorma_W As AggregateParameter = Nothing
			Private _UsrCad_ContNorma_W As AggregateParameter = Nothing
			Private _DtCad_ContNorma_W As AggregateParameter = Nothing
			Private _UsrAlt_ContNorma_W As AggregateParameter = Nothing
			Private _DtAlt_ContNorma_W As AggregateParameter = Nothing
			Private _Anexos_ContNorma_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cache and the Query's aggregate list together, so both start empty. The
			''' next read of a cached property registers a fresh parameter.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Num_ContNorma_W = Nothing
				_Codigo_ContNorma_W = Nothing
				_Versao_ContNorma_W = Nothing
				_Titulo_ContNorma_W = Nothing
				_Descri_ContNorma_W = Nothing
				_Origem_ContNorma_W = Nothing
				_Status_ContNorma_W = Nothing
				_UsrCad_ContNorma_W = Nothing
				_DtCad_ContNorma_W = Nothing
				_UsrAlt_ContNorma_W = Nothing
				_DtAlt_ContNorma_W = Nothing
				_Anexos_ContNorma_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity as BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class
	#End Region	

	#Region "Join Clause"
		''' <summary>
		''' Wraps a JoinParameter from the Joins list and builds conditions on this table's columns.
		''' Conditions are stored in the JoinParameter's JoinConditions by column name. So, unlike
		''' the where tear-off, reading a tear-off property twice returns the existing condition
		''' instead of adding another.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						' The tear-off receives the JoinParameter itself, not this clause.
						' Conditions it adds therefore live on the shared JoinParameter and
						' outlast this wrapper.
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

		
				Public ReadOnly Property Num_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						' The lookup by column name keeps one condition per column on a
						' JoinParameter, whichever JoinClause wrapper asks for it.
						If Not Me._clause.JoinConditions.ContainsKey("Num_ContNorma") then
							' New conditions use Operand.Equal, an empty string, False and Nothing
							' for the remaining arguments. They carry the literal table name
							' "ControleNormas", the same text as QuerySource.
							resultado = New JoinCondition(ColumnNames.Num_ContNorma, Parameters.Num_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Num_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Codigo_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Codigo_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Codigo_ContNorma, Parameters.Codigo_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Codigo_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Versao_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Versao_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Versao_ContNorma, Parameters.Versao_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Versao_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Titulo_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Titulo_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Titulo_ContNorma, Parameters.Titulo_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Titulo_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Descri_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Descri_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Descri_ContNorma, Parameters.Descri_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Descri_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Origem_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Origem_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Origem_ContNorma, Parameters.Origem_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Origem_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Status_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Status_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Status_ContNorma, Parameters.Status_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Status_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrCad_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("UsrCad_ContNorma") then
							resultado = New JoinCondition(ColumnNames.UsrCad_ContNorma, Parameters.UsrCad_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("UsrCad_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtCad_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("DtCad_ContNorma") then
							resultado = New JoinCondition(ColumnNames.DtCad_ContNorma, Parameters.DtCad_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("DtCad_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property UsrAlt_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("UsrAlt_ContNorma") then
							resultado = New JoinCondition(ColumnNames.UsrAlt_ContNorma, Parameters.UsrAlt_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("UsrAlt_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property DtAlt_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("DtAlt_ContNorma") then
							resultado = New JoinCondition(ColumnNames.DtAlt_ContNorma, Parameters.DtAlt_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("DtAlt_ContNorma")
						End If
						Return resultado
					End Get
				End Property

				Public ReadOnly Property Anexos_ContNorma() As JoinCondition
					Get
						Dim resultado As JoinCondition = Nothing
						If Not Me._clause.JoinConditions.ContainsKey("Anexos_ContNorma") then
							resultado = New JoinCondition(ColumnNames.Anexos_ContNorma, Parameters.Anexos_ContNorma, "", WhereParameter.Operand.Equal, False, Nothing, "ControleNormas")
							Me._clause.AddJoinCondition(resultado)	
						Else
							resultado = Me._clause.JoinConditions("Anexos_ContNorma")
						End If
						Return resultado
					End Get
				End Property


				Private _clause as JoinParameter
			End Class

			''' <summary>
			''' Passes the column name straight to the JoinParameter to include it among the joined
			''' table's result columns. ClearResultColumn hands the clearing to the same
			''' JoinParameter.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()

				Me._joinparameter.ClearResultColumnFromJoinedTable()

			End Sub
		
			Protected Sub ClearJoinConditions()

				' Removes every condition on this join, including those returned earlier.
				' JoinCondition objects cached in this instance are set back to Nothing as well,
				' so the next read registers a new condition.
				Me._joinparameter.JoinConditions.Clear()
				Me._Num_ContNorma_J = Nothing
				Me._Codigo_ContNorma_J = Nothing
				Me._Versao_ContNorma_J = Nothing
				Me._Titulo_ContNorma_J = Nothing
				Me._Descri_ContNorma_J = Nothing
				Me._Origem_ContNorma_J = Nothing
				Me._Status_ContNorma_J = Nothing
				Me._UsrCad_ContNorma_J = Nothing
				Me._DtCad_ContNorma_J = Nothing
				Me._UsrAlt_ContNorma_J = Nothing
				Me._DtAlt_ContNorma_J = Nothing
				Me._Anexos_ContNorma_J = Nothing

			End Sub

			''' <summary>
			''' Builds a condition on a column named by a Parameter, which allows columns from
			''' another join. The column text is the parameter name with every @ removed, qualified
			''' by the other clause's alias when FromJoinClause is given. Example:
			''' Parameters.Codigo_ContNorma with alias N gives [N].[Codigo_ContNorma]; with Nothing
			''' it gives Codigo_ContNorma. An existing condition with the same text is returned as
			''' it stands, so a different Operand on a repeat call has no effect.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional ByVal [Operand] As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim column as String

				If FromJoinClause Is Nothing Then
					column = ColumnParameter.Name.Replace("@","")
				Else
					column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
				End If

				If Me._joinparameter.JoinConditions.ContainsKey(column) Then
					Return Me._joinparameter.JoinConditions(column)
				End If
				
				' Unlike the tear-off conditions, the table argument here is Nothing. Any alias is
				' already part of the column text.
				dim resultado as New JoinCondition(column, ColumnParameter, "", [Operand], False, Nothing, nothing)
				
				Me._joinparameter.AddJoinCondition(resultado)	
				
				Return resultado

			End Function
			
			''' <summary>
			''' Cached on this JoinClause instance. Joins builds a new JoinClause on every lookup,
			''' so this cache lasts only while the caller keeps the instance. The condition itself
			''' stays in JoinConditions, and the tear-off finds it again through a later wrapper.
			''' </summary>
			Public ReadOnly Property Num_ContNorma() As JoinCondition 
				Get
					If _Num_ContNorma_J Is Nothing Then
						_Num_ContNorma_J = TearOff.Num_ContNorma
					End If
					Return _Num_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Codigo_ContNorma() As JoinCondition 
				Get
					If _Codigo_ContNorma_J Is Nothing Then
						_Codigo_ContNorma_J = TearOff.Codigo_ContNorma
					End If
					Return _Codigo_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Versao_ContNorma() As JoinCondition 
				Get
					If _Versao_ContNorma_J Is Nothing Then
						_Versao_ContNorma_J = TearOff.Versao_ContNorma
					End If
					Return _Versao_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Titulo_ContNorma() As JoinCondition 
				Get
					If _Titulo_ContNorma_J Is Nothing Then
						_Titulo_ContNorma_J = TearOff.Titulo_ContNorma
					End If
					Return _Titulo_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Descri_ContNorma() As JoinCondition 
				Get
					If _Descri_ContNorma_J Is Nothing Then
						_Descri_ContNorma_J = TearOff.Descri_ContNorma
					End If
					Return _Descri_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Origem_ContNorma() As JoinCondition 
				Get
					If _Origem_ContNorma_J Is Nothing Then
						_Origem_ContNorma_J = TearOff.Origem_ContNorma
					End If
					Return _Origem_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Status_ContNorma() As JoinCondition 
				Get
					If _Status_ContNorma_J Is Nothing Then
						_Status_ContNorma_J = TearOff.Status_ContNorma
					End If
					Return _Status_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_ContNorma() As JoinCondition 
				Get
					If _UsrCad_ContNorma_J Is Nothing Then
						_UsrCad_ContNorma_J = TearOff.UsrCad_ContNorma
					End If
					Return _UsrCad_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property DtCad_ContNorma() As JoinCondition 
				Get
					If _DtCad_ContNorma_J Is Nothing Then
						_DtCad_ContNorma_J = TearOff.DtCad_ContNorma
					End If
					Return _DtCad_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ContNorma() As JoinCondition 
				Get
					If _UsrAlt_ContNorma_J Is Nothing Then
						_UsrAlt_ContNorma_J = TearOff.UsrAlt_ContNorma
					End If
					Return _UsrAlt_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property DtAlt_ContNorma() As JoinCondition 
				Get
					If _DtAlt_ContNorma_J Is Nothing Then
						_DtAlt_ContNorma_J = TearOff.DtAlt_ContNorma
					End If
					Return _DtAlt_ContNorma_J
				End Get
			End Property

			Public ReadOnly Property Anexos_ContNorma() As JoinCondition 
				Get
					If _Anexos_ContNorma_J Is Nothing Then
						_Anexos_ContNorma_J = TearOff.Anexos_ContNorma
					End If
					Return _Anexos_ContNorma_J
				End Get
			End Property

			Private _Num_ContNorma_J As JoinCondition = Nothing
			Private _Codigo_ContNorma_J As JoinCondition = Nothing
			Private _Versao_ContNorma_J As JoinCondition = Nothing
			Private _Titulo_ContNorma_J As JoinCondition = Nothing
			Private _Descri_ContNorma_J As JoinCondition = Nothing
			Private _Origem_ContNorma_J As JoinCondition = Nothing
			Private _Status_ContNorma_J As JoinCondition = Nothing
			Private _UsrCad_ContNorma_J As JoinCondition = Nothing
			Private _DtCad_ContNorma_J As JoinCondition = Nothing
			Private _UsrAlt_ContNorma_J As JoinCondition = Nothing
			Private _DtAlt_ContNorma_J As JoinCondition = Nothing
			Private _Anexos_ContNorma_J As JoinCondition = Nothing

			Private _joinparameter as JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class
	#End Region	

	#Region "Joins Proxy"
		''' <summary>
		''' A typed view over the query's join list. Indexing by alias returns a JoinClause for that
		''' alias, or Nothing when the alias is not in the list. A new wrapper is built on every
		''' index, so two lookups of one alias give two JoinClause objects over the same
		''' JoinParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

			Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Return new JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return nothing
					End If
				End Get
			End Property
		
		End Class

		Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Created once and handed to Query.SetJoins at that moment, so later reads return the same
		''' proxy the query was given.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

	#End Region
	
	''' <summary>
	''' Builds a text INSERT whose column list and ? placeholders come from the parameters
	''' CreateParameters appended, skipping Num_ContNorma, followed by a SELECT that assigns
	''' SCOPE_IDENTITY() to one more placeholder. Text commands bind ? by position, so the eleven
	''' value placeholders take the first eleven parameters. The last ? takes Num_ContNorma, which
	''' CreateParameters appends last.
	''' </summary>
	Protected overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd AS UAUADODB.Command = new UAUADODB.CommandClass
        Dim str_declare as new StringBuilder()
        Dim str_values as new StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		Dim param As Parameter
        For Each param In cmd.Parameters
            ' Compares by name to leave the key out of the column list, since it is the identity
            ' column whose value comes back from SCOPE_IDENTITY().
            If Not param.Name = Parameters.Num_ContNorma.name Then
        str_declare.Append("[")
		str_declare.Append(param.Name.Replace("@", ""))
		str_declare.Append("],")
		str_values.Append("?,")
            End If
        Next
        Dim param_identity as new  UAUADODB.ParameterClass
        
		
        ' The key parameter stays in the collection as the twelfth and final positional value.
        ' Marking it as output lets the identity selected after the insert come back through it.
        cmd.Parameters.Item(Parameters.Num_ContNorma.name).Direction = ParameterDirectionEnum.adParamOutput 
		
		  
		' ToString(0, Length - 1) drops the trailing comma. Example with three columns:
		' "[A],[B],[C]," becomes "[A],[B],[C]" and "?,?,?," becomes "?,?,?". Neither builder is
		' ever empty here, because CreateParameters always appends eleven non-key parameters.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		  me.QuerySource, _
          str_declare.ToString(0, str_declare.Length - 1), _
          str_values.ToString(0, str_values.Length - 1), _
         "?")
        return cmd
        End Function	

	''' <summary>
	''' Uses the same parameter set and order as the insert, with the key last. The SQL text is left
	''' to the base GetSQLUpdate, built from that collection.
	''' </summary>
	Protected overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		
	  	Me.CreateParameters(cmd)
	
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function	
	
	''' <summary>
	''' Appends only the key parameter. The statement is its declaration text followed by a DELETE
	''' on the table, filtered by the base key condition, the same shape LoadByPrimaryKey uses for
	''' its SELECT.
	''' </summary>
	Protected overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim str_declare as new StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_ContNorma)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

		Return cmd

	End Function	
	
	
	''' <summary>
	''' Generates the parameters collection for the update and insert commands
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Each line reads a Parameters property, which calls CriaADODBAParameter on every read, so
		' no parameter is held between commands in this class.
		cmd.Parameters.Append(Parameters.Codigo_ContNorma)

		cmd.Parameters.Append(Parameters.Versao_ContNorma)

		cmd.Parameters.Append(Parameters.Titulo_ContNorma)

		cmd.Parameters.Append(Parameters.Descri_ContNorma)

		cmd.Parameters.Append(Parameters.Origem_ContNorma)

		cmd.Parameters.Append(Parameters.Status_ContNorma)

		cmd.Parameters.Append(Parameters.UsrCad_ContNorma)

		cmd.Parameters.Append(Parameters.DtCad_ContNorma)

		cmd.Parameters.Append(Parameters.UsrAlt_ContNorma)

		cmd.Parameters.Append(Parameters.DtAlt_ContNorma)

		cmd.Parameters.Append(Parameters.Anexos_ContNorma)


		' Kept last so that the insert's final ? placeholder, which receives SCOPE_IDENTITY(),
		' binds to the key. New columns belong above this line.
		cmd.Parameters.Append(Parameters.Num_ContNorma)

	End Sub	


	''' <summary>
	''' Returns the primary key field names
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A single key column. LoadByPrimaryKey and GetDeleteCommand each supply only the
		' Num_ContNorma parameter, so a key with more columns would need those methods to add the
		' others.
		Return New String(){ ColumnNames.Num_ContNorma}
	End Function

	''' <summary>
	''' Returns the identity field name
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		' The same column is both key and identity. That is why GetInsertCommand leaves it out of
		' the column list and reads it back as an output.
		Return ColumnNames.Num_ContNorma
	End Function

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row, with Rewind placing the
	''' cursor on the first row. An Index of 0 or less stays on the first row. An Index of 3 makes
	''' three moves and lands on the fourth row. An Index at or above RowCount makes RowCount - 1
	''' moves, so with RowCount 5 the cursor ends on the last row. The cost grows with Index because
	''' every call starts again from the first row.
	''' </summary>
	Public Sub Item(ByVal Index AS Integer)
        Dim i As Integer
        If Index >= RowCount Then
            Rewind()
            ' Edge case: with RowCount 0, any Index of 0 or more takes this branch. The loop from
            ' 0 to -2 runs no times, so only Rewind happens.
            For i = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
	End Sub
	
	#Region "Métodos Add Alter Delete e filtros - Lista"
		''' <summary>
		''' Shared check run by AddNew, Insert and Alter before any data is touched. The bare Throw
		''' passes exceptions up with their original stack.
		''' </summary>
		Private Sub ValidaDados(ByVal objControleNormasInfo As ControleNormasInfo)
		Try
			Me.ValidaDadosNotNull(objControleNormasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_ContNorma As Integer)
				
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objControleNormasInfo As ControleNormasInfo)
		Dim ErroValidacao As String = ""
        Try
			If ErroValidacao <> "" Then
                Throw New ExceptionValoresInvalidos("", ErroValidacao)
            End If
        Catch ex As Exception
            Throw
        End Try  		
	End Sub
	
	''' <summary>
	''' Writes an info object into the loaded rows. When rows are loaded, FindByPrimaryKey moves to
	''' the row with the same key, and a new row is added only when none is found (EOF), so an
	''' existing row is overwritten in place. With no rows loaded, a new row is always added.
	''' Num_ContNorma is never copied from the info object onto the target row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objControleNormasInfo As ControleNormasInfo)

		Try
			Me.ValidaDados(objControleNormasInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objControleNormasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Each column is copied null for null: a column the info reports as null is nulled
			' here, otherwise the typed property is assigned. An existing row that had a value
			' therefore loses it when the info holds null for that column.
			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Codigo_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Codigo_ContNorma)
			Else
				Me.Codigo_ContNorma = objControleNormasInfo.Codigo_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Versao_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Versao_ContNorma)
			Else
				Me.Versao_ContNorma = objControleNormasInfo.Versao_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Titulo_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Titulo_ContNorma)
			Else
				Me.Titulo_ContNorma = objControleNormasInfo.Titulo_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Descri_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Descri_ContNorma)
			Else
				Me.Descri_ContNorma = objControleNormasInfo.Descri_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Origem_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Origem_ContNorma)
			Else
				Me.Origem_ContNorma = objControleNormasInfo.Origem_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Status_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Status_ContNorma)
			Else
				Me.Status_ContNorma = objControleNormasInfo.Status_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.UsrCad_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.UsrCad_ContNorma)
			Else
				Me.UsrCad_ContNorma = objControleNormasInfo.UsrCad_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.DtCad_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.DtCad_ContNorma)
			Else
				Me.DtCad_ContNorma = objControleNormasInfo.DtCad_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.UsrAlt_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.UsrAlt_ContNorma)
			Else
				Me.UsrAlt_ContNorma = objControleNormasInfo.UsrAlt_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.DtAlt_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.DtAlt_ContNorma)
			Else
				Me.DtAlt_ContNorma = objControleNormasInfo.DtAlt_ContNorma
			End If

			If objControleNormasInfo.IsColumnNull(objControleNormasInfo.ColumnNames.Anexos_ContNorma) Then
				Me.SetColumnNull(objControleNormasInfo.ColumnNames.Anexos_ContNorma)
			Else
				Me.Anexos_ContNorma = objControleNormasInfo.Anexos_ContNorma
			End If

			
		Catch ex As Exception
			Throw
		End Try

    End Sub


	''' <summary>
	''' Validates, hands the info to the base Insert, and then returns Num_ContNorma read from the
	''' same info object. The returned key is whatever value the info holds once the base call
	''' finishes.
	''' </summary>
	Public Function Insert(ByVal objControleNormasInfo As ControleNormasInfo) As Integer
		Try
			Me.ValidaDados(objControleNormasInfo)
	
			MyBase.Insert(objControleNormasInfo)
			Return objControleNormasInfo.Num_ContNorma
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates and hands the whole update to the base Alter. Unlike AddNew, it does not
	''' reposition or change the loaded rows in this class.
	''' </summary>
	Public Sub Alter(ByVal objControleNormasInfo As ControleNormasInfo)
		Try

			Me.ValidaDados(objControleNormasInfo)

            MyBase.Alter(objControleNormasInfo)

        Catch ex As Exception
			Throw
        End Try
    End Sub


	''' <summary>
	''' Wraps the key in a new info object with only Num_ContNorma assigned and passes it to the
	''' info overload, so both overloads share the same database and in-memory steps.
	''' </summary>
	Public Sub Delete(ByVal Num_ContNorma As Integer)

		Try
			Me.ValidaDELETE(Num_ContNorma)
		
			Dim obj as New ControleNormasInfo()
			obj.Num_ContNorma = Num_ContNorma
		
			Delete(obj)
			
		Catch ex As Exception
			Throw
		End Try
    End Sub
    

	Public Sub Delete(ByVal objControleNormasInfo As ControleNormasInfo)
		Dim objControleNormas As New ControleNormas
        Try

            Me.ValidaDELETE(objControleNormasInfo.Num_ContNorma )
		
            ' The database delete runs first, and the loaded rows are adjusted only after it
            ' returns. A failing delete rethrows before the loaded rows are touched.
            MyBase.Delete(objControleNormasInfo)

            ' When rows are loaded, the same row is removed from them too. ArmazenarPosicaoEFiltro
            ' and RestaurarPosicaoFiltro bracket the search because FindByPrimaryKey and the view
            ' delete move the current row. The search info holds only the key, so the lookup
            ' matches on Num_ContNorma alone.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objControleNormasDelete As New ControleNormasInfo
				objControleNormasDelete.Num_ContNorma = objControleNormasInfo.Num_ContNorma 
                Me.FindByPrimaryKey(objControleNormasDelete)
                If Not Me.DefaultView.EOF Then
                    ' Applied to the current row, which FindByPrimaryKey has just positioned on
                    ' the deleted key. The database row was already removed by the base Delete
                    ' above.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub    
    #End Region  
    
	#Region "Métodos - Info"
	Public Function GetInfoData() As ControleNormasInfo
		Dim objControleNormasInfo As New ControleNormasInfo()
			
		' The info object stays empty when the cursor is at BOF or EOF, where there is no current
		' row, as for an empty result. When a row is current, its values are copied.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then	

		' Num_ContNorma is copied without a null check. Every other column is copied only when it
		' is not null, leaving the info's own default for null columns.
		objControleNormasInfo.Num_ContNorma = Me.Num_ContNorma 
		If Not Me.IsColumnNull("Codigo_ContNorma") Then
			objControleNormasInfo.Codigo_ContNorma = Me.Codigo_ContNorma 
		End If

		If Not Me.IsColumnNull("Versao_ContNorma") Then
			objControleNormasInfo.Versao_ContNorma = Me.Versao_ContNorma 
		End If

		If Not Me.IsColumnNull("Titulo_ContNorma") Then
			objControleNormasInfo.Titulo_ContNorma = Me.Titulo_ContNorma 
		End If

		If Not Me.IsColumnNull("Descri_ContNorma") Then
			objControleNormasInfo.Descri_ContNorma = Me.Descri_ContNorma 
		End If

		If Not Me.IsColumnNull("Origem_ContNorma") Then
			objControleNormasInfo.Origem_ContNorma = Me.Origem_ContNorma 
		End If

		If Not Me.IsColumnNull("Status_ContNorma") Then
			objControleNormasInfo.Status_ContNorma = Me.Status_ContNorma 
		End If

		If Not Me.IsColumnNull("UsrCad_ContNorma") Then
			objControleNormasInfo.UsrCad_ContNorma = Me.UsrCad_ContNorma 
		End If

		If Not Me.IsColumnNull("DtCad_ContNorma") Then
			objControleNormasInfo.DtCad_ContNorma = Me.DtCad_ContNorma 
		End If

		If Not Me.IsColumnNull("UsrAlt_ContNorma") Then
			objControleNormasInfo.UsrAlt_ContNorma = Me.UsrAlt_ContNorma 
		End If

		If Not Me.IsColumnNull("DtAlt_ContNorma") Then
			objControleNormasInfo.DtAlt_ContNorma = Me.DtAlt_ContNorma 
		End If

		If Not Me.IsColumnNull("Anexos_ContNorma") Then
			objControleNormasInfo.Anexos_ContNorma = Me.Anexos_ContNorma 
		End If


		End If
			Return objControleNormasInfo
    End Function
    #End Region
    
	#Region "Parameters used by _ControleNormas "
	''' <summary>
	''' Factories for the ADO parameter of each column, each named with the @ prefix that
	''' AddJoinCondition and GetInsertCommand strip to get the column name. The VarChar columns are
	''' sized 20, 10, 255, 255, 50, 8 and 8 characters, and the Int, TinyInt and DateTime columns
	''' pass 0. Each read calls CriaADODBAParameter again instead of returning a stored object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_ContNorma As Parameter
			Get
				' The same factory feeds LoadByPrimaryKey's dictionary, GetDeleteCommand, and the
				' output value of the insert.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ContNorma", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Codigo_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ContNorma", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property Versao_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Versao_ContNorma", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Titulo_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Titulo_ContNorma", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descri_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descri_ContNorma", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property Origem_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_ContNorma", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ContNorma", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_ContNorma As Parameter
			Get
				' Both user columns, UsrCad_ContNorma and UsrAlt_ContNorma, are declared at 8
				' characters, the shortest size among these parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ContNorma", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtCad_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_ContNorma", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ContNorma", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtAlt_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_ContNorma", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_ContNorma As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ContNorma", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		

	End Class
	#End Region

End Class
