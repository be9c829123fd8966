#Region "Comentários do Gerador"
'RetornarPropriedadesRe: Não remova os comentários que estão presentes no início e fim da seção gerada.
'Use esses comentários para modificar as consultas geradas automaticamente.
'FinalRetornarPropriedades
#End Region

Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Encapsula a tabela '.CheqEmissao'.
''' </summary>
Public MustInherit Class _CheqEmissao
	Inherits SqlClientEntity

	''' <summary>
	''' The constructor only sets QuerySource. Every statement built in this class reads the table
	''' name from that property: LoadAll, LoadByPrimaryKey, the insert command and the delete
	''' command. So do the where registrations in TearOffWhereParameter. It must therefore be set
	''' before any of them run, and a subclass that assigns another QuerySource redirects all of
	''' them at once.
	''' </summary>
	Public Sub New()
		' The literal "CheqEmissao" is also passed as the last argument of every JoinCondition
		' built in TearOffJoinParameter. Changing QuerySource alone does not change those join
		' conditions.
		Me.QuerySource = "CheqEmissao"
	End Sub

	'=================================================================
	'  Public Overrides Sub AddNew()
	'=================================================================
	Public Overrides Sub AddNew()
		' This override passes straight to the base class. AddNew(objCheqEmissaoInfo) below calls
		' MyBase.AddNew directly rather than Me.AddNew, so an AddNew override placed in a subclass
		' is not reached from that path.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No placeholders appear in this statement, so the parameter list handed to LoadFromSql is
		' Nothing. The Boolean result is whatever LoadFromSql reports for the unfiltered load.
		Dim parameters As ListDictionary = Nothing
		' Unlike the statements in LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand, this
		' one does not wrap the table name in square brackets. That only matters if QuerySource is
		' ever set to a name that needs quoting.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	'=================================================================
	'  	Public Overridable Function LoadByPrimaryKey()  As Boolean
	'=================================================================
	'  Loads a single row of via the primary key
	'=================================================================
	Public Overridable Function LoadByPrimaryKey(ByVal Conta_Chq As System.String, ByVal Empresa_chq As System.Int16, ByVal NumBank_Chq As System.Int16, ByVal Num_Chq As System.String, ByVal Valor_Chq As System.Double) As Boolean

		' The dictionary is keyed by the Parameter objects from the Parameters class, each paired
		' with the matching argument value. They are added with Empresa_chq first, the same order
		' GetDeleteCommand uses. The method's own arguments and GetPrimaryKeyFields list Conta_Chq
		' first instead.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim whereStatement As String = ""

		parameters.Add(_CheqEmissao.Parameters.Empresa_chq, Empresa_chq)
		parameters.Add(_CheqEmissao.Parameters.NumBank_Chq, NumBank_Chq)
		parameters.Add(_CheqEmissao.Parameters.Num_Chq, Num_Chq)
		parameters.Add(_CheqEmissao.Parameters.Valor_Chq, Valor_Chq)
		parameters.Add(_CheqEmissao.Parameters.Conta_Chq, Conta_Chq)

		' The text that CriaDeclaracaoParametros returns for these five parameters is placed ahead
		' of the SELECT, so the whole statement is sent to LoadFromSql as one adCmdText batch
		' together with the same dictionary.
		Dim sqlStatement As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' whereStatement is still empty at this point, so the text ends at "WHERE ". With
		' QuerySource "CheqEmissao" the tail reads "SELECT * FROM [CheqEmissao] WHERE ". The key
		' condition is fetched on the next step and only joined on in the LoadFromSql call.
		sqlStatement = sqlStatement + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereStatement

		whereStatement = Me.GetWherePrimaryKey()

		' The condition text comes from the base class GetWherePrimaryKey, the same call
		' GetDeleteCommand uses. A row found here is therefore addressed by the same condition a
		' later delete would use. The Boolean from LoadFromSql is returned unchanged.
		Return MyBase.LoadFromSql(sqlStatement + whereStatement, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' This is the backing field for ColumnNamesCOM. It stays Nothing until the first call, then
	''' holds one CheqEmissaoColumnNames instance for the rest of this entity's life.
	''' </summary>
	Private _ColumnNamesCOM As CheqEmissaoColumnNames

#Region "Ignorar esse recurso"
	''' <summary>
	''' This returns the CheqEmissaoColumnNames wrapper, whose read-only instance properties give
	''' the same strings as the ColumnNames constants. CheqEmissaoColumnNames is marked ComClass
	''' while ColumnNames is marked not COM-visible, so this is how COM callers reach the names.
	''' Repeated calls return the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As CheqEmissaoColumnNames

		'Ignore esse método, Use CheqEmissao.ColumnNames.*
		If _ColumnNamesCOM Is Nothing Then _ColumnNamesCOM = New CheqEmissaoColumnNames
		Return _ColumnNamesCOM

	End Function

#End Region
	''' <summary>
	''' There is one MyFields per entity, holding one Field slot per column. Every typed getter and
	''' setter passes the slot for its column, together with the column name, to the base GetField.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Where and Aggregate each create their clause object on first read and bind it to this
	''' entity. An entity that never filters or aggregates never builds them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

#Region "Propriedades de Modelo da Tabela"

	'=================================================================
	'  Public Property Empresa_chq() As System.Int16
	'=================================================================
	Public Overridable Property Empresa_chq() As System.Int16
		Get
			' Empresa_chq is a SmallInt key column read through GetShort, as are NumBank_Chq,
			' NumParc_Chq and QuantProc_Chq. To learn whether the column is null before reading,
			' use IsColumnNull or the s_Empresa_chq property, which returns an empty string for
			' null.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_chq, ColumnNames.Empresa_chq))
		End Get
		Set(ByVal Value As System.Int16)
			' This writes a value through SetShort on the same Field. To store null instead, call
			' SetColumnNull with ColumnNames.Empresa_chq or assign an empty string to
			' s_Empresa_chq.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_chq, ColumnNames.Empresa_chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property NumBank_Chq() As System.Int16
	'=================================================================
	Public Overridable Property NumBank_Chq() As System.Int16
		Get
			' NumBank_Chq is one of the five key columns. AddNew(objCheqEmissaoInfo) and
			' GetInfoData copy it without any null check, as they do every key.
			Return MyBase.GetShort(MyBase.GetField(fields.NumBank_Chq, ColumnNames.NumBank_Chq))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumBank_Chq, ColumnNames.NumBank_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Num_Chq() As System.String
	'=================================================================
	Public Overridable Property Num_Chq() As System.String
		Get
			' Num_Chq is one of the two string key columns, sent as VarChar 15 by
			' Parameters.Num_Chq. ValidaDadosNotNull rejects a Nothing value for it before Insert,
			' Alter or AddNew(objCheqEmissaoInfo) go further.
			Return MyBase.GetString(MyBase.GetField(fields.Num_Chq, ColumnNames.Num_Chq))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Num_Chq, ColumnNames.Num_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Valor_Chq() As System.Double
	'=================================================================
	Public Overridable Property Valor_Chq() As System.Double
		Get
			' Valor_Chq is a Double and also part of the five-column key. LoadByPrimaryKey, both
			' Delete overloads and FindByPrimaryKey in AddNew all need this exact Double value to
			' address a row.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Chq, ColumnNames.Valor_Chq))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Chq, ColumnNames.Valor_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Conta_Chq() As System.String
	'=================================================================
	Public Overridable Property Conta_Chq() As System.String
		Get
			' Conta_Chq is the second string key column, sent as VarChar 20. Like Num_Chq, it is
			' rejected by ValidaDadosNotNull when the info object holds Nothing for it.
			Return MyBase.GetString(MyBase.GetField(fields.Conta_Chq, ColumnNames.Conta_Chq))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Conta_Chq, ColumnNames.Conta_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Data_Chq() As System.DateTime
	'=================================================================
	Public Overridable Property Data_Chq() As System.DateTime
		Get
			' Data_Chq and DataComp_Chq are the two DateTime columns. Both
			' AddNew(objCheqEmissaoInfo) and GetInfoData carry a null in these columns across
			' explicitly instead of copying a value.
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Chq, ColumnNames.Data_Chq))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_Chq, ColumnNames.Data_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Nominal_Chq() As System.String
	'=================================================================
	Public Overridable Property Nominal_Chq() As System.String
		Get
			' Nominal_Chq is sent as VarChar 150, the widest string column here. It is one of the
			' non-key columns whose null state is preserved by AddNew(objCheqEmissaoInfo).
			Return MyBase.GetString(MyBase.GetField(fields.Nominal_Chq, ColumnNames.Nominal_Chq))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Nominal_Chq, ColumnNames.Nominal_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Tipo_Chq() As System.String
	'=================================================================
	Public Overridable Property Tipo_Chq() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Chq, ColumnNames.Tipo_Chq))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Chq, ColumnNames.Tipo_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Obra_Chq() As System.String
	'=================================================================
	Public Overridable Property Obra_Chq() As System.String
		Get
			' Obra_Chq is sent as VarChar 5 by Parameters.Obra_Chq, so longer text set here is
			' limited by that parameter size when the row is written.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Chq, ColumnNames.Obra_Chq))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Chq, ColumnNames.Obra_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property NumProc_Chq() As System.Int32
	'=================================================================
	Public Overridable Property NumProc_Chq() As System.Int32
		Get
			' NumProc_Chq and CodForn_Chq are the two Int32 columns, read through GetInteger and
			' sent as SqlDbType.Int.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Chq, ColumnNames.NumProc_Chq))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_Chq, ColumnNames.NumProc_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property NumParc_Chq() As System.Int16
	'=================================================================
	Public Overridable Property NumParc_Chq() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumParc_Chq, ColumnNames.NumParc_Chq))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumParc_Chq, ColumnNames.NumParc_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property QuantProc_Chq() As System.Int16
	'=================================================================
	Public Overridable Property QuantProc_Chq() As System.Int16
		Get
			' QuantProc_Chq is a nullable SmallInt. AddNew(objCheqEmissaoInfo) sets it to null
			' when the info object reports null for it, and GetInfoData leaves it unassigned in
			' that case.
			Return MyBase.GetShort(MyBase.GetField(fields.QuantProc_Chq, ColumnNames.QuantProc_Chq))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.QuantProc_Chq, ColumnNames.QuantProc_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Status_Chq() As System.Byte
	'=================================================================
	Public Overridable Property Status_Chq() As System.Byte
		Get
			' Status_Chq, Pago_Chq and Anexos_chq are the Byte columns, sent as TinyInt. Unlike
			' the other non-key columns, Status_Chq and Pago_Chq are copied by
			' AddNew(objCheqEmissaoInfo) and GetInfoData with no null check.
			Return MyBase.GetByte(MyBase.GetField(fields.Status_Chq, ColumnNames.Status_Chq))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_Chq, ColumnNames.Status_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Pago_Chq() As System.Byte
	'=================================================================
	Public Overridable Property Pago_Chq() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Pago_Chq, ColumnNames.Pago_Chq))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Pago_Chq, ColumnNames.Pago_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property DataComp_Chq() As System.DateTime
	'=================================================================
	Public Overridable Property DataComp_Chq() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataComp_Chq, ColumnNames.DataComp_Chq))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataComp_Chq, ColumnNames.DataComp_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property ValorComp_Chq() As System.Double
	'=================================================================
	Public Overridable Property ValorComp_Chq() As System.Double
		Get
			' ValorComp_Chq is a Double sent through the adDouble overload in Parameters, like
			' Valor_Chq. It is not a key, and its null state is carried over by
			' AddNew(objCheqEmissaoInfo).
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorComp_Chq, ColumnNames.ValorComp_Chq))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorComp_Chq, ColumnNames.ValorComp_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property CodForn_Chq() As System.Int32
	'=================================================================
	Public Overridable Property CodForn_Chq() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_Chq, ColumnNames.CodForn_Chq))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_Chq, ColumnNames.CodForn_Chq), Value)
		End Set
	End Property

	'=================================================================
	'  Public Property Anexos_chq() As System.Byte
	'=================================================================
	Public Overridable Property Anexos_chq() As System.Byte
		Get
			' The lower-case "chq" in Anexos_chq, and in Empresa_chq, is spelled the same way in
			' ColumnNames, Parameters, MyFields and the string literals of GetInfoData. A rename
			' has to touch all of them.
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_chq, ColumnNames.Anexos_chq))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_chq, ColumnNames.Anexos_chq), Value)
		End Set
	End Property


	'=================================================================
	'  Public Overridable Property s_Empresa_chq
	'=================================================================
	Public Overridable Property s_Empresa_chq() As System.String
		Get
			' The s_ properties give a text view of each column. A null column reads as
			' String.Empty, and any other value is formatted by the matching Get...AsString helper
			' on the base class.
			If Me.IsColumnNull(ColumnNames.Empresa_chq) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_chq, ColumnNames.Empresa_chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			' VB's = operator on strings treats Nothing as equal to String.Empty, so assigning
			' either "" or Nothing marks the column null. For example, s_Empresa_chq = "" calls
			' SetColumnNull("Empresa_chq"), and a later read of s_Empresa_chq returns "".
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_chq)
			Else
				' Non-empty text is converted by SetShortAsString and then stored through the
				' Overridable Empresa_chq property rather than straight into the field. A subclass
				' override of Empresa_chq therefore also sees writes made through s_Empresa_chq.
				Me.Empresa_chq = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_NumBank_Chq
	'=================================================================
	Public Overridable Property s_NumBank_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumBank_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumBank_Chq, ColumnNames.NumBank_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumBank_Chq)
			Else
				Me.NumBank_Chq = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Num_Chq
	'=================================================================
	Public Overridable Property s_Num_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Num_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Num_Chq, ColumnNames.Num_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			' Because the empty string maps to null, s_Num_Chq cannot store an empty string in
			' this string column. Only the typed Num_Chq setter can do that.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_Chq)
			Else
				Me.Num_Chq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Valor_Chq
	'=================================================================
	Public Overridable Property s_Valor_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Chq, ColumnNames.Valor_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_Chq)
			Else
				' Text assigned to s_Valor_Chq goes through SetDoubleAsString before reaching the
				' Double key column. An empty value here leaves that key column null rather than
				' zero.
				Me.Valor_Chq = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Conta_Chq
	'=================================================================
	Public Overridable Property s_Conta_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_Chq, ColumnNames.Conta_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Conta_Chq)
			Else
				Me.Conta_Chq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Data_Chq
	'=================================================================
	Public Overridable Property s_Data_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Data_Chq) Then
				Return String.Empty
			Else
				' DateTime text is formatted by GetDateTimeAsString on read and parsed by
				' SetDateTimeAsString on write. The format rules are those base helpers', not this
				' class's.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Chq, ColumnNames.Data_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Data_Chq)
			Else
				Me.Data_Chq = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Nominal_Chq
	'=================================================================
	Public Overridable Property s_Nominal_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Nominal_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nominal_Chq, ColumnNames.Nominal_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Nominal_Chq)
			Else
				Me.Nominal_Chq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Tipo_Chq
	'=================================================================
	Public Overridable Property s_Tipo_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Chq, ColumnNames.Tipo_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_Chq)
			Else
				Me.Tipo_Chq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Obra_Chq
	'=================================================================
	Public Overridable Property s_Obra_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Chq, ColumnNames.Obra_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_Chq)
			Else
				Me.Obra_Chq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_NumProc_Chq
	'=================================================================
	Public Overridable Property s_NumProc_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumProc_Chq) Then
				Return String.Empty
			Else
				' For the Int32 columns the same null-or-text pattern uses GetIntegerAsString and
				' SetIntegerAsString.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Chq, ColumnNames.NumProc_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumProc_Chq)
			Else
				Me.NumProc_Chq = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_NumParc_Chq
	'=================================================================
	Public Overridable Property s_NumParc_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumParc_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_Chq, ColumnNames.NumParc_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParc_Chq)
			Else
				Me.NumParc_Chq = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_QuantProc_Chq
	'=================================================================
	Public Overridable Property s_QuantProc_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.QuantProc_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.QuantProc_Chq, ColumnNames.QuantProc_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QuantProc_Chq)
			Else
				Me.QuantProc_Chq = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Status_Chq
	'=================================================================
	Public Overridable Property s_Status_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Status_Chq) Then
				Return String.Empty
			Else
				' For the Byte columns the pattern uses GetByteAsString and SetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_Chq, ColumnNames.Status_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Status_Chq)
			Else
				Me.Status_Chq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Pago_Chq
	'=================================================================
	Public Overridable Property s_Pago_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Pago_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Pago_Chq, ColumnNames.Pago_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Pago_Chq)
			Else
				Me.Pago_Chq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_DataComp_Chq
	'=================================================================
	Public Overridable Property s_DataComp_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataComp_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataComp_Chq, ColumnNames.DataComp_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataComp_Chq)
			Else
				Me.DataComp_Chq = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_ValorComp_Chq
	'=================================================================
	Public Overridable Property s_ValorComp_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.ValorComp_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorComp_Chq, ColumnNames.ValorComp_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorComp_Chq)
			Else
				Me.ValorComp_Chq = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_CodForn_Chq
	'=================================================================
	Public Overridable Property s_CodForn_Chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.CodForn_Chq) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_Chq, ColumnNames.CodForn_Chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodForn_Chq)
			Else
				Me.CodForn_Chq = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	'=================================================================
	'  Public Overridable Property s_Anexos_chq
	'=================================================================
	Public Overridable Property s_Anexos_chq() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_chq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_chq, ColumnNames.Anexos_chq))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_chq)
			Else
				Me.Anexos_chq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Interface Where"
	''' <summary>
	''' The WhereClause is created on the first read and the same object, with its cached
	''' WhereParameters, is returned on every later read. WhereClauseReset empties those caches and
	''' the query's where list but keeps this object.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

#End Region

#Region "Interface de Agregação"
	''' <summary>
	''' The AggregateClause follows the same lazy single-instance rule as Where, with
	''' AggregateClauseReset clearing its caches and the query's aggregate list.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property

#End Region

#Region "ADODB"

	''' <summary>
	''' This builds the INSERT from the 18 parameters CreateParameters appends. Each parameter name
	''' with its "@" removed becomes a bracketed column, and each parameter adds one "?"
	''' placeholder. Columns and placeholders therefore always agree in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()

		Dim names As New Text.StringBuilder
		Dim vals As New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		' For example, the first two parameters "@Empresa_chq" and "@NumBank_Chq" give names
		' "[Empresa_chq],[NumBank_Chq]," and vals "?,?,". Replace strips every "@" in the name, so
		' a parameter must be named "@" plus the exact column name.
		For Each p As Parameter In cmd.Parameters
			names.Append("[")
			names.Append(p.Name.Replace("@", ""))
			names.Append("],")
			vals.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each builder, which assumes at
		' least one parameter. CreateParameters always appends 18. The result reads "INSERT INTO
		' [CheqEmissao] ([Empresa_chq],...,[Anexos_chq]) VALUES (?,...,?)" with 18 placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), vals.ToString(0, vals.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Only the command type and the 18 parameters are set here. The UPDATE text itself comes from
	''' the base GetSQLUpdate, given the parameter collection in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the same Empresa_chq-first order
	''' LoadByPrimaryKey uses. The text is the parameter declaration from CriaDeclaracaoParametros
	''' followed by a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim where As New Text.StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		'=================================================================
		' define os parametros do primary Key
		'=================================================================
		'
		cmd.Parameters.Append(Parameters.Empresa_chq)
		cmd.Parameters.Append(Parameters.NumBank_Chq)
		cmd.Parameters.Append(Parameters.Num_Chq)
		cmd.Parameters.Append(Parameters.Valor_Chq)
		cmd.Parameters.Append(Parameters.Conta_Chq)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' += places the DELETE after the declaration text. With QuerySource "CheqEmissao" this
		' appends "DELETE FROM [CheqEmissao] WHERE " followed by the key condition.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' This appends one parameter per column, the five keys first. GetInsertCommand derives its
	''' column list from this order and GetSQLUpdate receives this list. A new table column
	''' therefore needs an entry here as well as in Parameters, ColumnNames, MyFields and the
	''' property sets.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		' Each Parameters property calls CriaADODBAParameter on every read, so each Append
		' receives the result of its own factory call, not a value stored in the Parameters class.
		cmd.Parameters.Append(Parameters.Empresa_chq)
		cmd.Parameters.Append(Parameters.NumBank_Chq)
		cmd.Parameters.Append(Parameters.Num_Chq)
		cmd.Parameters.Append(Parameters.Valor_Chq)
		cmd.Parameters.Append(Parameters.Conta_Chq)
		cmd.Parameters.Append(Parameters.Data_Chq)
		cmd.Parameters.Append(Parameters.Nominal_Chq)
		cmd.Parameters.Append(Parameters.Tipo_Chq)
		cmd.Parameters.Append(Parameters.Obra_Chq)
		cmd.Parameters.Append(Parameters.NumProc_Chq)
		cmd.Parameters.Append(Parameters.NumParc_Chq)
		cmd.Parameters.Append(Parameters.QuantProc_Chq)
		cmd.Parameters.Append(Parameters.Status_Chq)
		cmd.Parameters.Append(Parameters.Pago_Chq)
		cmd.Parameters.Append(Parameters.DataComp_Chq)
		cmd.Parameters.Append(Parameters.ValorComp_Chq)
		cmd.Parameters.Append(Parameters.CodForn_Chq)
		cmd.Parameters.Append(Parameters.Anexos_chq)
	End Sub

	''' <summary>
	''' These are the five key column names, with Conta_Chq first, matching the argument order of
	''' LoadByPrimaryKey and both Delete overloads. The parameter lists in LoadByPrimaryKey and
	''' GetDeleteCommand put Empresa_chq first, so a change to the key must be made in all of these
	''' places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim keys As String() = New String() {"Conta_Chq", "Empresa_chq", "NumBank_Chq", "Num_Chq", "Valor_Chq"}
		Return keys

	End Function
#End Region

	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and stepping forward, so each call
	''' costs up to Index moves. Example with RowCount 5: Item(0) or Item(-3) lands on the first
	''' row. Item(2) makes two MoveNext calls and lands on the third row. Item(5) or Item(9)
	''' makes four MoveNext calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, any Index from 0 upward takes this branch: Rewind runs, and the loop 0
		' To -2 makes no iterations.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' Stepping RowCount - 1 times from the first row reaches the last row, so the
			' cursor ends on it.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes share this branch and only rewind.
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "MontagemJoin"

	''' <summary>
	''' This stays Nothing until Joins is first read. It is then handed once to Query.SetJoins, so
	''' the query and this entity share the same list that later joins are added to.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' This looks up a stored join by its alias and returns Nothing when the alias is absent,
		''' so callers must test the result. Each read wraps the stored JoinParameter in a new
		''' JoinClause. The _J caches of one read are therefore not seen through another, although
		''' the stored JoinConditions themselves are shared.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The first read creates the proxy and registers it with the query. Later reads skip
			' SetJoins, so the query is never given a second, empty list.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


#End Region


#Region "Funções Acrescentadas"

	'=================================================================
	' nota ao desenvolvedor:
	'
	'  Note que o script do seu banco de dados está sendo compilado 
	'  como informações adicionais no topo deste arquivo, portanto se 
	'  você alterar o script de 
	' CheqEmissao_cmp e chamar o gerador de repositório novamente ta tudo ok, pois 
	'  o gerador irá criar um novo arquivo substituindo o atual. Porem
	'  as classes derivadas nesse arquivo não serão subescritas 
	'  (Repositorio.vb)
	'=================================================================

	Private Sub ValidaDados(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)

		' The Catch only rethrows with Throw, which keeps the original exception and stack trace.
		' A check added here runs before Insert, Alter and AddNew(objCheqEmissaoInfo).
		Try
			Me.ValidaDadosNotNull(objCheqEmissaoInfo)
		Catch exc As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Conta_Chq As System.String, ByVal Empresa_chq As System.Int16, ByVal NumBank_Chq As System.Int16, ByVal Num_Chq As System.String, ByVal Valor_Chq As System.Double)
	End Sub

	''' <summary>
	''' This collects each string key that is Nothing into a comma-terminated list and throws
	''' ExceptionValoresInvalidos when the list is not empty. Only Nothing counts, so an empty
	''' string passes. The other keys are value types and are not checked. A Nothing info object
	''' raises NullReferenceException at the first member access.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)

		Dim ColunasNulas As String = ""
		Try
			If objCheqEmissaoInfo.Num_Chq Is Nothing Then
				' For example, when both strings are Nothing the list becomes
				' "Num_Chq,Conta_Chq,", and when only Conta_Chq is Nothing it becomes
				' "Conta_Chq,". The trailing comma is kept in the text handed to the exception.
				ColunasNulas = ColunasNulas + "Num_Chq" + ","
			End If
			If objCheqEmissaoInfo.Conta_Chq Is Nothing Then
				ColunasNulas = ColunasNulas + "Conta_Chq" + ","
			End If

			' The empty-list case does nothing and falls through, so validation succeeds silently.
			' Any collected name raises the exception.
			Select Case ColunasNulas
				Case Is = ""
				Case Else
					Throw New ExceptionValoresInvalidos("", ColunasNulas)
			End Select

		Catch exc As Exception
			Throw
		End Try

	End Sub


	'''' <summary>
	'''' Adiciona um novo registro na tabela .CheqEmissao_cmp.
	'''' </summary>
	'''' <remarks>
	'''' Chame <see cref="AddNew()" /> para preparar um novo registro e salvar.
	'''' </remarks>
	Public Overloads Sub AddNew(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)

		Try

			' Validation runs before any row is touched. A rejected info object leaves the current
			' rows and cursor exactly as they were.
			ValidaDados(objCheqEmissaoInfo)
			' With rows loaded, FindByPrimaryKey searches for the info's key, and EOF afterwards
			' means no match, so a new row is added. When a match is found, the assignments below
			' overwrite that row instead of creating a duplicate. With no rows loaded, a new row
			' is added without searching.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCheqEmissaoInfo)
				If Me.DefaultView.EOF = True Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If


			' The keys are copied unconditionally. Num_Chq and Conta_Chq have already been checked
			' for Nothing by ValidaDados, and the other keys are value types.
			Empresa_chq = objCheqEmissaoInfo.Empresa_chq
			NumBank_Chq = objCheqEmissaoInfo.NumBank_Chq
			Num_Chq = objCheqEmissaoInfo.Num_Chq
			Valor_Chq = objCheqEmissaoInfo.Valor_Chq
			Conta_Chq = objCheqEmissaoInfo.Conta_Chq

			' For each nullable column, a null in the info object becomes SetColumnNull on this
			' row instead of a read of the info's typed property. The row thus keeps a real null
			' rather than a default value.
			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().Data_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().Data_Chq)
			Else
				Data_Chq = objCheqEmissaoInfo.Data_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().Nominal_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().Nominal_Chq)
			Else
				Nominal_Chq = objCheqEmissaoInfo.Nominal_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().Tipo_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().Tipo_Chq)
			Else
				Tipo_Chq = objCheqEmissaoInfo.Tipo_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().Obra_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().Obra_Chq)
			Else
				Obra_Chq = objCheqEmissaoInfo.Obra_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().NumProc_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().NumProc_Chq)
			Else
				NumProc_Chq = objCheqEmissaoInfo.NumProc_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().NumParc_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().NumParc_Chq)
			Else
				NumParc_Chq = objCheqEmissaoInfo.NumParc_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().QuantProc_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().QuantProc_Chq)
			Else
				QuantProc_Chq = objCheqEmissaoInfo.QuantProc_Chq
			End If

			' Status_Chq and Pago_Chq are copied directly like the keys, whatever the info
			' object's null state for them.
			Status_Chq = objCheqEmissaoInfo.Status_Chq
			Pago_Chq = objCheqEmissaoInfo.Pago_Chq

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().DataComp_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().DataComp_Chq)
			Else
				DataComp_Chq = objCheqEmissaoInfo.DataComp_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().ValorComp_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().ValorComp_Chq)
			Else
				ValorComp_Chq = objCheqEmissaoInfo.ValorComp_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().CodForn_Chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().CodForn_Chq)
			Else
				CodForn_Chq = objCheqEmissaoInfo.CodForn_Chq
			End If

			If objCheqEmissaoInfo.IsColumnNull(objCheqEmissaoInfo.ColumnNames().Anexos_chq) Then
				Me.SetColumnNull(objCheqEmissaoInfo.ColumnNames().Anexos_chq)
			Else
				Anexos_chq = objCheqEmissaoInfo.Anexos_chq
			End If



		Catch exc As Exception
			' If an assignment above throws after a row was added, the exception is rethrown and
			' the new row keeps only the fields already set. Nothing in this method removes it.
			Throw
		End Try

	End Sub

	'=================================================================
	'  Public Sub Insert(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
	'----------------------------------------------------------------------	
	''' <summary>
	''' Insere um novo registro na tabela .CheqEmissao_cmp.
	''' </summary>
	'=================================================================
	Public Sub Insert(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
		Try

			' A validation failure is rethrown before MyBase.Insert is called, so nothing reaches
			' the base class for an info object with a Nothing string key.
			ValidaDados(objCheqEmissaoInfo)
			MyBase.Insert(objCheqEmissaoInfo)

		Catch exc As Exception
			Throw
		End Try
	End Sub

	'=================================================================
	' public sub Alter(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
	' Altera um registro na tabela .CheqEmissao_cmp
	'=================================================================
	Public Sub Alter(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
		Try
			' Alter applies the same validation as Insert before handing the whole info object to
			' MyBase.Alter.
			ValidaDados(objCheqEmissaoInfo)
			MyBase.Alter(objCheqEmissaoInfo)

		Catch exc As Exception
			Throw
		End Try
	End Sub

	'=================================================================
	'Delete(ByVal Conta_Chq As System.String, ByVal Empresa_chq As System.Int16, ByVal NumBank_Chq As System.Int16, ByVal Num_Chq As System.String, ByVal Valor_Chq As System.Double)
	''' <summary>
	''' Apaga um registro da tabela .CheqEmissao_cmp
	''' </summary>
	''' <param name="Conta_Chq">Conta_Chq</param>
	''' <param name="NumBank_Chq">NumBank_Chq</param>
	''' <param name="Num_Chq">Num_Chq</param>
	''' <param name="Empresa_chq">Empresa_chq</param>
	''' <param name="Valor_Chq">Valor_Chq</param>
	'=================================================================
	Public Sub Delete(ByVal Conta_Chq As System.String, ByVal Empresa_chq As System.Int16, ByVal NumBank_Chq As System.Int16, ByVal Num_Chq As System.String, ByVal Valor_Chq As System.Double)

		Try

			ValidaDELETE(Conta_Chq, Empresa_chq, NumBank_Chq, Num_Chq, Valor_Chq)

			' A fresh CheqEmissaoInfo carries only the five key values. The actual removal, both
			' in the database path and in memory, is done by Delete(objCheqEmissaoInfo).
			Dim objCheqEmissaoInfo As New CheqEmissaoInfo()

			objCheqEmissaoInfo.Empresa_chq = Empresa_chq
			objCheqEmissaoInfo.NumBank_Chq = NumBank_Chq
			objCheqEmissaoInfo.Num_Chq = Num_Chq
			objCheqEmissaoInfo.Valor_Chq = Valor_Chq
			objCheqEmissaoInfo.Conta_Chq = Conta_Chq


			Me.Delete(objCheqEmissaoInfo)

		Catch exc As Exception
			Throw
		End Try

	End Sub

	'========================================================================
	'Delete(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
	''' <summary>
	''' Apaga um registro da tabela .CheqEmissao_cmp
	''' </summary>
	''' <param name="objCheqEmissaoInfo">Chave que identifica o registro que sera deletado</param>
	'========================================================================
	Public Sub Delete(ByVal objCheqEmissaoInfo As CheqEmissaoInfo)
		Dim objCheqEmissao As New CheqEmissao()

		Try
			ValidaDELETE(objCheqEmissaoInfo.Conta_Chq, objCheqEmissaoInfo.Empresa_chq, objCheqEmissaoInfo.NumBank_Chq, objCheqEmissaoInfo.Num_Chq, objCheqEmissaoInfo.Valor_Chq)

			' MyBase.Delete receives the caller's info object. Afterwards, if this entity has rows
			' loaded, the matching in-memory row is removed too, so the loaded set no longer shows
			' the deleted record.
			MyBase.Delete(objCheqEmissaoInfo)
			If Me.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored after the local removal, so the caller's current row and filter come
				' back. When the row was not loaded, EOF is true and nothing is removed locally.
				Me.ArmazenarPosicaoEFiltro()
				' InfoKeys holds only the five key values copied from the argument, so the search
				' is driven by the key alone.
				Dim InfoKeys As New CheqEmissaoInfo()
				InfoKeys.Empresa_chq = objCheqEmissaoInfo.Empresa_chq
				InfoKeys.NumBank_Chq = objCheqEmissaoInfo.NumBank_Chq
				InfoKeys.Num_Chq = objCheqEmissaoInfo.Num_Chq
				InfoKeys.Valor_Chq = objCheqEmissaoInfo.Valor_Chq
				InfoKeys.Conta_Chq = objCheqEmissaoInfo.Conta_Chq

				Me.FindByPrimaryKey(InfoKeys)
				If Me.DefaultView.EOF = False Then
					' Only the current row of the view is deleted, and AcceptChanges is then
					' applied to that row alone, leaving pending changes on other rows untouched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch exc As Exception
			Throw
		End Try
	End Sub


	'=================================================================
	'  Public Function GetInfoData() As CheqEmissaoInfo
	'----------------------------------------------------------------------	
	''' <summary>
	''' Retorna os dados do registro atual.
	''' </summary>
	'=================================================================
	Public Function GetInfoData() As CheqEmissaoInfo
		' The info object is created before the cursor check, so a call with no current row still
		' returns an object and never Nothing.
		Dim objCheqEmissaoInfo As New CheqEmissaoInfo()

		' The condition is false when EOF or BOF is true, which is how ADO reports that there
		' is no current row. Only then is an empty CheqEmissaoInfo returned; when a row is
		' current its fields are read.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The five keys and, further down, Status_Chq and Pago_Chq are read without a null
			' check, mirroring the unconditional copies in AddNew(objCheqEmissaoInfo).
			objCheqEmissaoInfo.Empresa_chq = Empresa_chq 'Metodo Generico
			objCheqEmissaoInfo.NumBank_Chq = NumBank_Chq 'Metodo Generico
			objCheqEmissaoInfo.Num_Chq = Num_Chq 'Metodo Generico
			objCheqEmissaoInfo.Valor_Chq = Valor_Chq 'Metodo Generico
			objCheqEmissaoInfo.Conta_Chq = Conta_Chq 'Metodo Generico
			' For a null column the info field is left unassigned and keeps the value a new
			' CheqEmissaoInfo starts with.
			If Not Me.IsColumnNull("Data_Chq") Then
				objCheqEmissaoInfo.Data_Chq = Data_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("Nominal_Chq") Then
				objCheqEmissaoInfo.Nominal_Chq = Nominal_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("Tipo_Chq") Then
				objCheqEmissaoInfo.Tipo_Chq = Tipo_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("Obra_Chq") Then
				objCheqEmissaoInfo.Obra_Chq = Obra_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("NumProc_Chq") Then
				objCheqEmissaoInfo.NumProc_Chq = NumProc_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("NumParc_Chq") Then
				objCheqEmissaoInfo.NumParc_Chq = NumParc_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("QuantProc_Chq") Then
				objCheqEmissaoInfo.QuantProc_Chq = QuantProc_Chq 'Metodo Generico
			End If
			objCheqEmissaoInfo.Status_Chq = Status_Chq 'Metodo Generico
			objCheqEmissaoInfo.Pago_Chq = Pago_Chq 'Metodo Generico
			If Not Me.IsColumnNull("DataComp_Chq") Then
				objCheqEmissaoInfo.DataComp_Chq = DataComp_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("ValorComp_Chq") Then
				objCheqEmissaoInfo.ValorComp_Chq = ValorComp_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("CodForn_Chq") Then
				objCheqEmissaoInfo.CodForn_Chq = CodForn_Chq 'Metodo Generico
			End If
			If Not Me.IsColumnNull("Anexos_chq") Then
				objCheqEmissaoInfo.Anexos_chq = Anexos_chq 'Metodo Generico
			End If

		End If

		Return objCheqEmissaoInfo

	End Function
#End Region

#Region "Parametros"
	''' <summary>
	''' Each property builds the ADO parameter for one column, named "@" followed by the exact
	''' column name. GetInsertCommand and AddJoinCondition recover the column name by removing "@",
	''' so each name must stay aligned with its column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_chq() As Parameter
			Get
				' The SmallInt, Int, TinyInt and DateTime parameters pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_chq", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumBank_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBank_Chq", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Chq() As Parameter
			Get
				' Num_Chq is sent as VarChar 15. The other VarChar lengths are 20 for Conta_Chq,
				' 150 for Nominal_Chq, 30 for Tipo_Chq and 5 for Obra_Chq.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Chq", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Chq() As Parameter
			Get
				' Valor_Chq and ValorComp_Chq are the only parameters built with
				' UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType. They pass the further
				' values 18 and 6, the latter as Short.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Chq", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property Conta_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_Chq", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_Chq", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nominal_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nominal_Chq", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Chq", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Chq", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Chq", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Chq", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QuantProc_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuantProc_Chq", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Status_Chq() As Parameter
			Get
				' Status_Chq, Pago_Chq and Anexos_chq use TinyInt to match their Byte properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_Chq", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Pago_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Pago_Chq", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataComp_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataComp_Chq", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorComp_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorComp_Chq", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_Chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Chq", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_chq() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_chq", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "Nomes das Colunas"
	''' <summary>
	''' Each read-only property returns the matching ColumnNames constant, so this COM-visible
	''' wrapper cannot drift from the constants used inside this class.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CheqEmissaoColumnNames

		Public ReadOnly Property Empresa_chq() As String
			Get
				Return ColumnNames.Empresa_chq
			End Get
		End Property

		Public ReadOnly Property NumBank_Chq() As String
			Get
				Return ColumnNames.NumBank_Chq
			End Get
		End Property

		Public ReadOnly Property Num_Chq() As String
			Get
				Return ColumnNames.Num_Chq
			End Get
		End Property

		Public ReadOnly Property Valor_Chq() As String
			Get
				Return ColumnNames.Valor_Chq
			End Get
		End Property

		Public ReadOnly Property Conta_Chq() As String
			Get
				Return ColumnNames.Conta_Chq
			End Get
		End Property

		Public ReadOnly Property Data_Chq() As String
			Get
				Return ColumnNames.Data_Chq
			End Get
		End Property

		Public ReadOnly Property Nominal_Chq() As String
			Get
				Return ColumnNames.Nominal_Chq
			End Get
		End Property

		Public ReadOnly Property Tipo_Chq() As String
			Get
				Return ColumnNames.Tipo_Chq
			End Get
		End Property

		Public ReadOnly Property Obra_Chq() As String
			Get
				Return ColumnNames.Obra_Chq
			End Get
		End Property

		Public ReadOnly Property NumProc_Chq() As String
			Get
				Return ColumnNames.NumProc_Chq
			End Get
		End Property

		Public ReadOnly Property NumParc_Chq() As String
			Get
				Return ColumnNames.NumParc_Chq
			End Get
		End Property

		Public ReadOnly Property QuantProc_Chq() As String
			Get
				Return ColumnNames.QuantProc_Chq
			End Get
		End Property

		Public ReadOnly Property Status_Chq() As String
			Get
				Return ColumnNames.Status_Chq
			End Get
		End Property

		Public ReadOnly Property Pago_Chq() As String
			Get
				Return ColumnNames.Pago_Chq
			End Get
		End Property

		Public ReadOnly Property DataComp_Chq() As String
			Get
				Return ColumnNames.DataComp_Chq
			End Get
		End Property

		Public ReadOnly Property ValorComp_Chq() As String
			Get
				Return ColumnNames.ValorComp_Chq
			End Get
		End Property

		Public ReadOnly Property CodForn_Chq() As String
			Get
				Return ColumnNames.CodForn_Chq
			End Get
		End Property

		Public ReadOnly Property Anexos_chq() As String
			Get
				Return ColumnNames.Anexos_chq
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the exact column names used for null tests, SetColumnNull, GetField
	''' lookups, where parameters and join condition keys. Their spelling, including the lower-case
	''' "chq" in two of them, must match the table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_chq As String = "Empresa_chq"
		Public Const NumBank_Chq As String = "NumBank_Chq"
		Public Const Num_Chq As String = "Num_Chq"
		Public Const Valor_Chq As String = "Valor_Chq"
		Public Const Conta_Chq As String = "Conta_Chq"
		Public Const Data_Chq As String = "Data_Chq"
		Public Const Nominal_Chq As String = "Nominal_Chq"
		Public Const Tipo_Chq As String = "Tipo_Chq"
		Public Const Obra_Chq As String = "Obra_Chq"
		Public Const NumProc_Chq As String = "NumProc_Chq"
		Public Const NumParc_Chq As String = "NumParc_Chq"
		Public Const QuantProc_Chq As String = "QuantProc_Chq"
		Public Const Status_Chq As String = "Status_Chq"
		Public Const Pago_Chq As String = "Pago_Chq"
		Public Const DataComp_Chq As String = "DataComp_Chq"
		Public Const ValorComp_Chq As String = "ValorComp_Chq"
		Public Const CodForn_Chq As String = "CodForn_Chq"
		Public Const Anexos_chq As String = "Anexos_chq"
	End Class
#End Region

#Region "Carga Dinamica"

	''' <summary>
	''' MyFields only holds one UAUADODB.Field per column, all starting as Nothing. The only access
	''' in this class is through GetField calls in the typed properties.
	''' </summary>
	Private Class MyFields

		Dim _Empresa_chq As UAUADODB.Field
		Dim _NumBank_Chq As UAUADODB.Field
		Dim _Num_Chq As UAUADODB.Field
		Dim _Valor_Chq As UAUADODB.Field
		Dim _Conta_Chq As UAUADODB.Field
		Dim _Data_Chq As UAUADODB.Field
		Dim _Nominal_Chq As UAUADODB.Field
		Dim _Tipo_Chq As UAUADODB.Field
		Dim _Obra_Chq As UAUADODB.Field
		Dim _NumProc_Chq As UAUADODB.Field
		Dim _NumParc_Chq As UAUADODB.Field
		Dim _QuantProc_Chq As UAUADODB.Field
		Dim _Status_Chq As UAUADODB.Field
		Dim _Pago_Chq As UAUADODB.Field
		Dim _DataComp_Chq As UAUADODB.Field
		Dim _ValorComp_Chq As UAUADODB.Field
		Dim _CodForn_Chq As UAUADODB.Field
		Dim _Anexos_chq As UAUADODB.Field
		Public Property Empresa_chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Empresa_chq = value
			End Set
			Get
				Return _Empresa_chq
			End Get
		End Property
		Public Property NumBank_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_NumBank_Chq = value
			End Set
			Get
				Return _NumBank_Chq
			End Get
		End Property
		Public Property Num_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Num_Chq = value
			End Set
			Get
				Return _Num_Chq
			End Get
		End Property
		Public Property Valor_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Valor_Chq = value
			End Set
			Get
				Return _Valor_Chq
			End Get
		End Property
		Public Property Conta_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Conta_Chq = value
			End Set
			Get
				Return _Conta_Chq
			End Get
		End Property
		Public Property Data_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Data_Chq = value
			End Set
			Get
				Return _Data_Chq
			End Get
		End Property
		Public Property Nominal_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Nominal_Chq = value
			End Set
			Get
				Return _Nominal_Chq
			End Get
		End Property
		Public Property Tipo_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Tipo_Chq = value
			End Set
			Get
				Return _Tipo_Chq
			End Get
		End Property
		Public Property Obra_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Obra_Chq = value
			End Set
			Get
				Return _Obra_Chq
			End Get
		End Property
		Public Property NumProc_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_NumProc_Chq = value
			End Set
			Get
				Return _NumProc_Chq
			End Get
		End Property
		Public Property NumParc_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_NumParc_Chq = value
			End Set
			Get
				Return _NumParc_Chq
			End Get
		End Property
		Public Property QuantProc_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_QuantProc_Chq = value
			End Set
			Get
				Return _QuantProc_Chq
			End Get
		End Property
		Public Property Status_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Status_Chq = value
			End Set
			Get
				Return _Status_Chq
			End Get
		End Property
		Public Property Pago_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Pago_Chq = value
			End Set
			Get
				Return _Pago_Chq
			End Get
		End Property
		Public Property DataComp_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_DataComp_Chq = value
			End Set
			Get
				Return _DataComp_Chq
			End Get
		End Property
		Public Property ValorComp_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_ValorComp_Chq = value
			End Set
			Get
				Return _ValorComp_Chq
			End Get
		End Property
		Public Property CodForn_Chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_CodForn_Chq = value
			End Set
			Get
				Return _CodForn_Chq
			End Get
		End Property
		Public Property Anexos_chq As UAUADODB.Field
			Set(ByVal value As UAUADODB.Field)
				_Anexos_chq = value
			End Set
			Get
				Return _Anexos_chq
			End Get
		End Property
	End Class

#End Region
#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity given here is the one whose Query receives every where parameter this clause
		''' and its TearOff register.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The TearOff is created once per WhereClause and reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read of a TearOff property creates a new WhereParameter with the Equal operand
			''' and registers it with the entity's query under QuerySource. Reading
			''' TearOff.Empresa_chq twice therefore adds two conditions on that column.
			''' </summary>
			Public ReadOnly Property Empresa_chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_chq, Parameters.Empresa_chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBank_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBank_Chq, Parameters.NumBank_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Chq, Parameters.Num_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Chq, Parameters.Valor_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_Chq, Parameters.Conta_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Chq, Parameters.Data_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nominal_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nominal_Chq, Parameters.Nominal_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Chq, Parameters.Tipo_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Chq, Parameters.Obra_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Chq, Parameters.NumProc_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Chq, Parameters.NumParc_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuantProc_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QuantProc_Chq, Parameters.QuantProc_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Chq, Parameters.Status_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Pago_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Pago_Chq, Parameters.Pago_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataComp_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataComp_Chq, Parameters.DataComp_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorComp_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorComp_Chq, Parameters.ValorComp_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_Chq, Parameters.CodForn_Chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_chq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_chq, Parameters.Anexos_chq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region 'TearOff's

		''' <summary>
		''' The first read registers a condition through TearOff and caches it, and later reads
		''' return the cached parameter without registering another. For example, Where.Empresa_chq
		''' read three times adds one condition, while Where.TearOff.Empresa_chq read three times
		''' adds three.
		''' </summary>
		Public ReadOnly Property Empresa_chq() As WhereParameter
			Get
				If _Empresa_chq_W Is Nothing Then
					_Empresa_chq_W = TearOff.Empresa_chq
				End If
				Return _Empresa_chq_W
			End Get
		End Property

		Public ReadOnly Property NumBank_Chq() As WhereParameter
			Get
				If _NumBank_Chq_W Is Nothing Then
					_NumBank_Chq_W = TearOff.NumBank_Chq
				End If
				Return _NumBank_Chq_W
			End Get
		End Property

		Public ReadOnly Property Num_Chq() As WhereParameter
			Get
				If _Num_Chq_W Is Nothing Then
					_Num_Chq_W = TearOff.Num_Chq
				End If
				Return _Num_Chq_W
			End Get
		End Property

		Public ReadOnly Property Valor_Chq() As WhereParameter
			Get
				If _Valor_Chq_W Is Nothing Then
					_Valor_Chq_W = TearOff.Valor_Chq
				End If
				Return _Valor_Chq_W
			End Get
		End Property

		Public ReadOnly Property Conta_Chq() As WhereParameter
			Get
				If _Conta_Chq_W Is Nothing Then
					_Conta_Chq_W = TearOff.Conta_Chq
				End If
				Return _Conta_Chq_W
			End Get
		End Property

		Public ReadOnly Property Data_Chq() As WhereParameter
			Get
				If _Data_Chq_W Is Nothing Then
					_Data_Chq_W = TearOff.Data_Chq
				End If
				Return _Data_Chq_W
			End Get
		End Property

		Public ReadOnly Property Nominal_Chq() As WhereParameter
			Get
				If _Nominal_Chq_W Is Nothing Then
					_Nominal_Chq_W = TearOff.Nominal_Chq
				End If
				Return _Nominal_Chq_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Chq() As WhereParameter
			Get
				If _Tipo_Chq_W Is Nothing Then
					_Tipo_Chq_W = TearOff.Tipo_Chq
				End If
				Return _Tipo_Chq_W
			End Get
		End Property

		Public ReadOnly Property Obra_Chq() As WhereParameter
			Get
				If _Obra_Chq_W Is Nothing Then
					_Obra_Chq_W = TearOff.Obra_Chq
				End If
				Return _Obra_Chq_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Chq() As WhereParameter
			Get
				If _NumProc_Chq_W Is Nothing Then
					_NumProc_Chq_W = TearOff.NumProc_Chq
				End If
				Return _NumProc_Chq_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Chq() As WhereParameter
			Get
				If _NumParc_Chq_W Is Nothing Then
					_NumParc_Chq_W = TearOff.NumParc_Chq
				End If
				Return _NumParc_Chq_W
			End Get
		End Property

		Public ReadOnly Property QuantProc_Chq() As WhereParameter
			Get
				If _QuantProc_Chq_W Is Nothing Then
					_QuantProc_Chq_W = TearOff.QuantProc_Chq
				End If
				Return _QuantProc_Chq_W
			End Get
		End Property

		Public ReadOnly Property Status_Chq() As WhereParameter
			Get
				If _Status_Chq_W Is Nothing Then
					_Status_Chq_W = TearOff.Status_Chq
				End If
				Return _Status_Chq_W
			End Get
		End Property

		Public ReadOnly Property Pago_Chq() As WhereParameter
			Get
				If _Pago_Chq_W Is Nothing Then
					_Pago_Chq_W = TearOff.Pago_Chq
				End If
				Return _Pago_Chq_W
			End Get
		End Property

		Public ReadOnly Property DataComp_Chq() As WhereParameter
			Get
				If _DataComp_Chq_W Is Nothing Then
					_DataComp_Chq_W = TearOff.DataComp_Chq
				End If
				Return _DataComp_Chq_W
			End Get
		End Property

		Public ReadOnly Property ValorComp_Chq() As WhereParameter
			Get
				If _ValorComp_Chq_W Is Nothing Then
					_ValorComp_Chq_W = TearOff.ValorComp_Chq
				End If
				Return _ValorComp_Chq_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Chq() As WhereParameter
			Get
				If _CodForn_Chq_W Is Nothing Then
					_CodForn_Chq_W = TearOff.CodForn_Chq
				End If
				Return _CodForn_Chq_W
			End Get
		End Property

		Public ReadOnly Property Anexos_chq() As WhereParameter
			Get
				If _Anexos_chq_W Is Nothing Then
					_Anexos_chq_W = TearOff.Anexos_chq
				End If
				Return _Anexos_chq_W
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing only the query would leave the cached parameters to be
		''' returned, no longer registered, so a later read would add no condition. Clearing only
		''' the caches would leave old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Empresa_chq_W = Nothing
			Me._NumBank_Chq_W = Nothing
			Me._Num_Chq_W = Nothing
			Me._Valor_Chq_W = Nothing
			Me._Conta_Chq_W = Nothing
			Me._Data_Chq_W = Nothing
			Me._Nominal_Chq_W = Nothing
			Me._Tipo_Chq_W = Nothing
			Me._Obra_Chq_W = Nothing
			Me._NumProc_Chq_W = Nothing
			Me._NumParc_Chq_W = Nothing
			Me._QuantProc_Chq_W = Nothing
			Me._Status_Chq_W = Nothing
			Me._Pago_Chq_W = Nothing
			Me._DataComp_Chq_W = Nothing
			Me._ValorComp_Chq_W = Nothing
			Me._CodForn_Chq_W = Nothing
			Me._Anexos_chq_W = Nothing
			' FlushWhereParameters runs after the 18 caches are cleared, so this clause keeps no
			' reference to parameters the query has dropped.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_chq_W As WhereParameter = Nothing
		Private _NumBank_Chq_W As WhereParameter = Nothing
		Private _Num_Chq_W As WhereParameter = Nothing
		Private _Valor_Chq_W As WhereParameter = Nothing
		Private _Conta_Chq_W As WhereParameter = Nothing
		Private _Data_Chq_W As WhereParameter = Nothing
		Private _Nominal_Chq_W As WhereParameter = Nothing
		Private _Tipo_Chq_W As WhereParameter = Nothing
		Private _Obra_Chq_W As WhereParameter = Nothing
		Private _NumProc_Chq_W As WhereParameter = Nothing
		Private _NumParc_Chq_W As WhereParameter = Nothing
		Private _QuantProc_Chq_W As WhereParameter = Nothing
		Private _Status_Chq_W As WhereParameter = Nothing
		Private _Pago_Chq_W As WhereParameter = Nothing
		Private _DataComp_Chq_W As WhereParameter = Nothing
		Private _ValorComp_Chq_W As WhereParameter = Nothing
		Private _CodForn_Chq_W As WhereParameter = Nothing
		Private _Anexos_chq_W As WhereParameter = Nothing
		''' <summary>
		''' TearOffWhereParameter reaches the Query and QuerySource through this field of the
		''' WhereClause it was built with.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' The entity given here is the one whose Query receives every aggregate parameter built by
		''' this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_chq() As AggregateParameter
				Get
					' Each read of a TearOff property here creates an AggregateParameter from the
					' column name and its Parameter and adds it with AddAggregateParameter. Unlike
					' the where case, no operand and no QuerySource are passed.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_chq, Parameters.Empresa_chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBank_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBank_Chq, Parameters.NumBank_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Chq, Parameters.Num_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Chq, Parameters.Valor_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_Chq, Parameters.Conta_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Chq, Parameters.Data_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nominal_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nominal_Chq, Parameters.Nominal_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Chq, Parameters.Tipo_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Chq, Parameters.Obra_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Chq, Parameters.NumProc_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Chq, Parameters.NumParc_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuantProc_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuantProc_Chq, Parameters.QuantProc_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Chq, Parameters.Status_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Pago_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pago_Chq, Parameters.Pago_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataComp_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataComp_Chq, Parameters.DataComp_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorComp_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorComp_Chq, Parameters.ValorComp_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Chq, Parameters.CodForn_Chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_chq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_chq, Parameters.Anexos_chq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region 'AggregateParameter TearOff's

		''' <summary>
		''' This caches the first aggregate parameter for the column, so repeated reads add it to
		''' the query only once, while TearOff reads add one per read.
		''' </summary>
		Public ReadOnly Property Empresa_chq() As AggregateParameter
			Get
				If _Empresa_chq_W Is Nothing Then
					_Empresa_chq_W = TearOff.Empresa_chq
				End If
				Return _Empresa_chq_W
			End Get
		End Property

		Public ReadOnly Property NumBank_Chq() As AggregateParameter
			Get
				If _NumBank_Chq_W Is Nothing Then
					_NumBank_Chq_W = TearOff.NumBank_Chq
				End If
				Return _NumBank_Chq_W
			End Get
		End Property

		Public ReadOnly Property Num_Chq() As AggregateParameter
			Get
				If _Num_Chq_W Is Nothing Then
					_Num_Chq_W = TearOff.Num_Chq
				End If
				Return _Num_Chq_W
			End Get
		End Property

		Public ReadOnly Property Valor_Chq() As AggregateParameter
			Get
				If _Valor_Chq_W Is Nothing Then
					_Valor_Chq_W = TearOff.Valor_Chq
				End If
				Return _Valor_Chq_W
			End Get
		End Property

		Public ReadOnly Property Conta_Chq() As AggregateParameter
			Get
				If _Conta_Chq_W Is Nothing Then
					_Conta_Chq_W = TearOff.Conta_Chq
				End If
				Return _Conta_Chq_W
			End Get
		End Property

		Public ReadOnly Property Data_Chq() As AggregateParameter
			Get
				If _Data_Chq_W Is Nothing Then
					_Data_Chq_W = TearOff.Data_Chq
				End If
				Return _Data_Chq_W
			End Get
		End Property

		Public ReadOnly Property Nominal_Chq() As AggregateParameter
			Get
				If _Nominal_Chq_W Is Nothing Then
					_Nominal_Chq_W = TearOff.Nominal_Chq
				End If
				Return _Nominal_Chq_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Chq() As AggregateParameter
			Get
				If _Tipo_Chq_W Is Nothing Then
					_Tipo_Chq_W = TearOff.Tipo_Chq
				End If
				Return _Tipo_Chq_W
			End Get
		End Property

		Public ReadOnly Property Obra_Chq() As AggregateParameter
			Get
				If _Obra_Chq_W Is Nothing Then
					_Obra_Chq_W = TearOff.Obra_Chq
				End If
				Return _Obra_Chq_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Chq() As AggregateParameter
			Get
				If _NumProc_Chq_W Is Nothing Then
					_NumProc_Chq_W = TearOff.NumProc_Chq
				End If
				Return _NumProc_Chq_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Chq() As AggregateParameter
			Get
				If _NumParc_Chq_W Is Nothing Then
					_NumParc_Chq_W = TearOff.NumParc_Chq
				End If
				Return _NumParc_Chq_W
			End Get
		End Property

		Public ReadOnly Property QuantProc_Chq() As AggregateParameter
			Get
				If _QuantProc_Chq_W Is Nothing Then
					_QuantProc_Chq_W = TearOff.QuantProc_Chq
				End If
				Return _QuantProc_Chq_W
			End Get
		End Property

		Public ReadOnly Property Status_Chq() As AggregateParameter
			Get
				If _Status_Chq_W Is Nothing Then
					_Status_Chq_W = TearOff.Status_Chq
				End If
				Return _Status_Chq_W
			End Get
		End Property

		Public ReadOnly Property Pago_Chq() As AggregateParameter
			Get
				If _Pago_Chq_W Is Nothing Then
					_Pago_Chq_W = TearOff.Pago_Chq
				End If
				Return _Pago_Chq_W
			End Get
		End Property

		Public ReadOnly Property DataComp_Chq() As AggregateParameter
			Get
				If _DataComp_Chq_W Is Nothing Then
					_DataComp_Chq_W = TearOff.DataComp_Chq
				End If
				Return _DataComp_Chq_W
			End Get
		End Property

		Public ReadOnly Property ValorComp_Chq() As AggregateParameter
			Get
				If _ValorComp_Chq_W Is Nothing Then
					_ValorComp_Chq_W = TearOff.ValorComp_Chq
				End If
				Return _ValorComp_Chq_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Chq() As AggregateParameter
			Get
				If _CodForn_Chq_W Is Nothing Then
					_CodForn_Chq_W = TearOff.CodForn_Chq
				End If
				Return _CodForn_Chq_W
			End Get
		End Property

		Public ReadOnly Property Anexos_chq() As AggregateParameter
			Get
				If _Anexos_chq_W Is Nothing Then
					_Anexos_chq_W = TearOff.Anexos_chq
				End If
				Return _Anexos_chq_W
			End Get
		End Property

		''' <summary>
		''' This clears the 18 cached aggregate parameters and flushes the query's aggregate list,
		''' the same pairing WhereClauseReset uses, so a later read registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Empresa_chq_W = Nothing
			Me._NumBank_Chq_W = Nothing
			Me._Num_Chq_W = Nothing
			Me._Valor_Chq_W = Nothing
			Me._Conta_Chq_W = Nothing
			Me._Data_Chq_W = Nothing
			Me._Nominal_Chq_W = Nothing
			Me._Tipo_Chq_W = Nothing
			Me._Obra_Chq_W = Nothing
			Me._NumProc_Chq_W = Nothing
			Me._NumParc_Chq_W = Nothing
			Me._QuantProc_Chq_W = Nothing
			Me._Status_Chq_W = Nothing
			Me._Pago_Chq_W = Nothing
			Me._DataComp_Chq_W = Nothing
			Me._ValorComp_Chq_W = Nothing
			Me._CodForn_Chq_W = Nothing
			Me._Anexos_chq_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_chq_W As AggregateParameter = Nothing
		Private _NumBank_Chq_W As AggregateParameter = Nothing
		Private _Num_Chq_W As AggregateParameter = Nothing
		Private _Valor_Chq_W As AggregateParameter = Nothing
		Private _Conta_Chq_W As AggregateParameter = Nothing
		Private _Data_Chq_W As AggregateParameter = Nothing
		Private _Nominal_Chq_W As AggregateParameter = Nothing
		Private _Tipo_Chq_W As AggregateParameter = Nothing
		Private _Obra_Chq_W As AggregateParameter = Nothing
		Private _NumProc_Chq_W As AggregateParameter = Nothing
		Private _NumParc_Chq_W As AggregateParameter = Nothing
		Private _QuantProc_Chq_W As AggregateParameter = Nothing
		Private _Status_Chq_W As AggregateParameter = Nothing
		Private _Pago_Chq_W As AggregateParameter = Nothing
		Private _DataComp_Chq_W As AggregateParameter = Nothing
		Private _ValorComp_Chq_W As AggregateParameter = Nothing
		Private _CodForn_Chq_W As AggregateParameter = Nothing
		Private _Anexos_chq_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class

#End Region


#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' The JoinParameter comes from the JoinsProxy list. Conditions, result columns and the
		''' TearOff all act on this stored object, not on the JoinClause wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff is built on the JoinParameter itself, so its lookups go to the shared
		''' JoinConditions dictionary and survive the new JoinClause each Joins read creates.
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
		''' The column name is passed through unchanged to the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears all stored conditions and the cached _J fields, so a later read of a
		''' property registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_chq_J = Nothing
			Me._NumBank_Chq_J = Nothing
			Me._Num_Chq_J = Nothing
			Me._Valor_Chq_J = Nothing
			Me._Conta_Chq_J = Nothing
			Me._Data_Chq_J = Nothing
			Me._Nominal_Chq_J = Nothing
			Me._Tipo_Chq_J = Nothing
			Me._Obra_Chq_J = Nothing
			Me._NumProc_Chq_J = Nothing
			Me._NumParc_Chq_J = Nothing
			Me._QuantProc_Chq_J = Nothing
			Me._Status_Chq_J = Nothing
			Me._Pago_Chq_J = Nothing
			Me._DataComp_Chq_J = Nothing
			Me._ValorComp_Chq_J = Nothing
			Me._CodForn_Chq_J = Nothing
			Me._Anexos_chq_J = Nothing
		End Sub
		''' <summary>
		''' This returns the join condition keyed by the column text, creating and storing it when
		''' missing. On reuse the Operand argument is ignored, and the existing condition keeps its
		''' original operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim j As JoinCondition

			Dim ColumnFromJoin As String
			' With no FromJoinClause the key is the bare column name, for example "Valor_Chq" from
			' "@Valor_Chq". That is the same key the TearOff properties use, so both routes share
			' one entry.
			If FromJoinClause Is Nothing Then
				ColumnFromJoin = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause whose alias is "c", the key becomes "[c].[Valor_Chq]",
				' naming the column on that other joined table.
				ColumnFromJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ColumnFromJoin) Then
				j = Me._joinparameter.JoinConditions(ColumnFromJoin)
			Else
				' A condition created here gets Nothing as its last constructor argument, while
				' the TearOff properties pass "CheqEmissao". Whichever route creates the entry
				' first fixes that value for both.
				j = New JoinCondition(ColumnFromJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)

				Me._joinparameter.AddJoinCondition(j)
			End If

			Return j
		End Function
#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_chq() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup by column name comes first, so repeated reads, even through
					' different JoinClause wrappers, return the one stored condition instead of
					' adding duplicates.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_chq)
					Else
						where = New JoinCondition(ColumnNames.Empresa_chq, Parameters.Empresa_chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property NumBank_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBank_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.NumBank_Chq)
					Else
						where = New JoinCondition(ColumnNames.NumBank_Chq, Parameters.NumBank_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Num_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_Chq)
					Else
						where = New JoinCondition(ColumnNames.Num_Chq, Parameters.Num_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Valor_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_Chq)
					Else
						where = New JoinCondition(ColumnNames.Valor_Chq, Parameters.Valor_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Conta_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Conta_Chq)
					Else
						where = New JoinCondition(ColumnNames.Conta_Chq, Parameters.Conta_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Data_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Data_Chq)
					Else
						where = New JoinCondition(ColumnNames.Data_Chq, Parameters.Data_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Nominal_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Nominal_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Nominal_Chq)
					Else
						where = New JoinCondition(ColumnNames.Nominal_Chq, Parameters.Nominal_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Tipo_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_Chq)
					Else
						where = New JoinCondition(ColumnNames.Tipo_Chq, Parameters.Tipo_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Obra_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_Chq)
					Else
						where = New JoinCondition(ColumnNames.Obra_Chq, Parameters.Obra_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property NumProc_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.NumProc_Chq)
					Else
						where = New JoinCondition(ColumnNames.NumProc_Chq, Parameters.NumProc_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property NumParc_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParc_Chq)
					Else
						where = New JoinCondition(ColumnNames.NumParc_Chq, Parameters.NumParc_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property QuantProc_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuantProc_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.QuantProc_Chq)
					Else
						where = New JoinCondition(ColumnNames.QuantProc_Chq, Parameters.QuantProc_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Status_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Status_Chq)
					Else
						where = New JoinCondition(ColumnNames.Status_Chq, Parameters.Status_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Pago_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Pago_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Pago_Chq)
					Else
						where = New JoinCondition(ColumnNames.Pago_Chq, Parameters.Pago_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property DataComp_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataComp_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.DataComp_Chq)
					Else
						where = New JoinCondition(ColumnNames.DataComp_Chq, Parameters.DataComp_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property ValorComp_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorComp_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorComp_Chq)
					Else
						where = New JoinCondition(ColumnNames.ValorComp_Chq, Parameters.ValorComp_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property CodForn_Chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_Chq) Then
						where = Me._clause.JoinConditions(ColumnNames.CodForn_Chq)
					Else
						where = New JoinCondition(ColumnNames.CodForn_Chq, Parameters.CodForn_Chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public ReadOnly Property Anexos_chq() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_chq) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_chq)
					Else
						where = New JoinCondition(ColumnNames.Anexos_chq, Parameters.Anexos_chq, "", WhereParameter.Operand.Equal, False, Nothing, "CheqEmissao")

						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region 'TearOff's

		''' <summary>
		''' This cache sits on top of the dictionary lookup. Since each Joins read returns a new
		''' JoinClause, it only spans reads made through one JoinClause variable.
		''' </summary>
		Public ReadOnly Property Empresa_chq() As JoinCondition
			Get
				If _Empresa_chq_J Is Nothing Then
					_Empresa_chq_J = TearOff.Empresa_chq
				End If
				Return _Empresa_chq_J
			End Get
		End Property

		Public ReadOnly Property NumBank_Chq() As JoinCondition
			Get
				If _NumBank_Chq_J Is Nothing Then
					_NumBank_Chq_J = TearOff.NumBank_Chq
				End If
				Return _NumBank_Chq_J
			End Get
		End Property

		Public ReadOnly Property Num_Chq() As JoinCondition
			Get
				If _Num_Chq_J Is Nothing Then
					_Num_Chq_J = TearOff.Num_Chq
				End If
				Return _Num_Chq_J
			End Get
		End Property

		Public ReadOnly Property Valor_Chq() As JoinCondition
			Get
				If _Valor_Chq_J Is Nothing Then
					_Valor_Chq_J = TearOff.Valor_Chq
				End If
				Return _Valor_Chq_J
			End Get
		End Property

		Public ReadOnly Property Conta_Chq() As JoinCondition
			Get
				If _Conta_Chq_J Is Nothing Then
					_Conta_Chq_J = TearOff.Conta_Chq
				End If
				Return _Conta_Chq_J
			End Get
		End Property

		Public ReadOnly Property Data_Chq() As JoinCondition
			Get
				If _Data_Chq_J Is Nothing Then
					_Data_Chq_J = TearOff.Data_Chq
				End If
				Return _Data_Chq_J
			End Get
		End Property

		Public ReadOnly Property Nominal_Chq() As JoinCondition
			Get
				If _Nominal_Chq_J Is Nothing Then
					_Nominal_Chq_J = TearOff.Nominal_Chq
				End If
				Return _Nominal_Chq_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Chq() As JoinCondition
			Get
				If _Tipo_Chq_J Is Nothing Then
					_Tipo_Chq_J = TearOff.Tipo_Chq
				End If
				Return _Tipo_Chq_J
			End Get
		End Property

		Public ReadOnly Property Obra_Chq() As JoinCondition
			Get
				If _Obra_Chq_J Is Nothing Then
					_Obra_Chq_J = TearOff.Obra_Chq
				End If
				Return _Obra_Chq_J
			End Get
		End Property

		Public ReadOnly Property NumProc_Chq() As JoinCondition
			Get
				If _NumProc_Chq_J Is Nothing Then
					_NumProc_Chq_J = TearOff.NumProc_Chq
				End If
				Return _NumProc_Chq_J
			End Get
		End Property

		Public ReadOnly Property NumParc_Chq() As JoinCondition
			Get
				If _NumParc_Chq_J Is Nothing Then
					_NumParc_Chq_J = TearOff.NumParc_Chq
				End If
				Return _NumParc_Chq_J
			End Get
		End Property

		Public ReadOnly Property QuantProc_Chq() As JoinCondition
			Get
				If _QuantProc_Chq_J Is Nothing Then
					_QuantProc_Chq_J = TearOff.QuantProc_Chq
				End If
				Return _QuantProc_Chq_J
			End Get
		End Property

		Public ReadOnly Property Status_Chq() As JoinCondition
			Get
				If _Status_Chq_J Is Nothing Then
					_Status_Chq_J = TearOff.Status_Chq
				End If
				Return _Status_Chq_J
			End Get
		End Property

		Public ReadOnly Property Pago_Chq() As JoinCondition
			Get
				If _Pago_Chq_J Is Nothing Then
					_Pago_Chq_J = TearOff.Pago_Chq
				End If
				Return _Pago_Chq_J
			End Get
		End Property

		Public ReadOnly Property DataComp_Chq() As JoinCondition
			Get
				If _DataComp_Chq_J Is Nothing Then
					_DataComp_Chq_J = TearOff.DataComp_Chq
				End If
				Return _DataComp_Chq_J
			End Get
		End Property

		Public ReadOnly Property ValorComp_Chq() As JoinCondition
			Get
				If _ValorComp_Chq_J Is Nothing Then
					_ValorComp_Chq_J = TearOff.ValorComp_Chq
				End If
				Return _ValorComp_Chq_J
			End Get
		End Property

		Public ReadOnly Property CodForn_Chq() As JoinCondition
			Get
				If _CodForn_Chq_J Is Nothing Then
					_CodForn_Chq_J = TearOff.CodForn_Chq
				End If
				Return _CodForn_Chq_J
			End Get
		End Property

		Public ReadOnly Property Anexos_chq() As JoinCondition
			Get
				If _Anexos_chq_J Is Nothing Then
					_Anexos_chq_J = TearOff.Anexos_chq
				End If
				Return _Anexos_chq_J
			End Get
		End Property

		''' <summary>
		''' The 18 _J caches start as Nothing and are reset together by ClearJoinConditions whenever
		''' the stored conditions are cleared.
		''' </summary>
		Private _Empresa_chq_J As JoinCondition = Nothing
		Private _NumBank_Chq_J As JoinCondition = Nothing
		Private _Num_Chq_J As JoinCondition = Nothing
		Private _Valor_Chq_J As JoinCondition = Nothing
		Private _Conta_Chq_J As JoinCondition = Nothing
		Private _Data_Chq_J As JoinCondition = Nothing
		Private _Nominal_Chq_J As JoinCondition = Nothing
		Private _Tipo_Chq_J As JoinCondition = Nothing
		Private _Obra_Chq_J As JoinCondition = Nothing
		Private _NumProc_Chq_J As JoinCondition = Nothing
		Private _NumParc_Chq_J As JoinCondition = Nothing
		Private _QuantProc_Chq_J As JoinCondition = Nothing
		Private _Status_Chq_J As JoinCondition = Nothing
		Private _Pago_Chq_J As JoinCondition = Nothing
		Private _DataComp_Chq_J As JoinCondition = Nothing
		Private _ValorComp_Chq_J As JoinCondition = Nothing
		Private _CodForn_Chq_J As JoinCondition = Nothing
		Private _Anexos_chq_J As JoinCondition = Nothing
		''' <summary>
		''' Set once by the constructor and shared with TearOffJoinParameter, this is the single
		''' place where this clause's conditions and result columns are kept.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

#End Region

End Class
