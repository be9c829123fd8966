' Maps the InfoUAUSmtp table and its nine columns onto a recordset-backed entity. The entity loads
' rows, exposes each column as a typed property and as a string property, and builds its own
' insert, update and delete commands. The column-name constants and the parameter factories are
' shared by the properties, the query builders and the command builders, so for each column the
' constant, the parameter name without its at sign and the property must stay in step. Where,
' Aggregate and Joins lazily create helper objects that register conditions on the base Query.
' Validation, copying to and from info objects, and in-memory deletion sit on top of the base
' Insert, Alter and Delete calls.
#Region "Includes"
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
#End Region


''' <summary>
''' Declared MustInherit, so callers work with a derived class. All state here rides on the
''' SqlClientEntity base: its current row, its Query and its recordset view.
''' </summary>
Public MustInherit Class _InfoUAUSmtp
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one cached Field handle per column, created with the entity. Each property passes the
	''' matching handle to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name that every statement built in this class targets: both
		' loads, the where and aggregate registrations, and the insert, update and delete
		' commands.
		Me.QuerySource = "InfoUAUSmtp"
	End Sub

	''' <summary>
	''' Delegates to the base without copying any values; the overload that takes an info object is
	''' the one that fills columns.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
			
		' Runs an unbracketed SELECT of every column with no parameters, so it returns the whole
		' table.
		Return MyBase.LoadFromSql("SELECT * FROM " + me.QuerySource)
	End Function

	''' <summary>
	''' Loads at most the row whose key equals the argument, by sending parameter declarations and
	''' the SELECT as one command text with the parameter dictionary.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_Iuausmtp As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		' The key comes from the Parameters factory, so the dictionary holds a fresh @Num_Iuausmtp
		' Int parameter paired with the caller's value.
		parameters.Add(_InfoUAUSmtp.Parameters.Num_Iuausmtp, Num_Iuausmtp)

		' The declaration text built from the dictionary comes first, so the SELECT that follows
		' can reference the declared parameter.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' The local where is still an empty string here, so this step appends only up to the WHERE
		' keyword.
		sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = Me.GetWherePrimaryKey
		sql += where

		Return MyBase.LoadFromSql(sql, parameters)

	End Function

	#Region "ColumnNames"

	' Esta funcionalidade é utilizado para obter o nome de uma coluna através de uma 
	' de variável. Desta forma caso haja mudança do nome físico da coluna, toda 
	' a aplicação será afetada
	<ComVisibleAttribute(False)>
	Public Class ColumnNames

		'''<exclude/>
		Public Const Num_Iuausmtp As String = "Num_Iuausmtp"
		'''<exclude/>
		Public Const Servidor_Iuausmtp As String = "Servidor_Iuausmtp"
		'''<exclude/>
		Public Const Usuario_Iuausmtp As String = "Usuario_Iuausmtp"
		'''<exclude/>
		Public Const Senha_Iuausmtp As String = "Senha_Iuausmtp"
		'''<exclude/>
		Public Const Porta_Iuausmtp As String = "Porta_Iuausmtp"
		'''<exclude/>
		Public Const UsarSSL_Iuausmtp As String = "UsarSSL_Iuausmtp"
		'''<exclude/>
		Public Const TipoEnvio_Iuausmtp As String = "TipoEnvio_Iuausmtp"
		'''<exclude/>
		Public Const Token_Iuausmtp As String = "Token_Iuausmtp"
		'''<exclude/>
		Public Const Remetente_Iuausmtp As String = "Remetente_Iuausmtp"

	End Class

	' Esta funcionalidade é utilizado para obter o nome de uma coluna através de uma 
	' de variável. Desta forma caso haja mudança do nome físico da coluna, toda 
	' a aplicação será afetada
	<ComVisibleAttribute(False)>
	Public Class Parameters 

		''' <summary>
		''' Each property here builds a new parameter object on every access, named with an at sign
		''' before the column name. GetInsertCommand strips that sign to get the column name, so
		''' every name must equal its ColumnNames constant.
		''' </summary>
		Public Shared ReadOnly Property Num_Iuausmtp As UAUADODB.Parameter
			Get
				' Int and Bit parameters are given size 0, while the character types carry their
				' column lengths: 150 for the first three strings, 6 for Porta, 15 for TipoEnvio
				' and 100 for Remetente.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Iuausmtp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Servidor_Iuausmtp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Servidor_Iuausmtp", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Usuario_Iuausmtp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_Iuausmtp", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Senha_Iuausmtp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Senha_Iuausmtp", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Porta_Iuausmtp As UAUADODB.Parameter
			Get
				' The port is a six-character VarChar, which is why Porta_Iuausmtp is exposed as a
				' String rather than a number.
				Return UAUADODBUtil.CriaADODBAParameter("@Porta_Iuausmtp", SqlDbType.VarChar, 6)
			End Get
		End Property

		Public Shared ReadOnly Property UsarSSL_Iuausmtp As UAUADODB.Parameter
			Get
				' A Bit parameter, matching the Boolean property UsarSSL_Iuausmtp and its
				' GetBoolean and SetBoolean calls.
				Return UAUADODBUtil.CriaADODBAParameter("@UsarSSL_Iuausmtp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEnvio_Iuausmtp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_Iuausmtp", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Token_Iuausmtp As UAUADODB.Parameter
			Get
				' Text with size 2147483647, which is Integer.MaxValue, so the token value carries
				' no length limit at this layer.
				Return UAUADODBUtil.CriaADODBAParameter("@Token_Iuausmtp", SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property Remetente_Iuausmtp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Remetente_Iuausmtp", SqlDbType.VarChar, 100)
			End Get
		End Property

	End Class


	#Region "InfoUAUSmtpColumnNames Class"
	' Esta funcionalidade foi criada para contornar o erro "Member not found",
	' quando um array de string é criado em arquivos com extensão aspx.
	<ComClass()>
	Public Class InfoUAUSmtpColumnNames

		''' <summary>
		''' Each property returns the same text as the matching ColumnNames constant, giving COM
		''' callers instance members in place of shared constants.
		''' </summary>
		Public ReadOnly Property Num_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Num_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Senha_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Porta_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Token_Iuausmtp
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As String
			Get
				Return _InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp
			End Get
		End Property

	End Class
	#End Region	
	
	''' <summary>
	''' Creates the column-name object on first call and stores it in wt, so every later call on
	''' this entity returns that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As InfoUAUSmtpColumnNames
		if wt Is Nothing then
			wt = new _InfoUAUSmtp.InfoUAUSmtpColumnNames()
		end if
		Return (wt)
	End Function	

	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until the first call.
	''' </summary>
	Private wt As _InfoUAUSmtp.InfoUAUSmtpColumnNames	
	#End Region	

	#Region "Properties"
		''' <summary>
		''' Every typed property follows this pattern: GetField receives both the cached Field from
		''' fields and the column name, and the base typed getter or setter reads or writes the
		''' current row's value.
		''' </summary>
		Public Overridable Property Num_Iuausmtp As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Iuausmtp, _InfoUAUSmtp.ColumnNames.Num_Iuausmtp))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Iuausmtp, _InfoUAUSmtp.ColumnNames.Num_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Servidor_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Servidor_Iuausmtp, _InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Servidor_Iuausmtp, _InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Usuario_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_Iuausmtp, _InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Usuario_Iuausmtp, _InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Senha_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Senha_Iuausmtp, _InfoUAUSmtp.ColumnNames.Senha_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Senha_Iuausmtp, _InfoUAUSmtp.ColumnNames.Senha_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Porta_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Porta_Iuausmtp, _InfoUAUSmtp.ColumnNames.Porta_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Porta_Iuausmtp, _InfoUAUSmtp.ColumnNames.Porta_Iuausmtp), Value)
			End Set
		End Property

		''' <summary>
		''' The Boolean column goes through GetBoolean and SetBoolean, and GetInfoData and AddNew
		''' copy it without any null check.
		''' </summary>
		Public Overridable Property UsarSSL_Iuausmtp As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.UsarSSL_Iuausmtp, _InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.UsarSSL_Iuausmtp, _InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property TipoEnvio_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.TipoEnvio_Iuausmtp, _InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.TipoEnvio_Iuausmtp, _InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Token_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Token_Iuausmtp, _InfoUAUSmtp.ColumnNames.Token_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Token_Iuausmtp, _InfoUAUSmtp.ColumnNames.Token_Iuausmtp), Value)
			End Set
		End Property

		Public Overridable Property Remetente_Iuausmtp As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Remetente_Iuausmtp, _InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Remetente_Iuausmtp, _InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp), Value)
			End Set
		End Property


		''' <summary>
		''' String view of the key. The getter returns String.Empty when the column is null. The
		''' setter turns String.Empty into a null column; any other text goes through
		''' SetIntegerAsString and is then assigned through the typed property, so "42" ends up in
		''' Num_Iuausmtp as the converted result.
		''' </summary>
		Public Overridable Property s_Num_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Num_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Iuausmtp, _InfoUAUSmtp.ColumnNames.Num_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also nulls the column.
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Num_Iuausmtp)
				Else
					Me.Num_Iuausmtp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For string columns, SetStringAsString's result is assigned through the typed
		''' Servidor_Iuausmtp setter, so the same GetField and SetString path is used as for direct
		''' assignment.
		''' </summary>
		Public Overridable Property s_Servidor_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Servidor_Iuausmtp, _InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp)
				Else
					Me.Servidor_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Usuario_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_Iuausmtp, _InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp)
				Else
					Me.Usuario_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Senha_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Senha_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Senha_Iuausmtp, _InfoUAUSmtp.ColumnNames.Senha_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Senha_Iuausmtp)
				Else
					Me.Senha_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Porta_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Porta_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Porta_Iuausmtp, _InfoUAUSmtp.ColumnNames.Porta_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Porta_Iuausmtp)
				Else
					Me.Porta_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The Boolean column's text form is produced by GetBooleanAsString and parsed by
		''' SetBooleanAsString. An empty string yields a null column, not False.
		''' </summary>
		Public Overridable Property s_UsarSSL_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.UsarSSL_Iuausmtp, _InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.UsarSSL_Iuausmtp)
				Else
					Me.UsarSSL_Iuausmtp = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoEnvio_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoEnvio_Iuausmtp, _InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.TipoEnvio_Iuausmtp)
				Else
					Me.TipoEnvio_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Token_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Token_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Token_Iuausmtp, _InfoUAUSmtp.ColumnNames.Token_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Token_Iuausmtp)
				Else
					Me.Token_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Remetente_Iuausmtp As String
			Get
				If MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp) Then
					Return string.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Remetente_Iuausmtp, _InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(_InfoUAUSmtp.ColumnNames.Remetente_Iuausmtp)
				Else
					Me.Remetente_Iuausmtp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


	#End Region  
	
	#Region "Where Clause"
	''' <summary>
	''' One WhereClause is made per entity, bound to Me, and reused on later reads.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property	

	<ComVisibleAttribute(false)> _	
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so that the nested TearOff class can reach its Query and QuerySource
		''' through _clause._entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off object is created once per WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property here builds a new WhereParameter with the Equal operand and registers it
		''' on the entity's Query under QuerySource. Reading the same property twice therefore adds
		''' two conditions.
		''' </summary>
		<ComVisibleAttribute(false)> _	
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		Public ReadOnly Property Num_Iuausmtp() As WhereParameter
			Get
				' The column constant and the parameter factory are paired so that the condition's
				' column and its typed parameter describe the same column.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Iuausmtp, Parameters.Num_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Servidor_Iuausmtp, Parameters.Servidor_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_Iuausmtp, Parameters.Usuario_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Senha_Iuausmtp, Parameters.Senha_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Porta_Iuausmtp, Parameters.Porta_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsarSSL_Iuausmtp, Parameters.UsarSSL_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEnvio_Iuausmtp, Parameters.TipoEnvio_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Token_Iuausmtp, Parameters.Token_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Remetente_Iuausmtp, Parameters.Remetente_Iuausmtp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff, which registers the condition, and the result is
		''' cached. Later reads return the cached object without registering anything new, so
		''' repeated access edits one condition.
		''' </summary>
		Public ReadOnly Property Num_Iuausmtp() As WhereParameter 
			Get
				If _Num_Iuausmtp_W Is Nothing Then
					_Num_Iuausmtp_W = TearOff.Num_Iuausmtp
				End If
				Return _Num_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As WhereParameter 
			Get
				If _Servidor_Iuausmtp_W Is Nothing Then
					_Servidor_Iuausmtp_W = TearOff.Servidor_Iuausmtp
				End If
				Return _Servidor_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As WhereParameter 
			Get
				If _Usuario_Iuausmtp_W Is Nothing Then
					_Usuario_Iuausmtp_W = TearOff.Usuario_Iuausmtp
				End If
				Return _Usuario_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As WhereParameter 
			Get
				If _Senha_Iuausmtp_W Is Nothing Then
					_Senha_Iuausmtp_W = TearOff.Senha_Iuausmtp
				End If
				Return _Senha_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As WhereParameter 
			Get
				If _Porta_Iuausmtp_W Is Nothing Then
					_Porta_Iuausmtp_W = TearOff.Porta_Iuausmtp
				End If
				Return _Porta_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As WhereParameter 
			Get
				If _UsarSSL_Iuausmtp_W Is Nothing Then
					_UsarSSL_Iuausmtp_W = TearOff.UsarSSL_Iuausmtp
				End If
				Return _UsarSSL_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As WhereParameter 
			Get
				If _TipoEnvio_Iuausmtp_W Is Nothing Then
					_TipoEnvio_Iuausmtp_W = TearOff.TipoEnvio_Iuausmtp
				End If
				Return _TipoEnvio_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As WhereParameter 
			Get
				If _Token_Iuausmtp_W Is Nothing Then
					_Token_Iuausmtp_W = TearOff.Token_Iuausmtp
				End If
				Return _Token_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As WhereParameter 
			Get
				If _Remetente_Iuausmtp_W Is Nothing Then
					_Remetente_Iuausmtp_W = TearOff.Remetente_Iuausmtp
				End If
				Return _Remetente_Iuausmtp_W
			End Get
		End Property

		''' <summary>
		''' Caches for the properties above. Each field stays Nothing until its property is read and
		''' again after WhereClauseReset.
		''' </summary>
		Private _Num_Iuausmtp_W As WhereParameter = Nothing
		Private _Servidor_Iuausmtp_W As WhereParameter = Nothing
		Private _Usuario_Iuausmtp_W As WhereParameter = Nothing
		Private _Senha_Iuausmtp_W As WhereParameter = Nothing
		Private _Porta_Iuausmtp_W As WhereParameter = Nothing
		Private _UsarSSL_Iuausmtp_W As WhereParameter = Nothing
		Private _TipoEnvio_Iuausmtp_W As WhereParameter = Nothing
		Private _Token_Iuausmtp_W As WhereParameter = Nothing
		Private _Remetente_Iuausmtp_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions in the
		''' query. Flushing only the query would leave cached parameters that later reads return
		''' even though they are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_Iuausmtp_W = Nothing
		_Servidor_Iuausmtp_W = Nothing
		_Usuario_Iuausmtp_W = Nothing
		_Senha_Iuausmtp_W = Nothing
		_Porta_Iuausmtp_W = Nothing
		_UsarSSL_Iuausmtp_W = Nothing
		_TipoEnvio_Iuausmtp_W = Nothing
		_Token_Iuausmtp_W = Nothing
		_Remetente_Iuausmtp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Built the same way as Where: one AggregateClause per entity, created on first read.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property	

	<ComVisibleAttribute(false)> _	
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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property creates a new AggregateParameter and adds it to the entity's Query. Unlike
		''' the where version, no QuerySource is passed, and every read adds another entry.
		''' </summary>
		<ComVisibleAttribute(false)> _	
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_Iuausmtp() As AggregateParameter
				Get
					' The local is named where, but it holds an aggregate parameter built from the
					' column constant and its typed parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Iuausmtp, Parameters.Num_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Servidor_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Servidor_Iuausmtp, Parameters.Servidor_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_Iuausmtp, Parameters.Usuario_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Senha_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Senha_Iuausmtp, Parameters.Senha_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porta_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porta_Iuausmtp, Parameters.Porta_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsarSSL_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsarSSL_Iuausmtp, Parameters.UsarSSL_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnvio_Iuausmtp, Parameters.TipoEnvio_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Token_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Token_Iuausmtp, Parameters.Token_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Remetente_Iuausmtp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Remetente_Iuausmtp, Parameters.Remetente_Iuausmtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate parameter made for the column, so repeated reads touch one
		''' registered entry.
		''' </summary>
		Public ReadOnly Property Num_Iuausmtp() As AggregateParameter 
			Get
				If _Num_Iuausmtp_W Is Nothing Then
					_Num_Iuausmtp_W = TearOff.Num_Iuausmtp
				End If
				Return _Num_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As AggregateParameter 
			Get
				If _Servidor_Iuausmtp_W Is Nothing Then
					_Servidor_Iuausmtp_W = TearOff.Servidor_Iuausmtp
				End If
				Return _Servidor_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As AggregateParameter 
			Get
				If _Usuario_Iuausmtp_W Is Nothing Then
					_Usuario_Iuausmtp_W = TearOff.Usuario_Iuausmtp
				End If
				Return _Usuario_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As AggregateParameter 
			Get
				If _Senha_Iuausmtp_W Is Nothing Then
					_Senha_Iuausmtp_W = TearOff.Senha_Iuausmtp
				End If
				Return _Senha_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As AggregateParameter 
			Get
				If _Porta_Iuausmtp_W Is Nothing Then
					_Porta_Iuausmtp_W = TearOff.Porta_Iuausmtp
				End If
				Return _Porta_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As AggregateParameter 
			Get
				If _UsarSSL_Iuausmtp_W Is Nothing Then
					_UsarSSL_Iuausmtp_W = TearOff.UsarSSL_Iuausmtp
				End If
				Return _UsarSSL_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As AggregateParameter 
			Get
				If _TipoEnvio_Iuausmtp_W Is Nothing Then
					_TipoEnvio_Iuausmtp_W = TearOff.TipoEnvio_Iuausmtp
				End If
				Return _TipoEnvio_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As AggregateParameter 
			Get
				If _Token_Iuausmtp_W Is Nothing Then
					_Token_Iuausmtp_W = TearOff.Token_Iuausmtp
				End If
				Return _Token_Iuausmtp_W
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As AggregateParameter 
			Get
				If _Remetente_Iuausmtp_W Is Nothing Then
					_Remetente_Iuausmtp_W = TearOff.Remetente_Iuausmtp
				End If
				Return _Remetente_Iuausmtp_W
			End Get
		End Property

		Private _Num_Iuausmtp_W As AggregateParameter = Nothing
		Private _Servidor_Iuausmtp_W As AggregateParameter = Nothing
		Private _Usuario_Iuausmtp_W As AggregateParameter = Nothing
		Private _Senha_Iuausmtp_W As AggregateParameter = Nothing
		Private _Porta_Iuausmtp_W As AggregateParameter = Nothing
		Private _UsarSSL_Iuausmtp_W As AggregateParameter = Nothing
		Private _TipoEnvio_Iuausmtp_W As AggregateParameter = Nothing
		Private _Token_Iuausmtp_W As AggregateParameter = Nothing
		Private _Remetente_Iuausmtp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query, for the same
		''' paired reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_Iuausmtp_W = Nothing
		_Servidor_Iuausmtp_W = Nothing
		_Usuario_Iuausmtp_W = Nothing
		_Senha_Iuausmtp_W = Nothing
		_Porta_Iuausmtp_W = Nothing
		_UsarSSL_Iuausmtp_W = Nothing
		_TipoEnvio_Iuausmtp_W = Nothing
		_Token_Iuausmtp_W = Nothing
		_Remetente_Iuausmtp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class
	#End Region	

	#Region "Fields Collection"
	''' <summary>
	''' Plain holder of one Field per column. It is private and used only as the first argument to
	''' GetField in the properties.
	''' </summary>
	Private class MyFields

		Public Property Num_Iuausmtp As UAUADODB.Field
			Get
				Return _Num_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Num_Iuausmtp = value
			End Set
		End Property
		Public Property Servidor_Iuausmtp As UAUADODB.Field
			Get
				Return _Servidor_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Servidor_Iuausmtp = value
			End Set
		End Property
		Public Property Usuario_Iuausmtp As UAUADODB.Field
			Get
				Return _Usuario_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Usuario_Iuausmtp = value
			End Set
		End Property
		Public Property Senha_Iuausmtp As UAUADODB.Field
			Get
				Return _Senha_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Senha_Iuausmtp = value
			End Set
		End Property
		Public Property Porta_Iuausmtp As UAUADODB.Field
			Get
				Return _Porta_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Porta_Iuausmtp = value
			End Set
		End Property
		Public Property UsarSSL_Iuausmtp As UAUADODB.Field
			Get
				Return _UsarSSL_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsarSSL_Iuausmtp = value
			End Set
		End Property
		Public Property TipoEnvio_Iuausmtp As UAUADODB.Field
			Get
				Return _TipoEnvio_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoEnvio_Iuausmtp = value
			End Set
		End Property
		Public Property Token_Iuausmtp As UAUADODB.Field
			Get
				Return _Token_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Token_Iuausmtp = value
			End Set
		End Property
		Public Property Remetente_Iuausmtp As UAUADODB.Field
			Get
				Return _Remetente_Iuausmtp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Remetente_Iuausmtp = value
			End Set
		End Property

	
		''' <summary>
		''' All handles start as Nothing.
		''' </summary>
		Private _Num_Iuausmtp As UAUADODB.Field
		Private _Servidor_Iuausmtp As UAUADODB.Field
		Private _Usuario_Iuausmtp As UAUADODB.Field
		Private _Senha_Iuausmtp As UAUADODB.Field
		Private _Porta_Iuausmtp As UAUADODB.Field
		Private _UsarSSL_Iuausmtp As UAUADODB.Field
		Private _TipoEnvio_Iuausmtp As UAUADODB.Field
		Private _Token_Iuausmtp As UAUADODB.Field
		Private _Remetente_Iuausmtp As UAUADODB.Field

	End Class
	#End Region 

	#Region "SQL Functions"
	#Region "Insert"
	
	''' <summary>
	''' The insert columns and placeholders are taken from the parameters that CreateParameters
	''' appends, with the key left out. The eight values bind by position to the question marks. The
	''' trailing question mark receives the identity value and binds to the key parameter, which is
	''' appended last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strCampos As Text.StringBuilder = New Text.StringBuilder
		Dim strValores As Text.StringBuilder = New Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			' A new key parameter is made only to read its name, @Num_Iuausmtp, which is compared
			' with each appended parameter.
			If p.Name <> _InfoUAUSmtp.Parameters.Num_Iuausmtp.Name Then
				strCampos.Append("[")
				' Stripping the at sign turns @Servidor_Iuausmtp into the column name
				' Servidor_Iuausmtp, which is wrapped in brackets.
				strCampos.Append(p.Name.Replace("@", ""))
				strCampos.Append("],")
		
				strValores.Append("?,")
			End If
		Next
	
		' Making the key parameter an output parameter lets the value assigned by SELECT ? =
		' SCOPE_IDENTITY() flow back through it after the INSERT runs.
		cmd.Parameters(_InfoUAUSmtp.Parameters.Num_Iuausmtp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString with Length minus 1 drops the trailing comma from each list. With the eight
		' value columns, the field list runs from [Servidor_Iuausmtp] to [Remetente_Iuausmtp] and
		' the values list is eight question marks.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
			strCampos.ToString(0, strCampos.Length - 1), _
			strValores.ToString(0, strValores.Length - 1), _
			"?")

		Return cmd
	End Function
	
	#End Region
	
	#Region "Update"
	
	''' <summary>
	''' Receives the same nine parameters, in the same order, as the insert command; the statement
	''' text comes from the base GetSQLUpdate, which is given that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	#End Region	
	
	#Region "Delete"

	''' <summary>
	''' Only the key parameter is appended. The command text begins with the declaration built from
	''' the command and continues with a DELETE bracketed on QuerySource and limited by the base
	''' primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Num_Iuausmtp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText+"DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
	End Function

	#End Region	
	
	''' <summary>
	''' The order matters: the insert relies on the eight value parameters coming first and the key
	''' coming last, so that the positional placeholders line up.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Servidor_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Usuario_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Senha_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Porta_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.UsarSSL_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.TipoEnvio_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Token_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Remetente_Iuausmtp)
		cmd.Parameters.Append(_InfoUAUSmtp.Parameters.Num_Iuausmtp)
	End Sub 

	''' <summary>
	''' A single-column key. It must match the Num_Iuausmtp parameter used by the load-by-key and
	''' delete commands.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() {"Num_Iuausmtp"}
	End Function
	
	''' <summary>
	''' The identity column is the key itself, which is the value the insert reads back with
	''' SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_Iuausmtp"
	End Function
	
	#End Region

	#Region "Move Methods"
	
	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward.
	''' </summary>
	Public Overloads Sub Item(Index As Integer)
		Dim i As Integer
		' An index at or past RowCount moves to the last row. For example, 3 rows and Index 5
		' give two MoveNext calls from the rewound start.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim final As Integer = MyBase.RowCount - 2
			For i = 0 to final step 1
				MyBase.MoveNext
			Next
			Return
		End If
		' Zero and negative indexes both land on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		
		MyBase.Rewind()
		' Index MoveNext calls follow the rewind: Index 2 runs i from 0 to 1, two moves, and ends
		' on the third row.
		Dim final1 As Integer = Index - 1
		For i = 0 to final1 step 1
			MyBase.MoveNext
		Next
	End Sub
	
	#End Region
	
	''' <summary>
	''' Each of these helpers is created on first use by its property and kept for the entity's
	''' life.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins on creation. Every later read returns
	''' that same registered proxy, so joins added through it belong to this entity's query.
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

	#Region "Validações e Info"

	''' <summary>
	''' Runs the not-null checks. The bare Throw rethrows any failure with its original stack.
	''' </summary>
	Private Sub ValidaDados(objInfoUAUSmtpInfo As InfoUAUSmtpInfo)
		Try
			ValidaDadosNotNull(objInfoUAUSmtpInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_Iuausmtp As Integer)
	End Sub

	''' <summary>
	''' Collects, in order, each required column whose value is Nothing, each followed by a comma.
	''' With both missing, the list passed to ExceptionValoresInvalidos is
	''' "TipoEnvio_Iuausmtp,Remetente_Iuausmtp,". Only Nothing is caught, so empty strings pass.
	''' </summary>
	Private Sub ValidaDadosNotNull(objInfoUAUSmtpInfo As InfoUAUSmtpInfo)
		Dim campos As String = ""
		Try
			If objInfoUAUSmtpInfo.TipoEnvio_Iuausmtp Is Nothing Then
				campos &= "TipoEnvio_Iuausmtp,"
			End If
			If objInfoUAUSmtpInfo.Remetente_Iuausmtp Is Nothing Then
				campos &= "Remetente_Iuausmtp,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then either edits the loaded row whose key matches or appends a new row,
	''' and copies every column except the key from the info object.
	''' </summary>
	Public Overloads Sub AddNew(objInfoUAUSmtpInfo As InfoUAUSmtpInfo)
		Try
			ValidaDados(objInfoUAUSmtpInfo)
			If MyBase.RowCount <> 0 Then
				' When rows are loaded, FindByPrimaryKey positions the view on the row with the
				' info object's key.
				MyBase.FindByPrimaryKey(objInfoUAUSmtpInfo)
				' EOF after the find means no loaded row has that key, so a new row is added.
				' Otherwise the found row is overwritten in place.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Columns that are null in the info object are set null here; otherwise their values
			' are copied through the typed properties.
			If objInfoUAUSmtpInfo.IsColumnNull(objInfoUAUSmtpInfo.ColumnNames().Servidor_Iuausmtp) Then
				MyBase.SetColumnNull(objInfoUAUSmtpInfo.ColumnNames().Servidor_Iuausmtp)
			Else
				Me.Servidor_Iuausmtp = objInfoUAUSmtpInfo.Servidor_Iuausmtp
			End If
			If objInfoUAUSmtpInfo.IsColumnNull(objInfoUAUSmtpInfo.ColumnNames().Usuario_Iuausmtp) Then
				MyBase.SetColumnNull(objInfoUAUSmtpInfo.ColumnNames().Usuario_Iuausmtp)
			Else
				Me.Usuario_Iuausmtp = objInfoUAUSmtpInfo.Usuario_Iuausmtp
			End If
			If objInfoUAUSmtpInfo.IsColumnNull(objInfoUAUSmtpInfo.ColumnNames().Senha_Iuausmtp) Then
				MyBase.SetColumnNull(objInfoUAUSmtpInfo.ColumnNames().Senha_Iuausmtp)
			Else
				Me.Senha_Iuausmtp = objInfoUAUSmtpInfo.Senha_Iuausmtp
			End If
			If objInfoUAUSmtpInfo.IsColumnNull(objInfoUAUSmtpInfo.ColumnNames().Porta_Iuausmtp) Then
				MyBase.SetColumnNull(objInfoUAUSmtpInfo.ColumnNames().Porta_Iuausmtp)
			Else
				Me.Porta_Iuausmtp = objInfoUAUSmtpInfo.Porta_Iuausmtp
			End If
			' UsarSSL, TipoEnvio and Remetente are copied without a null check. The last two have
			' just passed the Nothing check in ValidaDados.
			Me.UsarSSL_Iuausmtp = objInfoUAUSmtpInfo.UsarSSL_Iuausmtp
			Me.TipoEnvio_Iuausmtp = objInfoUAUSmtpInfo.TipoEnvio_Iuausmtp
			If objInfoUAUSmtpInfo.IsColumnNull(objInfoUAUSmtpInfo.ColumnNames().Token_Iuausmtp) Then
				MyBase.SetColumnNull(objInfoUAUSmtpInfo.ColumnNames().Token_Iuausmtp)
			Else
				Me.Token_Iuausmtp = objInfoUAUSmtpInfo.Token_Iuausmtp
			End If
			Me.Remetente_Iuausmtp = objInfoUAUSmtpInfo.Remetente_Iuausmtp
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, passes the info object to the base Insert, and returns the Num_Iuausmtp that the
	''' info object holds once that call returns.
	''' </summary>
	Public Overloads Function Insert(objInfoUAUSmtpInfo As InfoUAUSmtpInfo) As Integer
		Try
			ValidaDados(objInfoUAUSmtpInfo)
			MyBase.Insert(objInfoUAUSmtpInfo)
			Return objInfoUAUSmtpInfo.Num_Iuausmtp
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Applies the same validation as Insert before handing the info object to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(objInfoUAUSmtpInfo As InfoUAUSmtpInfo)
		Try
			ValidaDados(objInfoUAUSmtpInfo)
			MyBase.Alter(objInfoUAUSmtpInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object with only the key set and goes through the info-object overload, so
	''' both paths run the same steps.
	''' </summary>
	Public Overloads Sub Delete(Num_Iuausmtp As Integer)
		Try
			ValidaDELETE(Num_Iuausmtp)
			Dim objInfo As InfoUAUSmtpInfo = New InfoUAUSmtpInfo()
			objInfo.Num_Iuausmtp = Num_Iuausmtp
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After the base Delete, the same key is removed from the loaded rows so that the in-memory
	''' view matches the table.
	''' </summary>
	Public Overloads Sub Delete(objInfoUAUSmtpInfo As InfoUAUSmtpInfo)
		Try
			ValidaDELETE(objInfoUAUSmtpInfo.Num_Iuausmtp)
			MyBase.Delete(objInfoUAUSmtpInfo)
			' With no rows loaded there is nothing to remove locally.
			If MyBase.RowCount <> 0 Then
				' The current position and filter are stored because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As InfoUAUSmtpInfo = New InfoUAUSmtpInfo()
				objInfo.Num_Iuausmtp = objInfoUAUSmtpInfo.Num_Iuausmtp
				' The search uses a new info object carrying only the key.
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Deletes only the current row, and AcceptChanges on that row alone commits
					' the removal locally.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a matching row was found, so the caller's position and
				' filter are always put back once stored.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. This mirrors AddNew: nullable columns are
	''' copied only when not null, while the key, UsarSSL, TipoEnvio and Remetente are always
	''' copied.
	''' </summary>
	Public Function GetInfoData() As InfoUAUSmtpInfo
		Dim objInfo As InfoUAUSmtpInfo = New InfoUAUSmtpInfo()
		' This is false when EOF or BOF is set, which is the case when there is no current row.
		' The info object is then returned with its defaults and Num_Iuausmtp unset.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objInfo.Num_Iuausmtp = Me.Num_Iuausmtp
			If Not MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Servidor_Iuausmtp) Then
				objInfo.Servidor_Iuausmtp = Me.Servidor_Iuausmtp
			End If
			If Not MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Usuario_Iuausmtp) Then
				objInfo.Usuario_Iuausmtp = Me.Usuario_Iuausmtp
			End If
			If Not MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Senha_Iuausmtp) Then
				objInfo.Senha_Iuausmtp = Me.Senha_Iuausmtp
			End If
			If Not MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Porta_Iuausmtp) Then
				objInfo.Porta_Iuausmtp = Me.Porta_Iuausmtp
			End If
			objInfo.UsarSSL_Iuausmtp = Me.UsarSSL_Iuausmtp
			objInfo.TipoEnvio_Iuausmtp = Me.TipoEnvio_Iuausmtp
			If Not MyBase.IsColumnNull(_InfoUAUSmtp.ColumnNames.Token_Iuausmtp) Then
				objInfo.Token_Iuausmtp = Me.Token_Iuausmtp
			End If
			objInfo.Remetente_Iuausmtp = Me.Remetente_Iuausmtp
		End If
		Return objInfo
	End Function

	#End Region
		
	''' <summary>
	''' Wraps the joins list of the query. Lookups return JoinClause objects that know this table's
	''' columns.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each lookup builds a new JoinClause around the stored JoinParameter, so cached
		''' conditions on one wrapper are not seen by the next. An alias that is not present returns
		''' Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				return Nothing
			End Get
		End Property

	End Class

	''' <summary>
	''' Adds join conditions and result columns to a single JoinParameter.
	''' </summary>
	<ComVisibleAttribute(false)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is created once per JoinClause and works directly on the wrapped
		''' JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		' Cria um campoque deve vir de outra tabela
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		' Limpa todos os campos da tabela associada ao Join que devem ser retornados na query
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		' Limpa todas as condições do Join
		Protected Sub ClearJoinConditions()
			' Clears the underlying conditions together with the cached references, so the
			' properties below do not return conditions that were removed.
			_joinparameter.JoinConditions.Clear
			_Num_Iuausmtp_J = Nothing
			_Servidor_Iuausmtp_J = Nothing
			_Usuario_Iuausmtp_J = Nothing
			_Senha_Iuausmtp_J = Nothing
			_Porta_Iuausmtp_J = Nothing
			_UsarSSL_Iuausmtp_J = Nothing
			_TipoEnvio_Iuausmtp_J = Nothing
			_Token_Iuausmtp_J = Nothing
			_Remetente_Iuausmtp_J = Nothing
		End Sub

		' Função que gera uma condiçãodo Join ,compara campo da tabela Join com a tabela que está sendo consultada
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			' With no FromJoinClause, the key is the bare column name. Otherwise it is qualified
			' by that clause's alias: alias B with @Num_Iuausmtp gives [B].[Num_Iuausmtp].
			Dim ColumnName As String
			If FromJoinClause is Nothing then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			Dim JoinCondition As JoinCondition
			' A condition already stored under that key is returned as it is, so the Operand of a
			' repeated call is ignored.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				JoinCondition = _joinparameter.JoinConditions(ColumnName)
			Else
				' Unlike the tear-off conditions, this one passes Nothing instead of the table
				' name as its last argument.
				JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JoinCondition)
			End If
			
			Return JoinCondition
		End Function

		''' <summary>
		''' Caches the tear-off result per JoinClause. The tear-off itself already reuses stored
		''' conditions by key.
		''' </summary>
		Public ReadOnly Property Num_Iuausmtp() As JoinCondition
			Get
				If _Num_Iuausmtp_J Is Nothing Then
					_Num_Iuausmtp_J  = TearOff.Num_Iuausmtp
				End If
				Return _Num_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As JoinCondition
			Get
				If _Servidor_Iuausmtp_J Is Nothing Then
					_Servidor_Iuausmtp_J  = TearOff.Servidor_Iuausmtp
				End If
				Return _Servidor_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As JoinCondition
			Get
				If _Usuario_Iuausmtp_J Is Nothing Then
					_Usuario_Iuausmtp_J  = TearOff.Usuario_Iuausmtp
				End If
				Return _Usuario_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As JoinCondition
			Get
				If _Senha_Iuausmtp_J Is Nothing Then
					_Senha_Iuausmtp_J  = TearOff.Senha_Iuausmtp
				End If
				Return _Senha_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As JoinCondition
			Get
				If _Porta_Iuausmtp_J Is Nothing Then
					_Porta_Iuausmtp_J  = TearOff.Porta_Iuausmtp
				End If
				Return _Porta_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As JoinCondition
			Get
				If _UsarSSL_Iuausmtp_J Is Nothing Then
					_UsarSSL_Iuausmtp_J  = TearOff.UsarSSL_Iuausmtp
				End If
				Return _UsarSSL_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As JoinCondition
			Get
				If _TipoEnvio_Iuausmtp_J Is Nothing Then
					_TipoEnvio_Iuausmtp_J  = TearOff.TipoEnvio_Iuausmtp
				End If
				Return _TipoEnvio_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As JoinCondition
			Get
				If _Token_Iuausmtp_J Is Nothing Then
					_Token_Iuausmtp_J  = TearOff.Token_Iuausmtp
				End If
				Return _Token_Iuausmtp_J
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As JoinCondition
			Get
				If _Remetente_Iuausmtp_J Is Nothing Then
					_Remetente_Iuausmtp_J  = TearOff.Remetente_Iuausmtp
				End If
				Return _Remetente_Iuausmtp_J
			End Get
		End Property

		''' <summary>
		''' Each property returns the condition stored under the bare column name, or creates one
		''' with Equal and table name InfoUAUSmtp and stores it. An unqualified AddJoinCondition
		''' uses the same bare key and shares that entry.
		''' </summary>
		<ComVisibleAttribute(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Num_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Num_Iuausmtp")
					Else
						' The bare column name is both the dictionary key and the condition's
						' column, which keeps repeated reads on one entry.
						joinWhere = New JoinCondition("Num_Iuausmtp", _InfoUAUSmtp.Parameters.Num_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Servidor_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Servidor_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Servidor_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Servidor_Iuausmtp", _InfoUAUSmtp.Parameters.Servidor_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Usuario_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Usuario_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Usuario_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Usuario_Iuausmtp", _InfoUAUSmtp.Parameters.Usuario_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Senha_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Senha_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Senha_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Senha_Iuausmtp", _InfoUAUSmtp.Parameters.Senha_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Porta_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Porta_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Porta_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Porta_Iuausmtp", _InfoUAUSmtp.Parameters.Porta_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property UsarSSL_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsarSSL_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("UsarSSL_Iuausmtp")
					Else
						joinWhere = New JoinCondition("UsarSSL_Iuausmtp", _InfoUAUSmtp.Parameters.UsarSSL_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoEnvio_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("TipoEnvio_Iuausmtp")
					Else
						joinWhere = New JoinCondition("TipoEnvio_Iuausmtp", _InfoUAUSmtp.Parameters.TipoEnvio_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Token_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Token_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Token_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Token_Iuausmtp", _InfoUAUSmtp.Parameters.Token_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		Public ReadOnly Property Remetente_Iuausmtp() As JoinCondition
			Get
					Dim joinWhere As JoinCondition
					If _clause.JoinConditions.ContainsKey("Remetente_Iuausmtp") Then
						joinWhere = _clause.JoinConditions("Remetente_Iuausmtp")
					Else
						joinWhere = New JoinCondition("Remetente_Iuausmtp", _InfoUAUSmtp.Parameters.Remetente_Iuausmtp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSmtp")
						_clause.AddJoinCondition(joinWhere)
					End If
					
					Return joinWhere
			End Get
		End Property

		
			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Backing field for TearOff, created on first read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		
	''' <summary>
	''' Set once by the constructor. It is the target of every add and clear call in this class.
	''' </summary>
	Private _joinparameter as JoinParameter
		
	''' <summary>
	''' Cached conditions, reset to Nothing by ClearJoinConditions.
	''' </summary>
	Private _Num_Iuausmtp_J As JoinCondition = Nothing
	Private _Servidor_Iuausmtp_J As JoinCondition = Nothing
	Private _Usuario_Iuausmtp_J As JoinCondition = Nothing
	Private _Senha_Iuausmtp_J As JoinCondition = Nothing
	Private _Porta_Iuausmtp_J As JoinCondition = Nothing
	Private _UsarSSL_Iuausmtp_J As JoinCondition = Nothing
	Private _TipoEnvio_Iuausmtp_J As JoinCondition = Nothing
	Private _Token_Iuausmtp_J As JoinCondition = Nothing
	Private _Remetente_Iuausmtp_J As JoinCondition = Nothing

	End Class
	
End Class
