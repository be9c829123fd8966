' Maps rows of the Edificio table onto a recordset-backed entity derived from SqlClientEntity.
' Typed properties read and write the current row's columns, and their s_ string twins turn an
' empty string into a database null and back. LoadAll and LoadByPrimaryKey hand SQL text to the
' base class's LoadFromSql. The base class calls the insert, update and delete builders here, and
' all three share the one parameter order set by CreateParameters. The EdificioInfo overloads of
' AddNew, Insert, Alter and Delete run the not-null check and then defer to the base class, while
' GetInfoData copies the current row back out. Where, Aggregate and Joins are built lazily once
' per entity and register conditions on the base class's Query, and the nested Parameters,
' ColumnNames and EdificioColumnNames supply each column's ADO parameter and name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery



''' <summary>
''' This class implements the Active Record pattern to map
''' data from the 'uau_temp2000..Edificio' table.
''' </summary>
Public MustInherit Class _Edificio
	Inherits SqlClientEntity
			
	''' <summary>
	''' Holds one Field slot per column. Every typed accessor passes its slot to GetField together
	''' with the literal column name, so the slot and the name must stay paired in each accessor.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' Here we tell our framework the name of the table in 
	''' the database, ie we map our class in this table.
	''' </summary>
	Public Sub New() 
		' QuerySource is read back as the table name by LoadAll, LoadByPrimaryKey, the insert and
		' delete command text and every WhereClause registration, so one assignment here retargets
		' all of them.
		QuerySource = "Edificio"
	End Sub
	
	''' <summary>
	''' Clears the object inner state.
	''' </summary>
	''' <remarks>Use this before the AddNew mehtod</remarks>
	Public Overloads Overrides Sub AddNew()
		' Forwards to the base AddNew unchanged. The overload that takes an EdificioInfo, further
		' down, also validates the info and fills the row.
		MyBase.AddNew
	End Sub
	
	''' <summary>
	''' Initializes this object with data stored in the table.
	''' </summary>
	Public Function LoadAll() As Boolean
	    ' Loads every row and column with no filter and no parameters, and returns whatever
	    ' LoadFromSql reports. The table name is written without brackets here, unlike in the
	    ' other statements built in this class.
	    Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
	End Function
	
	''' <summary>
	''' Initializes this object with data stored in the table
	''' based in the primary key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_edf As Integer) As Boolean
		' The key value goes into this dictionary as a named parameter and is not spliced into the
		' SQL text. The same parms object is passed to LoadFromSql again, so the declared
		' parameter receives its value there.
		Dim parms As New ListDictionary
		Dim wherePk As String = ""

		parms.Add(_Edificio.Parameters.Num_edf, Num_edf)

		' The declaration text that CriaDeclaracaoParametros builds from the dictionary comes
		' first, and the SELECT is appended to it, so the statement runs as one batch.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' wherePk is still empty when this line runs, so the text ends at "WHERE ". The key
		' condition is appended only in the Return below, after GetWherePrimaryKey has filled
		' wherePk.
		sql += "SELECT * FROM [" & QuerySource & "] WHERE " & wherePk
		
		' The condition text comes from the base class. GetPrimaryKeyFields in this class reports
		' Num_edf as the only key column, and Num_edf is also the only entry placed in parms.
		wherePk = MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sql & wherePk, parms)
	End Function

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards, so every caller of that
	''' method on this entity shares one EdificioColumnNames instance.
	''' </summary>
	Private px As EdificioColumnNames
	Public Function ColumnNamesCOM() as EdificioColumnNames
		If px Is Nothing Then 
			px = New EdificioColumnNames
		End If 
		Return px
	End Function
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Num_edf'
	''' </summary>
	Public Overridable Property Num_edf As Integer
		Get
			' Num_edf is both the key and the identity column. The insert command leaves it out of
			' the column list and receives the generated value through an output parameter.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_edf, "Num_edf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_edf, "Num_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Desc_edf'
	''' </summary>
	Public Overridable Property Desc_edf As String
		Get
			' Desc_edf is one of the three fields ValidaDadosNotNull requires, and its parameter
			' is declared as VarChar of length 50.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_edf, "Desc_edf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Desc_edf, "Desc_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.UsrCad_edf'
	''' </summary>
	Public Overridable Property UsrCad_edf As String
		Get
			' UsrCad_edf is required by ValidaDadosNotNull, and its parameter allows 8 characters.
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_edf, "UsrCad_edf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_edf, "UsrCad_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.DataCad_edf'
	''' </summary>
	Public Overridable Property DataCad_edf As DateTime
		Get
			' DataCad_edf is required. Because a DateTime can't be Nothing, the validation
			' compares it against a midnight date instead of testing for Nothing.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_edf, "DataCad_edf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_edf, "DataCad_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.DataConst_edf'
	''' </summary>
	Public Overridable Property DataConst_edf As DateTime
		Get
			' DataConst_edf is nullable: the info-based AddNew and GetInfoData both check its null
			' flag before copying. To tell a null apart from a value, test IsColumnNull first, as
			' s_DataConst_edf does.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataConst_edf, "DataConst_edf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataConst_edf, "DataConst_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Andares_edf'
	''' </summary>
	Public Overridable Property Andares_edf As Int16
		Get
			' Andares_edf is Int16 to match the SmallInt parameter declared for it, so it holds
			' -32768 to 32767.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Andares_edf, "Andares_edf"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Andares_edf, "Andares_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Apartamentos_edf'
	''' </summary>
	Public Overridable Property Apartamentos_edf As Byte
		Get
			' The Byte-typed columns match their TinyInt parameters and hold 0 to 255.
			' Apartamentos_edf is copied by AddNew and GetInfoData without a null test.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Apartamentos_edf, "Apartamentos_edf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Apartamentos_edf, "Apartamentos_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Anexos_edf'
	''' </summary>
	Public Overridable Property Anexos_edf As Byte
		Get
			' Anexos_edf is treated as nullable by AddNew and GetInfoData, unlike Apartamentos_edf
			' just above.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_edf, "Anexos_edf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_edf, "Anexos_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Elevador_edf'
	''' </summary>
	Public Overridable Property Elevador_edf As Byte
		Get
			' Elevador_edf is copied without a null test in both AddNew and GetInfoData.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Elevador_edf, "Elevador_edf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Elevador_edf, "Elevador_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.Sindico_edf'
	''' </summary>
	Public Overridable Property Sindico_edf As Integer
		Get
			' Sindico_edf is an Integer column that AddNew and GetInfoData treat as nullable.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Sindico_edf, "Sindico_edf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Sindico_edf, "Sindico_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.CondAntecipado_edf'
	''' </summary>
	Public Overridable Property CondAntecipado_edf As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CondAntecipado_edf, "CondAntecipado_edf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CondAntecipado_edf, "CondAntecipado_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.DiaVencCond_edf'
	''' </summary>
	Public Overridable Property DiaVencCond_edf As Byte
		Get
			' DiaVencCond_edf is a nullable Byte, so any value must fit 0 to 255.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DiaVencCond_edf, "DiaVencCond_edf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.DiaVencCond_edf, "DiaVencCond_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.NumBrrLogBrr_edf'
	''' </summary>
	Public Overridable Property NumBrrLogBrr_edf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_edf, "NumBrrLogBrr_edf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_edf, "NumBrrLogBrr_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.NumLogrLogBrr_edf'
	''' </summary>
	Public Overridable Property NumLogrLogBrr_edf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_edf, "NumLogrLogBrr_edf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_edf, "NumLogrLogBrr_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.ComplEnd_edf'
	''' </summary>
	Public Overridable Property ComplEnd_edf As String
		Get
			' ComplEnd_edf and ReferEnd_edf are nullable string columns whose parameters are 100
			' and 500 characters long.
			Return MyBase.GetString(MyBase.GetField(Me.fields.ComplEnd_edf, "ComplEnd_edf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ComplEnd_edf, "ComplEnd_edf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to 'uau_temp2000..Edificio.ReferEnd_edf'
	''' </summary>
	Public Overridable Property ReferEnd_edf As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ReferEnd_edf, "ReferEnd_edf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ReferEnd_edf, "ReferEnd_edf"), Value)
		End Set
	End Property
	
	
	''' <summary>
	''' The s_ properties are string views of the typed ones. A null column reads as an empty
	''' string, and assigning an empty string stores a null instead of converting. Any other text
	''' goes through SetIntegerAsString and is then written through Num_edf, the same path as a
	''' typed assignment. For example, setting "" marks Num_edf null, and a later read returns "".
	''' </summary>
	Public Overridable Property s_Num_edf As String
		Get
			' The null test uses the ColumnNames constant, while the read uses the MyFields slot
			' and the literal name. All three spell the same column.
			If Me.IsColumnNull(ColumnNames.Num_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_edf, "Num_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB string comparison Nothing equals String.Empty, so assigning Nothing also sets
			' the column null. A value made only of spaces is not empty and goes to the conversion
			' branch.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_edf)
			Else
				Me.Num_edf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For string columns an empty string can't be stored through this property, because it becomes
	''' a null. To write an empty Desc_edf, assign Desc_edf directly.
	''' </summary>
	Public Overridable Property s_Desc_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Desc_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_edf, "Desc_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Desc_edf)
			Else
				Me.Desc_edf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' UsrCad_edf behaves like s_Desc_edf. Setting it to "" makes the column null, which
	''' ValidaDadosNotNull would reject on an info object.
	''' </summary>
	Public Overridable Property s_UsrCad_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_edf, "UsrCad_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_edf)
			Else
				Me.UsrCad_edf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The text format read and written is decided by GetDateTimeAsString and SetDateTimeAsString
	''' in the base class. This property adds only the mapping between empty text and null.
	''' </summary>
	Public Overridable Property s_DataCad_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_edf, "DataCad_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_edf)
			Else
				Me.DataCad_edf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataConst_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.DataConst_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataConst_edf, "DataConst_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataConst_edf)
			Else
				Me.DataConst_edf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Non-empty text is converted by SetShortAsString before Andares_edf is assigned, so the
	''' numeric parsing and the Int16 range are handled by that conversion.
	''' </summary>
	Public Overridable Property s_Andares_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Andares_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Andares_edf, "Andares_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Andares_edf)
			Else
				Me.Andares_edf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The same pattern is used for every Byte column below, through GetByteAsString and
	''' SetByteAsString.
	''' </summary>
	Public Overridable Property s_Apartamentos_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Apartamentos_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Apartamentos_edf, "Apartamentos_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Apartamentos_edf)
			Else
				Me.Apartamentos_edf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Anexos_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_edf, "Anexos_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_edf)
			Else
				Me.Anexos_edf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Elevador_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Elevador_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Elevador_edf, "Elevador_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Elevador_edf)
			Else
				Me.Elevador_edf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Integer columns use GetIntegerAsString and SetIntegerAsString, exactly as s_Num_edf does.
	''' </summary>
	Public Overridable Property s_Sindico_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.Sindico_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Sindico_edf, "Sindico_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Sindico_edf)
			Else
				Me.Sindico_edf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CondAntecipado_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.CondAntecipado_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CondAntecipado_edf, "CondAntecipado_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CondAntecipado_edf)
			Else
				Me.CondAntecipado_edf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DiaVencCond_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.DiaVencCond_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DiaVencCond_edf, "DiaVencCond_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DiaVencCond_edf)
			Else
				Me.DiaVencCond_edf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumBrrLogBrr_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumBrrLogBrr_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBrrLogBrr_edf, "NumBrrLogBrr_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumBrrLogBrr_edf)
			Else
				Me.NumBrrLogBrr_edf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumLogrLogBrr_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumLogrLogBrr_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLogrLogBrr_edf, "NumLogrLogBrr_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumLogrLogBrr_edf)
			Else
				Me.NumLogrLogBrr_edf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The string columns use GetStringAsString and SetStringAsString, so only the empty-to-null
	''' rule differs from a direct assignment.
	''' </summary>
	Public Overridable Property s_ComplEnd_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.ComplEnd_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ComplEnd_edf, "ComplEnd_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ComplEnd_edf)
			Else
				Me.ComplEnd_edf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ReferEnd_edf As String
		Get
			If Me.IsColumnNull(ColumnNames.ReferEnd_edf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ReferEnd_edf, "ReferEnd_edf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ReferEnd_edf)
			Else
				Me.ReferEnd_edf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Built on first read and kept for the life of the entity. The conditions cached inside it
	''' stay cached until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
	Public ReadOnly Property Where As WhereClause 
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Built on first read, like Where. Its cached aggregate parameters stay until
	''' AggregateClauseReset is called.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing 
	Public ReadOnly Property Aggregate As AggregateClause 
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds a positional INSERT for one row. Every column except the identity Num_edf goes into
	''' the column list, and one ? per column goes into VALUES. A trailing SELECT assigns
	''' SCOPE_IDENTITY() to a final ? bound to the Num_edf output parameter, so the new key comes
	''' back in the same round trip.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass
		Dim sqlColumns As New Text.StringBuilder
		Dim sqlParameters As New Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Create the parameters collection of the command object
		CreateParameters(cmd)
		
		' CreateParameters appended sixteen parameters, and fifteen pass the filter. That gives
		' "[Desc_edf],[UsrCad_edf],...,[ReferEnd_edf]," and fifteen "?," entries. The column text
		' is each parameter's name with the @ removed, so parameter names must equal column names.
		For Each parameter As Parameter In cmd.Parameters
			If Not parameter.Name = _Edificio.Parameters.Num_edf.Name Then
				sqlColumns.Append("[")
				sqlColumns.Append(parameter.Name.Replace("@", ""))
				sqlColumns.Append("],")
				sqlParameters.Append("?,")
			End If
		Next

		' Marked as output because the batch assigns the identity into it. This works only while
		' Num_edf is the last parameter in the collection, because ? placeholders bind by
		' position.
		cmd.Parameters(_Edificio.Parameters.Num_edf.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from each builder. {3} is a literal ?
		' that becomes the sixteenth placeholder, after the fifteen in VALUES, and so meets
		' Num_edf at the end of the parameter list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){QuerySource, sqlColumns.ToString(0, sqlColumns.Length-1), sqlParameters.ToString(0, sqlParameters.Length-1), "?"})
		
		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same sixteen parameters, in the same order, as the insert. The SQL text comes from
	''' the base class's GetSQLUpdate, which receives that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Create the parameters collection of the command object
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	''' <summary>
	''' Only the key parameter is attached. The declaration text that CriaDeclaracaoParametros
	''' builds from the command goes first, followed by the DELETE with the base class's primary-key
	''' condition appended.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_Edificio.Parameters.Num_edf)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
		
		Return cmd

	End Function
	
	''' <summary>
	''' Appends every column's parameter in a fixed order, with Num_edf last. The insert depends on
	''' this order, because its final ? must meet the Num_edf output parameter. Moving Num_edf, or
	''' adding a parameter after it, would send the identity into the wrong slot.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_Edificio.Parameters.Desc_edf)
		cmd.Parameters.Append(_Edificio.Parameters.UsrCad_edf)
		cmd.Parameters.Append(_Edificio.Parameters.DataCad_edf)
		cmd.Parameters.Append(_Edificio.Parameters.DataConst_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Andares_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Apartamentos_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Anexos_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Elevador_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Sindico_edf)
		cmd.Parameters.Append(_Edificio.Parameters.CondAntecipado_edf)
		cmd.Parameters.Append(_Edificio.Parameters.DiaVencCond_edf)
		cmd.Parameters.Append(_Edificio.Parameters.NumBrrLogBrr_edf)
		cmd.Parameters.Append(_Edificio.Parameters.NumLogrLogBrr_edf)
		cmd.Parameters.Append(_Edificio.Parameters.ComplEnd_edf)
		cmd.Parameters.Append(_Edificio.Parameters.ReferEnd_edf)
		cmd.Parameters.Append(_Edificio.Parameters.Num_edf)
	End Sub
		
	''' <summary>
	''' Num_edf is the only key column and is also the identity named by GetIdentityField. That is
	''' why the insert leaves it out and the info-based AddNew never copies it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String(){"Num_edf"}
	End Function 

	Protected Overrides Function GetIdentityField() As String
		Return "Num_edf"
	End Function
	
	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so
	''' the cost grows with Index. An Index at or beyond RowCount steps RowCount - 1 times and
	''' ends on the last row. An Index of zero or less leaves the first row current. For
	''' example, with RowCount 3, Index 1 makes one MoveNext and lands on the second row, while
	''' Index 5 makes two and ends on the third.
	''' </summary>
	Public Sub Item(ByVal Index As Integer) 
		If Index >= Me.RowCount Then 
			Me.Rewind
			' With RowCount 0, any Index of zero or more takes the first branch. This loop then
			' runs from 0 to -2 and makes no moves after Rewind.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext
			Next  
		ElseIf Index <= 0 Then 
			Me.Rewind
		Else
			Me.Rewind
			' The loop runs from 0 to Index - 1, so it makes exactly Index moves. Index 2 gives
			' two MoveNext calls and lands on the third row.
			For i As Integer = 0 To Index - 1
				Me.MoveNext
			Next  
		End If
	End Sub

	Private _joins As JoinsProxy = nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins only once. Later reads return the
			' same object, so joins added through it accumulate on the entity's query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins( _joins )
			End If

			Return _joins
		End Get
	End Property
	
	''*************************************************************************************************
	''SUBS CUSTOMIZADOS AQUI
	''*************************************************************************************************

	Private Sub ValidaDados(objEdificioInfo As EdificioInfo)
		' Runs only the not-null check. The bare Throw rethrows whatever that check raises with
		' its original stack, so callers see the first failure point.
		Try
			ValidaDadosNotNull(objEdificioInfo)
		Catch errorException As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_edf As Int32)
	End Sub

	Private Sub ValidaDadosNotNull(objEdificioInfo As EdificioInfo)
		' sCampos collects the name of each missing required field, each followed by a comma, so
		' one exception reports all of them. For example, a missing Desc_edf and DataCad_edf give
		' "Desc_edf,DataCad_edf,".
		Dim sCampos As String = ""
			Try
					' Only Nothing counts as missing. An empty Desc_edf passes this check.
					If objEdificioInfo.Desc_edf Is Nothing Then
						sCampos = sCampos & "Desc_edf,"
					End If
					If objEdificioInfo.UsrCad_edf Is Nothing Then
						sCampos = sCampos & "UsrCad_edf,"
					End If
					' DataCad_edf is a DateTime and can't be Nothing. It is compared against the
					' midnight date CDate parses from this literal and counted as missing when the
					' two are equal.
					If objEdificioInfo.DataCad_edf = CDate("#12:00:00 AM#") Then
						sCampos = sCampos & "DataCad_edf,"
					End If
					' The first argument is an empty message, and the list of field names travels
					' as the second argument.
					If sCampos <> "" Then
						Throw New ExceptionValoresInvalidos("", sCampos)
				    End If
			Catch errorException As Exception
				Throw
		    End Try
	End Sub


	''' <summary>
	''' Loads an EdificioInfo into the entity, either over a loaded row or as a new row. When rows
	''' are loaded, FindByPrimaryKey is tried with the info. If that leaves the view at EOF, no row
	''' matched and one is added; otherwise the matched row stays current and is overwritten in
	''' place. With no rows loaded a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objEdificioInfo As EdificioInfo)
		Try
			Me.ValidaDados(objEdificioInfo)

			' FindByPrimaryKey is skipped on an empty set, so the EOF test below only reads a view
			' that had rows to search.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEdificioInfo)

				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' Desc_edf, UsrCad_edf and DataCad_edf are copied without a null test, because
			' ValidaDados has already rejected an info missing any of them. Num_edf is never
			' copied here.
			Me.Desc_edf = objEdificioInfo.Desc_edf
			Me.UsrCad_edf = objEdificioInfo.UsrCad_edf
			Me.DataCad_edf = objEdificioInfo.DataCad_edf
			' Optional columns follow the info's own null flag. A null there becomes SetColumnNull
			' on this row, so an older value in a matched row is cleared rather than kept.
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().DataConst_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().DataConst_edf)
			Else
				Me.DataConst_edf = objEdificioInfo.DataConst_edf
			End If 
			' Andares_edf, Apartamentos_edf and Elevador_edf are copied without checking the
			' info's null flag, so whatever value the info property returns lands in the row.
			Me.Andares_edf = objEdificioInfo.Andares_edf
			Me.Apartamentos_edf = objEdificioInfo.Apartamentos_edf
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().Anexos_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().Anexos_edf)
			Else
				Me.Anexos_edf = objEdificioInfo.Anexos_edf
			End If 
			Me.Elevador_edf = objEdificioInfo.Elevador_edf
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().Sindico_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().Sindico_edf)
			Else
				Me.Sindico_edf = objEdificioInfo.Sindico_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().CondAntecipado_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().CondAntecipado_edf)
			Else
				Me.CondAntecipado_edf = objEdificioInfo.CondAntecipado_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().DiaVencCond_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().DiaVencCond_edf)
			Else
				Me.DiaVencCond_edf = objEdificioInfo.DiaVencCond_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().NumBrrLogBrr_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().NumBrrLogBrr_edf)
			Else
				Me.NumBrrLogBrr_edf = objEdificioInfo.NumBrrLogBrr_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().NumLogrLogBrr_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().NumLogrLogBrr_edf)
			Else
				Me.NumLogrLogBrr_edf = objEdificioInfo.NumLogrLogBrr_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().ComplEnd_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().ComplEnd_edf)
			Else
				Me.ComplEnd_edf = objEdificioInfo.ComplEnd_edf
			End If 
			If objEdificioInfo.IsColumnNull( objEdificioInfo.ColumnNames().ReferEnd_edf) Then
				SetColumnNull(objEdificioInfo.ColumnNames().ReferEnd_edf)
			Else
				Me.ReferEnd_edf = objEdificioInfo.ReferEnd_edf
			End If 

		Catch errorException As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info and lets the base class insert it. The return value is the Num_edf the
	''' info object holds once MyBase.Insert returns. If validation throws, the base insert is never
	''' reached.
	''' </summary>
	Public Function Insert(objEdificioInfo As EdificioInfo) As Int32
		Try
			Me.ValidaDados(objEdificioInfo)
			MyBase.Insert(objEdificioInfo)
			Return objEdificioInfo.Num_edf
		Catch errorException As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs the same validation as Insert before the base class applies the info. The info's
	''' Num_edf is passed through untouched.
	''' </summary>
	Public Sub Alter(objEdificioInfo As EdificioInfo)
		Try
			Me.ValidaDados(objEdificioInfo)
			MyBase.Alter(objEdificioInfo)
		Catch errorException As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the bare key in a new EdificioInfo whose other properties keep their defaults, then
	''' forwards to the info overload. Both paths therefore share the database delete and the
	''' in-memory cleanup.
	''' </summary>
	Public Sub Delete(Num_edf As Int32)
		Try
			Me.ValidaDELETE(Num_edf)
			Dim objExedificio As EdificioInfo = New EdificioInfo
			objExedificio.Num_edf = Num_edf
			Me.Delete(objExedificio)
		Catch errorException As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database first, through the base class. Then, if rows are loaded, the
	''' matching row is removed from the local recordset so the view stays in step. If the base
	''' delete throws, the local row is left as it was.
	''' </summary>
	Public Sub Delete(objEdificioInfo As EdificioInfo)
		Try
			Me.ValidaDELETE(objEdificioInfo.Num_edf)
			
			MyBase.Delete(objEdificioInfo)

			If MyBase.RowCount <> 0 Then
				' The position and filter calls on either side of the key lookup must stay paired
				' in this order, because the lookup moves the cursor in between.
				MyBase.ArmazenarPosicaoEFiltro()

				' The lookup uses a new info carrying only the key, so the caller's other
				' properties play no part in finding the row.
				Dim objExEdificioInfo As EdificioInfo = New EdificioInfo
				objExEdificioInfo.Num_edf = objEdificioInfo.Num_edf
				MyBase.FindByPrimaryKey(objExEdificioInfo)

				' EOF after the lookup means the row is not in the local set. Then nothing is
				' removed, and only the stored position is restored.
				If Me.DefaultView.EOF = False Then
					' Delete with adAffectCurrent removes only the row the lookup made current,
					' and AcceptChanges is then called with the same scope.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch errorException As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new EdificioInfo. The block is skipped when EOF or BOF
	''' is set, which in ADO means there is no current row, and the returned object then keeps
	''' its default values. For a null column the matching info property is left unassigned.
	''' </summary>
	Public Function GetInfoData() As EdificioInfo
		Dim infoData As EdificioInfo = New EdificioInfo
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			' Num_edf, the three required columns, Andares_edf, Apartamentos_edf and Elevador_edf
			' are copied without a null test.
			infoData.Num_edf = Me.Num_edf
			infoData.Desc_edf = Me.Desc_edf
			infoData.UsrCad_edf = Me.UsrCad_edf
			infoData.DataCad_edf = Me.DataCad_edf
			' The null tests use literal names equal to the ColumnNames constants, so renaming a
			' column means changing these strings as well.
			If Not MyBase.IsColumnNull("DataConst_edf") Then
				infoData.DataConst_edf = Me.DataConst_edf
			End If 
			infoData.Andares_edf = Me.Andares_edf
			infoData.Apartamentos_edf = Me.Apartamentos_edf
			If Not MyBase.IsColumnNull("Anexos_edf") Then
				infoData.Anexos_edf = Me.Anexos_edf
			End If 
			infoData.Elevador_edf = Me.Elevador_edf
			If Not MyBase.IsColumnNull("Sindico_edf") Then
				infoData.Sindico_edf = Me.Sindico_edf
			End If 
			If Not MyBase.IsColumnNull("CondAntecipado_edf") Then
				infoData.CondAntecipado_edf = Me.CondAntecipado_edf
			End If 
			If Not MyBase.IsColumnNull("DiaVencCond_edf") Then
				infoData.DiaVencCond_edf = Me.DiaVencCond_edf
			End If 
			If Not MyBase.IsColumnNull("NumBrrLogBrr_edf") Then
				infoData.NumBrrLogBrr_edf = Me.NumBrrLogBrr_edf
			End If 
			If Not MyBase.IsColumnNull("NumLogrLogBrr_edf") Then
				infoData.NumLogrLogBrr_edf = Me.NumLogrLogBrr_edf
			End If 
			If Not MyBase.IsColumnNull("ComplEnd_edf") Then
				infoData.ComplEnd_edf = Me.ComplEnd_edf
			End If 
			If Not MyBase.IsColumnNull("ReferEnd_edf") Then
				infoData.ReferEnd_edf = Me.ReferEnd_edf
			End If 
		End If
		Return infoData
	End Function

	'*************************************************************************************************
	'FIM SUBS CUSTOMIZADOS
	'*************************************************************************************************
	
	''' <summary>
	''' Represents the parameters of the 'uau_temp2000..Edificio' table. 
	''' </summary>
	<ComVisible(false)> Public Class Parameters 
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Num_edf' 
		''' </summary>
		Public Shared ReadOnly Property Num_edf As Parameter 
			get 
				' Each read calls CriaADODBAParameter again and returns what it builds, so two
				' reads are not assumed to share one object. Size 0 is passed for the fixed-width
				' types, while the VarChar parameters carry their column length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_edf", System.Data.SqlDbType.Int, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Desc_edf' 
		''' </summary>
		Public Shared ReadOnly Property Desc_edf As Parameter 
			get 
				' Every command and where condition built from this property declares Desc_edf as
				' VarChar of length 50.
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_edf", System.Data.SqlDbType.VarChar, 50 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.UsrCad_edf' 
		''' </summary>
		Public Shared ReadOnly Property UsrCad_edf As Parameter 
			get 
				' UsrCad_edf allows 8 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_edf", System.Data.SqlDbType.VarChar, 8 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DataCad_edf' 
		''' </summary>
		Public Shared ReadOnly Property DataCad_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_edf", System.Data.SqlDbType.DateTime, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DataConst_edf' 
		''' </summary>
		Public Shared ReadOnly Property DataConst_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@DataConst_edf", System.Data.SqlDbType.DateTime, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Andares_edf' 
		''' </summary>
		Public Shared ReadOnly Property Andares_edf As Parameter 
			get 
				' SmallInt, matching the Int16 property.
				Return UAUADODBUtil.CriaADODBAParameter("@Andares_edf", System.Data.SqlDbType.SmallInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Apartamentos_edf' 
		''' </summary>
		Public Shared ReadOnly Property Apartamentos_edf As Parameter 
			get 
				' TinyInt, matching the Byte property. Anexos_edf, Elevador_edf,
				' CondAntecipado_edf and DiaVencCond_edf are declared the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@Apartamentos_edf", System.Data.SqlDbType.TinyInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Anexos_edf' 
		''' </summary>
		Public Shared ReadOnly Property Anexos_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_edf", System.Data.SqlDbType.TinyInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Elevador_edf' 
		''' </summary>
		Public Shared ReadOnly Property Elevador_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@Elevador_edf", System.Data.SqlDbType.TinyInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Sindico_edf' 
		''' </summary>
		Public Shared ReadOnly Property Sindico_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@Sindico_edf", System.Data.SqlDbType.Int, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.CondAntecipado_edf' 
		''' </summary>
		Public Shared ReadOnly Property CondAntecipado_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@CondAntecipado_edf", System.Data.SqlDbType.TinyInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DiaVencCond_edf' 
		''' </summary>
		Public Shared ReadOnly Property DiaVencCond_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@DiaVencCond_edf", System.Data.SqlDbType.TinyInt, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.NumBrrLogBrr_edf' 
		''' </summary>
		Public Shared ReadOnly Property NumBrrLogBrr_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumBrrLogBrr_edf", System.Data.SqlDbType.Int, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.NumLogrLogBrr_edf' 
		''' </summary>
		Public Shared ReadOnly Property NumLogrLogBrr_edf As Parameter 
			get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumLogrLogBrr_edf", System.Data.SqlDbType.Int, 0 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.ComplEnd_edf' 
		''' </summary>
		Public Shared ReadOnly Property ComplEnd_edf As Parameter 
			get 
				' ComplEnd_edf allows 100 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@ComplEnd_edf", System.Data.SqlDbType.VarChar, 100 )
			end get
		End Property
		
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.ReferEnd_edf' 
		''' </summary>
		Public Shared ReadOnly Property ReferEnd_edf As Parameter 
			get 
				' ReferEnd_edf allows 500 characters, the longest in the table.
				Return UAUADODBUtil.CriaADODBAParameter("@ReferEnd_edf", System.Data.SqlDbType.VarChar, 500 )
			end get
		End Property
	
	End Class 
	
	
	''' <summary>
	''' Exposes the same names as the ColumnNames constants, but as instance properties on a
	''' COM-registered class, because ColumnNames is marked ComVisible(false). Get an instance
	''' through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public class EdificioColumnNames
		
		Public ReadOnly Property Num_edf As String
			Get
				Return "Num_edf"
			End Get
		End Property
		Public ReadOnly Property Desc_edf As String
			Get
				Return "Desc_edf"
			End Get
		End Property
		Public ReadOnly Property UsrCad_edf As String
			Get
				Return "UsrCad_edf"
			End Get
		End Property
		Public ReadOnly Property DataCad_edf As String
			Get
				Return "DataCad_edf"
			End Get
		End Property
		Public ReadOnly Property DataConst_edf As String
			Get
				Return "DataConst_edf"
			End Get
		End Property
		Public ReadOnly Property Andares_edf As String
			Get
				Return "Andares_edf"
			End Get
		End Property
		Public ReadOnly Property Apartamentos_edf As String
			Get
				Return "Apartamentos_edf"
			End Get
		End Property
		Public ReadOnly Property Anexos_edf As String
			Get
				Return "Anexos_edf"
			End Get
		End Property
		Public ReadOnly Property Elevador_edf As String
			Get
				Return "Elevador_edf"
			End Get
		End Property
		Public ReadOnly Property Sindico_edf As String
			Get
				Return "Sindico_edf"
			End Get
		End Property
		Public ReadOnly Property CondAntecipado_edf As String
			Get
				Return "CondAntecipado_edf"
			End Get
		End Property
		Public ReadOnly Property DiaVencCond_edf As String
			Get
				Return "DiaVencCond_edf"
			End Get
		End Property
		Public ReadOnly Property NumBrrLogBrr_edf As String
			Get
				Return "NumBrrLogBrr_edf"
			End Get
		End Property
		Public ReadOnly Property NumLogrLogBrr_edf As String
			Get
				Return "NumLogrLogBrr_edf"
			End Get
		End Property
		Public ReadOnly Property ComplEnd_edf As String
			Get
				Return "ComplEnd_edf"
			End Get
		End Property
		Public ReadOnly Property ReferEnd_edf As String
			Get
				Return "ReferEnd_edf"
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Represents the column names of the 'uau_temp2000..Edificio' table. 
	''' We recomend you to use the Parameters class instead of this one
	''' to prevent refactory problems. This one is usefull for databinding.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Num_edf' 
		''' </summary>
           Public Const Num_edf As String = "Num_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Desc_edf' 
		''' </summary>
           Public Const Desc_edf As String = "Desc_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.UsrCad_edf' 
		''' </summary>
           Public Const UsrCad_edf As String = "UsrCad_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DataCad_edf' 
		''' </summary>
           Public Const DataCad_edf As String = "DataCad_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DataConst_edf' 
		''' </summary>
           Public Const DataConst_edf As String = "DataConst_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Andares_edf' 
		''' </summary>
           Public Const Andares_edf As String = "Andares_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Apartamentos_edf' 
		''' </summary>
           Public Const Apartamentos_edf As String = "Apartamentos_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Anexos_edf' 
		''' </summary>
           Public Const Anexos_edf As String = "Anexos_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Elevador_edf' 
		''' </summary>
           Public Const Elevador_edf As String = "Elevador_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.Sindico_edf' 
		''' </summary>
           Public Const Sindico_edf As String = "Sindico_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.CondAntecipado_edf' 
		''' </summary>
           Public Const CondAntecipado_edf As String = "CondAntecipado_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.DiaVencCond_edf' 
		''' </summary>
           Public Const DiaVencCond_edf As String = "DiaVencCond_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.NumBrrLogBrr_edf' 
		''' </summary>
           Public Const NumBrrLogBrr_edf As String = "NumBrrLogBrr_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.NumLogrLogBrr_edf' 
		''' </summary>
           Public Const NumLogrLogBrr_edf As String = "NumLogrLogBrr_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.ComplEnd_edf' 
		''' </summary>
           Public Const ComplEnd_edf As String = "ComplEnd_edf"
		''' <summary>
		''' Represents the column name 'uau_temp2000..Edificio.ReferEnd_edf' 
		''' </summary>
           Public Const ReferEnd_edf As String = "ReferEnd_edf"

	End Class
	
	''' <summary>
	''' Plain holder of one Field per column. Its properties are only passed to GetField by the
	''' typed accessors and are never assigned in this class.
	''' </summary>
	private class MyFields
		Public Property Num_edf As Field
		Public Property Desc_edf As Field
		Public Property UsrCad_edf As Field
		Public Property DataCad_edf As Field
		Public Property DataConst_edf As Field
		Public Property Andares_edf As Field
		Public Property Apartamentos_edf As Field
		Public Property Anexos_edf As Field
		Public Property Elevador_edf As Field
		Public Property Sindico_edf As Field
		Public Property CondAntecipado_edf As Field
		Public Property DiaVencCond_edf As Field
		Public Property NumBrrLogBrr_edf As Field
		Public Property NumLogrLogBrr_edf As Field
		Public Property ComplEnd_edf As Field
		Public Property ReferEnd_edf As Field

	End Class 
	
	''' <summary>
	''' Provides a strong typed 'where' clause for
	''' the '_Edificio' table. 
	''' </summary>
	<ComVisible(false)> Public Class WhereClause
		
		''' <summary>
		''' Keeps the owning entity so that each condition can be added to its Query under its
		''' QuerySource.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub 
			
		''' <summary>
		''' The tear-off is created once per clause. Its properties, unlike the cached ones further
		''' down, add a new condition on every read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter 
		Public ReadOnly Property TearOff As TearOffWhereParameter 
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End if 

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"
			<ComVisible(false)> Public Class TearOffWhereParameter

				Public Sub New(clause As WhereClause)
					Me._clause = clause
				End Sub
			
				''' <summary>
				''' Each read builds an Equal condition for Num_edf with a new parameter and
				''' registers it with the entity's query under the table name. Reading it twice
				''' registers two conditions on the same column, so use these tear-off properties
				''' only when more than one condition on a column is wanted.
				''' </summary>
				Public ReadOnly Property Num_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_edf, Parameters.Num_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Desc_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_edf, Parameters.Desc_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_edf, Parameters.UsrCad_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_edf, Parameters.DataCad_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataConst_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConst_edf, Parameters.DataConst_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Andares_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Andares_edf, Parameters.Andares_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Apartamentos_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Apartamentos_edf, Parameters.Apartamentos_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_edf, Parameters.Anexos_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Elevador_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Elevador_edf, Parameters.Elevador_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Sindico_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Sindico_edf, Parameters.Sindico_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CondAntecipado_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CondAntecipado_edf, Parameters.CondAntecipado_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DiaVencCond_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DiaVencCond_edf, Parameters.DiaVencCond_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumBrrLogBrr_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBrrLogBrr_edf, Parameters.NumBrrLogBrr_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumLogrLogBrr_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLogrLogBrr_edf, Parameters.NumLogrLogBrr_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ComplEnd_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ComplEnd_edf, Parameters.ComplEnd_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ReferEnd_edf() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ReferEnd_edf, Parameters.ReferEnd_edf, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				''' <summary>
				''' The clause whose entity receives every condition these properties build.
				''' </summary>
				Private _clause as WhereClause
			End Class
		#End Region	

		''' <summary>
		''' Returns the first condition created through TearOff and reuses it, so repeated reads add
		''' nothing to the query. WhereClauseReset clears this cache.
		''' </summary>
		Public ReadOnly Property Num_edf() As WhereParameter 
			Get
				If _Num_edf_W Is Nothing Then
					_Num_edf_W = TearOff.Num_edf
				End If
				Return _Num_edf_W
			End Get
		End Property

		Public ReadOnly Property Desc_edf() As WhereParameter 
			Get
				If _Desc_edf_W Is Nothing Then
					_Desc_edf_W = TearOff.Desc_edf
				End If
				Return _Desc_edf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_edf() As WhereParameter 
			Get
				If _UsrCad_edf_W Is Nothing Then
					_UsrCad_edf_W = TearOff.UsrCad_edf
				End If
				Return _UsrCad_edf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_edf() As WhereParameter 
			Get
				If _DataCad_edf_W Is Nothing Then
					_DataCad_edf_W = TearOff.DataCad_edf
				End If
				Return _DataCad_edf_W
			End Get
		End Property

		Public ReadOnly Property DataConst_edf() As WhereParameter 
			Get
				If _DataConst_edf_W Is Nothing Then
					_DataConst_edf_W = TearOff.DataConst_edf
				End If
				Return _DataConst_edf_W
			End Get
		End Property

		Public ReadOnly Property Andares_edf() As WhereParameter 
			Get
				If _Andares_edf_W Is Nothing Then
					_Andares_edf_W = TearOff.Andares_edf
				End If
				Return _Andares_edf_W
			End Get
		End Property

		Public ReadOnly Property Apartamentos_edf() As WhereParameter 
			Get
				If _Apartamentos_edf_W Is Nothing Then
					_Apartamentos_edf_W = TearOff.Apartamentos_edf
				End If
				Return _Apartamentos_edf_W
			End Get
		End Property

		Public ReadOnly Property Anexos_edf() As WhereParameter 
			Get
				If _Anexos_edf_W Is Nothing Then
					_Anexos_edf_W = TearOff.Anexos_edf
				End If
				Return _Anexos_edf_W
			End Get
		End Property

		Public ReadOnly Property Elevador_edf() As WhereParameter 
			Get
				If _Elevador_edf_W Is Nothing Then
					_Elevador_edf_W = TearOff.Elevador_edf
				End If
				Return _Elevador_edf_W
			End Get
		End Property

		Public ReadOnly Property Sindico_edf() As WhereParameter 
			Get
				If _Sindico_edf_W Is Nothing Then
					_Sindico_edf_W = TearOff.Sindico_edf
				End If
				Return _Sindico_edf_W
			End Get
		End Property

		Public ReadOnly Property CondAntecipado_edf() As WhereParameter 
			Get
				If _CondAntecipado_edf_W Is Nothing Then
					_CondAntecipado_edf_W = TearOff.CondAntecipado_edf
				End If
				Return _CondAntecipado_edf_W
			End Get
		End Property

		Public ReadOnly Property DiaVencCond_edf() As WhereParameter 
			Get
				If _DiaVencCond_edf_W Is Nothing Then
					_DiaVencCond_edf_W = TearOff.DiaVencCond_edf
				End If
				Return _DiaVencCond_edf_W
			End Get
		End Property

		Public ReadOnly Property NumBrrLogBrr_edf() As WhereParameter 
			Get
				If _NumBrrLogBrr_edf_W Is Nothing Then
					_NumBrrLogBrr_edf_W = TearOff.NumBrrLogBrr_edf
				End If
				Return _NumBrrLogBrr_edf_W
			End Get
		End Property

		Public ReadOnly Property NumLogrLogBrr_edf() As WhereParameter 
			Get
				If _NumLogrLogBrr_edf_W Is Nothing Then
					_NumLogrLogBrr_edf_W = TearOff.NumLogrLogBrr_edf
				End If
				Return _NumLogrLogBrr_edf_W
			End Get
		End Property

		Public ReadOnly Property ComplEnd_edf() As WhereParameter 
			Get
				If _ComplEnd_edf_W Is Nothing Then
					_ComplEnd_edf_W = TearOff.ComplEnd_edf
				End If
				Return _ComplEnd_edf_W
			End Get
		End Property

		Public ReadOnly Property ReferEnd_edf() As WhereParameter 
			Get
				If _ReferEnd_edf_W Is Nothing Then
					_ReferEnd_edf_W = TearOff.ReferEnd_edf
				End If
				Return _ReferEnd_edf_W
			End Get
		End Property

		''' <summary>
		''' Forgets every cached condition and flushes the where parameters held by the query, so
		''' the next read of a column property registers a new one. Clearing the cache without
		''' flushing would leave old conditions in the query. Flushing without clearing would hand
		''' back conditions that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_edf_W = Nothing
			_Desc_edf_W = Nothing
			_UsrCad_edf_W = Nothing
			_DataCad_edf_W = Nothing
			_DataConst_edf_W = Nothing
			_Andares_edf_W = Nothing
			_Apartamentos_edf_W = Nothing
			_Anexos_edf_W = Nothing
			_Elevador_edf_W = Nothing
			_Sindico_edf_W = Nothing
			_CondAntecipado_edf_W = Nothing
			_DiaVencCond_edf_W = Nothing
			_NumBrrLogBrr_edf_W = Nothing
			_NumLogrLogBrr_edf_W = Nothing
			_ComplEnd_edf_W = Nothing
			_ReferEnd_edf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column, filled the first time the matching property is read.
		''' </summary>
		Private _Num_edf_W As WhereParameter = Nothing
		Private _Desc_edf_W As WhereParameter = Nothing
		Private _UsrCad_edf_W As WhereParameter = Nothing
		Private _DataCad_edf_W As WhereParameter = Nothing
		Private _DataConst_edf_W As WhereParameter = Nothing
		Private _Andares_edf_W As WhereParameter = Nothing
		Private _Apartamentos_edf_W As WhereParameter = Nothing
		Private _Anexos_edf_W As WhereParameter = Nothing
		Private _Elevador_edf_W As WhereParameter = Nothing
		Private _Sindico_edf_W As WhereParameter = Nothing
		Private _CondAntecipado_edf_W As WhereParameter = Nothing
		Private _DiaVencCond_edf_W As WhereParameter = Nothing
		Private _NumBrrLogBrr_edf_W As WhereParameter = Nothing
		Private _NumLogrLogBrr_edf_W As WhereParameter = Nothing
		Private _ComplEnd_edf_W As WhereParameter = Nothing
		Private _ReferEnd_edf_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query and QuerySource every condition targets.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Provides a strong typed 'Having' clause for
	''' the '_Edificio' table. 
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause
		
		''' <summary>
		''' Keeps the entity whose Query collects the aggregate parameters.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub 
			
		''' <summary>
		''' Created once per clause. Its properties add a new aggregate parameter on every read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter 
		Public ReadOnly Property TearOff As TearOffAggregateParameter 
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End if 

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Unlike the where tear-off, this registers the parameter with AddAggregateParameter
			''' without passing a table name or an operand.
			''' </summary>
			Public ReadOnly Property Num_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_edf, Parameters.Num_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_edf, Parameters.Desc_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_edf, Parameters.UsrCad_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_edf, Parameters.DataCad_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataConst_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConst_edf, Parameters.DataConst_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Andares_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Andares_edf, Parameters.Andares_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Apartamentos_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Apartamentos_edf, Parameters.Apartamentos_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_edf, Parameters.Anexos_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Elevador_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Elevador_edf, Parameters.Elevador_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sindico_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sindico_edf, Parameters.Sindico_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondAntecipado_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondAntecipado_edf, Parameters.CondAntecipado_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaVencCond_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiaVencCond_edf, Parameters.DiaVencCond_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBrrLogBrr_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBrrLogBrr_edf, Parameters.NumBrrLogBrr_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLogrLogBrr_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLogrLogBrr_edf, Parameters.NumLogrLogBrr_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComplEnd_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComplEnd_edf, Parameters.ComplEnd_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReferEnd_edf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReferEnd_edf, Parameters.ReferEnd_edf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate parameter from TearOff, so repeated reads register nothing
		''' new until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_edf() As AggregateParameter 
			Get
				If _Num_edf_W Is Nothing Then
					_Num_edf_W = TearOff.Num_edf
				End If
				Return _Num_edf_W
			End Get
		End Property

		Public ReadOnly Property Desc_edf() As AggregateParameter 
			Get
				If _Desc_edf_W Is Nothing Then
					_Desc_edf_W = TearOff.Desc_edf
				End If
				Return _Desc_edf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_edf() As AggregateParameter 
			Get
				If _UsrCad_edf_W Is Nothing Then
					_UsrCad_edf_W = TearOff.UsrCad_edf
				End If
				Return _UsrCad_edf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_edf() As AggregateParameter 
			Get
				If _DataCad_edf_W Is Nothing Then
					_DataCad_edf_W = TearOff.DataCad_edf
				End If
				Return _DataCad_edf_W
			End Get
		End Property

		Public ReadOnly Property DataConst_edf() As AggregateParameter 
			Get
				If _DataConst_edf_W Is Nothing Then
					_DataConst_edf_W = TearOff.DataConst_edf
				End If
				Return _DataConst_edf_W
			End Get
		End Property

		Public ReadOnly Property Andares_edf() As AggregateParameter 
			Get
				If _Andares_edf_W Is Nothing Then
					_Andares_edf_W = TearOff.Andares_edf
				End If
				Return _Andares_edf_W
			End Get
		End Property

		Public ReadOnly Property Apartamentos_edf() As AggregateParameter 
			Get
				If _Apartamentos_edf_W Is Nothing Then
					_Apartamentos_edf_W = TearOff.Apartamentos_edf
				End If
				Return _Apartamentos_edf_W
			End Get
		End Property

		Public ReadOnly Property Anexos_edf() As AggregateParameter 
			Get
				If _Anexos_edf_W Is Nothing Then
					_Anexos_edf_W = TearOff.Anexos_edf
				End If
				Return _Anexos_edf_W
			End Get
		End Property

		Public ReadOnly Property Elevador_edf() As AggregateParameter 
			Get
				If _Elevador_edf_W Is Nothing Then
					_Elevador_edf_W = TearOff.Elevador_edf
				End If
				Return _Elevador_edf_W
			End Get
		End Property

		Public ReadOnly Property Sindico_edf() As AggregateParameter 
			Get
				If _Sindico_edf_W Is Nothing Then
					_Sindico_edf_W = TearOff.Sindico_edf
				End If
				Return _Sindico_edf_W
			End Get
		End Property

		Public ReadOnly Property CondAntecipado_edf() As AggregateParameter 
			Get
				If _CondAntecipado_edf_W Is Nothing Then
					_CondAntecipado_edf_W = TearOff.CondAntecipado_edf
				End If
				Return _CondAntecipado_edf_W
			End Get
		End Property

		Public ReadOnly Property DiaVencCond_edf() As AggregateParameter 
			Get
				If _DiaVencCond_edf_W Is Nothing Then
					_DiaVencCond_edf_W = TearOff.DiaVencCond_edf
				End If
				Return _DiaVencCond_edf_W
			End Get
		End Property

		Public ReadOnly Property NumBrrLogBrr_edf() As AggregateParameter 
			Get
				If _NumBrrLogBrr_edf_W Is Nothing Then
					_NumBrrLogBrr_edf_W = TearOff.NumBrrLogBrr_edf
				End If
				Return _NumBrrLogBrr_edf_W
			End Get
		End Property

		Public ReadOnly Property NumLogrLogBrr_edf() As AggregateParameter 
			Get
				If _NumLogrLogBrr_edf_W Is Nothing Then
					_NumLogrLogBrr_edf_W = TearOff.NumLogrLogBrr_edf
				End If
				Return _NumLogrLogBrr_edf_W
			End Get
		End Property

		Public ReadOnly Property ComplEnd_edf() As AggregateParameter 
			Get
				If _ComplEnd_edf_W Is Nothing Then
					_ComplEnd_edf_W = TearOff.ComplEnd_edf
				End If
				Return _ComplEnd_edf_W
			End Get
		End Property

		Public ReadOnly Property ReferEnd_edf() As AggregateParameter 
			Get
				If _ReferEnd_edf_W Is Nothing Then
					_ReferEnd_edf_W = TearOff.ReferEnd_edf
				End If
				Return _ReferEnd_edf_W
			End Get
		End Property

		''' <summary>
		''' Mirrors WhereClauseReset: it drops every cached parameter and flushes the query's
		''' aggregate parameters, so both sides start empty together.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_edf_W = Nothing
			_Desc_edf_W = Nothing
			_UsrCad_edf_W = Nothing
			_DataCad_edf_W = Nothing
			_DataConst_edf_W = Nothing
			_Andares_edf_W = Nothing
			_Apartamentos_edf_W = Nothing
			_Anexos_edf_W = Nothing
			_Elevador_edf_W = Nothing
			_Sindico_edf_W = Nothing
			_CondAntecipado_edf_W = Nothing
			_DiaVencCond_edf_W = Nothing
			_NumBrrLogBrr_edf_W = Nothing
			_NumLogrLogBrr_edf_W = Nothing
			_ComplEnd_edf_W = Nothing
			_ReferEnd_edf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column, filled on first read.
		''' </summary>
		Private _Num_edf_W As AggregateParameter = Nothing
		Private _Desc_edf_W As AggregateParameter = Nothing
		Private _UsrCad_edf_W As AggregateParameter = Nothing
		Private _DataCad_edf_W As AggregateParameter = Nothing
		Private _DataConst_edf_W As AggregateParameter = Nothing
		Private _Andares_edf_W As AggregateParameter = Nothing
		Private _Apartamentos_edf_W As AggregateParameter = Nothing
		Private _Anexos_edf_W As AggregateParameter = Nothing
		Private _Elevador_edf_W As AggregateParameter = Nothing
		Private _Sindico_edf_W As AggregateParameter = Nothing
		Private _CondAntecipado_edf_W As AggregateParameter = Nothing
		Private _DiaVencCond_edf_W As AggregateParameter = Nothing
		Private _NumBrrLogBrr_edf_W As AggregateParameter = Nothing
		Private _NumLogrLogBrr_edf_W As AggregateParameter = Nothing
		Private _ComplEnd_edf_W As AggregateParameter = Nothing
		Private _ReferEnd_edf_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Acts as the join parameter which provides a strong
	''' type 'Join Clause'.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause
		''' <summary>
		''' Acts as the join parameter which provides a strong
		''' type 'Join Clause'.
		''' </summary>
		''' <param name="JParameter">Provided to join the table to other</param>
		Public Sub New(JParameter As JoinParameter)
			' Wraps one JoinParameter. The JoinsProxy indexer creates a new wrapper on each
			' lookup, so the _J caches here last only as long as the caller keeps this instance.
			' The conditions themselves are stored in the JoinParameter.
			Me._joinparameter = JParameter
		End Sub 

		''' <summary>
		''' Built once per JoinClause around the same JoinParameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter 
		Public ReadOnly Property TearOff As TearOffJoinParameter 
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End if 

				Return _tearOff
			End Get
		End Property

		#Region "TearOffJoinParameter class"
			''' <summary>
			''' Provide a JoinCondition over the joined table
			''' of this instance of the '_Edificio' table. It
			''' is a bit tricky, but pay atention to the eyes: we need
			''' the column parameter from this table, but this table is
			''' being joined with somethig whose we don't know the type and,
			''' even if so, the 'EdificioColumnNames.ColumnName would resolve
			''' to the column's name at this table 
			''' </summary>
			<ComVisible(false)> Public Class TearOffJoinParameter

				''' <summary>
				''' Provide a JoinCondition over the joined table
				''' of this instance of the '_Edificio' table. It
				''' is a bit tricky, but pay atention to the eyes: we need
				''' the column parameter from this table, but this table is
				''' being joined with somethig whose we don't know the type and,
				''' even if so, the 'EdificioColumnNames.ColumnName would resolve
				''' to the column's name at this table 
				''' </summary>
				Public Sub New(clause As JoinParameter)
					Me._clause = clause
				End Sub
			
				''' <summary>
				''' Returns the condition already stored under "Num_edf" in the JoinParameter if
				''' there is one; otherwise it builds an Equal condition and adds it. Because the
				''' lookup goes to the shared dictionary, another JoinClause around the same
				''' JoinParameter gets the same condition back.
				''' </summary>
				Public ReadOnly Property Num_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Num_edf") Then
							Return _clause.JoinConditions("Num_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Num_edf", _Edificio.Parameters.Num_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Every column property below follows the same find-or-create pattern under its
				''' own column name.
				''' </summary>
				Public ReadOnly Property Desc_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Desc_edf") Then
							Return _clause.JoinConditions("Desc_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Desc_edf", _Edificio.Parameters.Desc_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("UsrCad_edf") Then
							Return _clause.JoinConditions("UsrCad_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("UsrCad_edf", _Edificio.Parameters.UsrCad_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DataCad_edf") Then
							Return _clause.JoinConditions("DataCad_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("DataCad_edf", _Edificio.Parameters.DataCad_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataConst_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DataConst_edf") Then
							Return _clause.JoinConditions("DataConst_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("DataConst_edf", _Edificio.Parameters.DataConst_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Andares_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Andares_edf") Then
							Return _clause.JoinConditions("Andares_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Andares_edf", _Edificio.Parameters.Andares_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Apartamentos_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Apartamentos_edf") Then
							Return _clause.JoinConditions("Apartamentos_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Apartamentos_edf", _Edificio.Parameters.Apartamentos_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Anexos_edf") Then
							Return _clause.JoinConditions("Anexos_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Anexos_edf", _Edificio.Parameters.Anexos_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Elevador_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Elevador_edf") Then
							Return _clause.JoinConditions("Elevador_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Elevador_edf", _Edificio.Parameters.Elevador_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Sindico_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Sindico_edf") Then
							Return _clause.JoinConditions("Sindico_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("Sindico_edf", _Edificio.Parameters.Sindico_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CondAntecipado_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CondAntecipado_edf") Then
							Return _clause.JoinConditions("CondAntecipado_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("CondAntecipado_edf", _Edificio.Parameters.CondAntecipado_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DiaVencCond_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DiaVencCond_edf") Then
							Return _clause.JoinConditions("DiaVencCond_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("DiaVencCond_edf", _Edificio.Parameters.DiaVencCond_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumBrrLogBrr_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NumBrrLogBrr_edf") Then
							Return _clause.JoinConditions("NumBrrLogBrr_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("NumBrrLogBrr_edf", _Edificio.Parameters.NumBrrLogBrr_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumLogrLogBrr_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NumLogrLogBrr_edf") Then
							Return _clause.JoinConditions("NumLogrLogBrr_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("NumLogrLogBrr_edf", _Edificio.Parameters.NumLogrLogBrr_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ComplEnd_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("ComplEnd_edf") Then
							Return _clause.JoinConditions("ComplEnd_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("ComplEnd_edf", _Edificio.Parameters.ComplEnd_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ReferEnd_edf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("ReferEnd_edf") Then
							Return _clause.JoinConditions("ReferEnd_edf")
						End If
						Dim where As JoinCondition = New JoinCondition("ReferEnd_edf", _Edificio.Parameters.ReferEnd_edf, "", WhereParameter.Operand.Equal, False, Nothing, "Edificio")
						Me._clause.AddJoinCondition(where)
						Return where
					End Get
				End Property


				Private _clause as JoinParameter
			End Class
		#End Region	

		''' <summary>
		''' Forwards to the wrapped JoinParameter with the column name exactly as given.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Forwards the clear to the wrapped JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Helper method to clear the join conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' This clears the conditions held by the JoinParameter. The conditions cached in
			' the _J fields of this instance are set back to Nothing too.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_edf_J = Nothing
			Me._Desc_edf_J = Nothing
			Me._UsrCad_edf_J = Nothing
			Me._DataCad_edf_J = Nothing
			Me._DataConst_edf_J = Nothing
			Me._Andares_edf_J = Nothing
			Me._Apartamentos_edf_J = Nothing
			Me._Anexos_edf_J = Nothing
			Me._Elevador_edf_J = Nothing
			Me._Sindico_edf_J = Nothing
			Me._CondAntecipado_edf_J = Nothing
			Me._DiaVencCond_edf_J = Nothing
			Me._NumBrrLogBrr_edf_J = Nothing
			Me._NumLogrLogBrr_edf_J = Nothing
			Me._ComplEnd_edf_J = Nothing
			Me._ReferEnd_edf_J = Nothing
		End Sub

		''' <summary>
		''' Helper method to create a join condition with this Entity provided
		''' Column Name referencing to the Joining clause passed. In cases where
		''' FromJoinClause is nothing, the JoinCondition will assume this as
		''' the FromJoinClause
		''' </summary>
		''' <param name="FromJoinClause"></param>
		''' <param name="ColumnParameter"></param>
		''' <param name="Operand"></param>
		Public Function AddJoinCondition( _
		FromJoinClause As JoinClause, _
		ColumnParameter As Parameter, _
		Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		
			Dim ce As JoinCondition
			Dim ColumnName As String
		
			' Without a FromJoinClause the bare column name is used, for example "Num_edf". With
			' one whose JoinedAlias is E2, the name becomes "[E2].[Num_edf]". This name is also
			' the key looked up below.
			If FromJoinClause Is nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & _
							".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
		
			' A condition already stored under the same name is returned as it is, and the Operand
			' argument is then ignored. Asking again for "[E2].[Num_edf]" with another operand
			' returns the first condition unchanged.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				ce = _joinparameter.JoinConditions( ColumnName )
			Else
				ce = New JoinCondition( ColumnName, ColumnParameter, "", Operand )
				_joinparameter.AddJoinCondition( ce )
			End If 
		
			Return ce
		End Function

	
		''' <summary>
		''' Caches the tear-off result for this wrapper. The tear-off itself already reuses a
		''' condition found in the JoinParameter.
		''' </summary>
		Public ReadOnly Property Num_edf() As JoinCondition
			Get
				If _Num_edf_J is nothing Then
					_Num_edf_J = TearOff.Num_edf
				End If
				Return _Num_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Desc_edf() As JoinCondition
			Get
				If _Desc_edf_J is nothing Then
					_Desc_edf_J = TearOff.Desc_edf
				End If
				Return _Desc_edf_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_edf() As JoinCondition
			Get
				If _UsrCad_edf_J is nothing Then
					_UsrCad_edf_J = TearOff.UsrCad_edf
				End If
				Return _UsrCad_edf_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_edf() As JoinCondition
			Get
				If _DataCad_edf_J is nothing Then
					_DataCad_edf_J = TearOff.DataCad_edf
				End If
				Return _DataCad_edf_J
			End Get
		End Property
		
		Public ReadOnly Property DataConst_edf() As JoinCondition
			Get
				If _DataConst_edf_J is nothing Then
					_DataConst_edf_J = TearOff.DataConst_edf
				End If
				Return _DataConst_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Andares_edf() As JoinCondition
			Get
				If _Andares_edf_J is nothing Then
					_Andares_edf_J = TearOff.Andares_edf
				End If
				Return _Andares_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Apartamentos_edf() As JoinCondition
			Get
				If _Apartamentos_edf_J is nothing Then
					_Apartamentos_edf_J = TearOff.Apartamentos_edf
				End If
				Return _Apartamentos_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Anexos_edf() As JoinCondition
			Get
				If _Anexos_edf_J is nothing Then
					_Anexos_edf_J = TearOff.Anexos_edf
				End If
				Return _Anexos_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Elevador_edf() As JoinCondition
			Get
				If _Elevador_edf_J is nothing Then
					_Elevador_edf_J = TearOff.Elevador_edf
				End If
				Return _Elevador_edf_J
			End Get
		End Property
		
		Public ReadOnly Property Sindico_edf() As JoinCondition
			Get
				If _Sindico_edf_J is nothing Then
					_Sindico_edf_J = TearOff.Sindico_edf
				End If
				Return _Sindico_edf_J
			End Get
		End Property
		
		Public ReadOnly Property CondAntecipado_edf() As JoinCondition
			Get
				If _CondAntecipado_edf_J is nothing Then
					_CondAntecipado_edf_J = TearOff.CondAntecipado_edf
				End If
				Return _CondAntecipado_edf_J
			End Get
		End Property
		
		Public ReadOnly Property DiaVencCond_edf() As JoinCondition
			Get
				If _DiaVencCond_edf_J is nothing Then
					_DiaVencCond_edf_J = TearOff.DiaVencCond_edf
				End If
				Return _DiaVencCond_edf_J
			End Get
		End Property
		
		Public ReadOnly Property NumBrrLogBrr_edf() As JoinCondition
			Get
				If _NumBrrLogBrr_edf_J is nothing Then
					_NumBrrLogBrr_edf_J = TearOff.NumBrrLogBrr_edf
				End If
				Return _NumBrrLogBrr_edf_J
			End Get
		End Property
		
		Public ReadOnly Property NumLogrLogBrr_edf() As JoinCondition
			Get
				If _NumLogrLogBrr_edf_J is nothing Then
					_NumLogrLogBrr_edf_J = TearOff.NumLogrLogBrr_edf
				End If
				Return _NumLogrLogBrr_edf_J
			End Get
		End Property
		
		Public ReadOnly Property ComplEnd_edf() As JoinCondition
			Get
				If _ComplEnd_edf_J is nothing Then
					_ComplEnd_edf_J = TearOff.ComplEnd_edf
				End If
				Return _ComplEnd_edf_J
			End Get
		End Property
		
		Public ReadOnly Property ReferEnd_edf() As JoinCondition
			Get
				If _ReferEnd_edf_J is nothing Then
					_ReferEnd_edf_J = TearOff.ReferEnd_edf
				End If
				Return _ReferEnd_edf_J
			End Get
		End Property
		
		
		''' <summary>
		''' Per-wrapper cache slots that ClearJoinConditions sets back to Nothing together with the
		''' shared conditions.
		''' </summary>
		Private _Num_edf_J As JoinCondition = nothing
		Private _Desc_edf_J As JoinCondition = nothing
		Private _UsrCad_edf_J As JoinCondition = nothing
		Private _DataCad_edf_J As JoinCondition = nothing
		Private _DataConst_edf_J As JoinCondition = nothing
		Private _Andares_edf_J As JoinCondition = nothing
		Private _Apartamentos_edf_J As JoinCondition = nothing
		Private _Anexos_edf_J As JoinCondition = nothing
		Private _Elevador_edf_J As JoinCondition = nothing
		Private _Sindico_edf_J As JoinCondition = nothing
		Private _CondAntecipado_edf_J As JoinCondition = nothing
		Private _DiaVencCond_edf_J As JoinCondition = nothing
		Private _NumBrrLogBrr_edf_J As JoinCondition = nothing
		Private _NumLogrLogBrr_edf_J As JoinCondition = nothing
		Private _ComplEnd_edf_J As JoinCondition = nothing
		Private _ReferEnd_edf_J As JoinCondition = nothing

		''' <summary>
		''' The join this wrapper reads and modifies. It is shared with any other JoinClause built
		''' for the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class	
	
	
	''' <summary>
	''' Represents the entity's JoinsProxy which provides
	''' strong type 'Join Clause' and properties to access
	''' the table this class maps.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks the alias up in the inherited list and returns a new JoinClause around it, or
		''' Nothing when the alias isn't registered. Callers must test for Nothing before reading a
		''' column, as in Joins("E2").Num_edf.
		''' </summary>
		Default ReadOnly Property JoinClause( JoinedAlias As String ) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(DirectCast(Me, ListJoinsParameter)(JoinedAlias))
				Else
					Return Nothing 
				End If
			End Get
		End Property
	End Class	
End Class 
