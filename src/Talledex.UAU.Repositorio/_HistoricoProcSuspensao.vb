' Maps the HistoricoProcSuspensao table onto a SqlClientEntity. Typed properties read and write
' the current row through the base class, and their s_ string twins turn an empty string into a
' database NULL and back. The Parameters class builds one ADODB parameter per column, and that set
' feeds the insert, update and delete commands and the key-based load. Where and Aggregate cache
' one parameter per column in a clause object and register it on the shared base Query, so their
' reset methods clear the cache and the Query together.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Marked MustInherit, so only a derived class can be created. Every member works on the current
''' row or on the Query object reached through MyBase.
''' </summary>
Public MustInherit Class _HistoricoProcSuspensao
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource names the table. LoadAll, LoadByPrimaryKey, the insert and delete commands and
	''' every where parameter read this value, so it must be set before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "HistoricoProcSuspensao"
	End Sub

	''' <summary>
	''' Overrides the base AddNew without changing it. Overloads lets it sit beside the AddNew that
	''' takes an Info object, which calls MyBase.AddNew directly when it needs a blank row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	'<summary>
	'Loads all of the records in the database, and sets the tabular results
	'</summary>
	Public Function LoadAll() As Boolean

		' An unfiltered select needs no parameters, so Nothing is passed as the parameter list.
		Dim parameters As ListDictionary = Nothing

		' Sends SELECT * FROM HistoricoProcSuspensao as plain text (adCmdText) and returns the
		' Boolean that LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	'<summary>
	'Loads a single record from the HistoricoProcSuspensao table.
	'
	'Loads using a SQL WHERE clause the current Primary Key. 
	'Returns True on success or False on failure.
	'</summary>
	Public Overridable Overloads Function LoadByPrimaryKey( _
					ByVal NumProce_HProcSusp As Integer, _
				ByVal NumSusp_HProcSusp As Integer) _
			As Boolean

		' The dictionary pairs each ADODB Parameter object with its value, so the key values
		' travel as parameters and are not written into the SQL text.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Both key columns are added in the order GetPrimaryKeyFields lists them: NumProce first,
		' then NumSusp.
		parameters.Add(_HistoricoProcSuspensao.Parameters.NumProce_HProcSusp, NumProce_HProcSusp)
		parameters.Add(_HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp, NumSusp_HProcSusp)

		' The statement starts with what UAUADODBUtil.CriaDeclaracaoParametros builds from the two
		' parameters. The SELECT is appended after it in the same batch.
		Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so this text ends with " WHERE ". The
		' condition itself is appended in the LoadFromSql call below. For keys 10 and 3, the batch
		' is the declaration text, then the select, then the base class's key condition, with the
		' parameters bound to 10 and 3.
		sqlCommand += "SELECT * FROM [" & Me.QuerySource & _
			"] WHERE " & wherePrimaryKey

		' GetWherePrimaryKey belongs to the base class, which learns the key columns from
		' GetPrimaryKeyFields. The Boolean returned is the base loader's result.
		wherePrimaryKey = Me.GetWherePrimaryKey
		Return MyBase.LoadFromSql(sqlCommand + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	' Dummy class to support col name constants
	' we use this so that the constants are accessible from an instance
	<Microsoft.VisualBasic.ComClass()> _
	Public Class HistoricoProcSuspensaoColumnNames
		''' <summary>
		''' Each read-only property returns its column name as a string. This gives COM callers
		''' instance access to the same names that ColumnNames holds as constants, so the two lists
		''' must stay identical.
		''' </summary>
		Public ReadOnly Property NumProce_HProcSusp() As String
			Get
				Return "NumProce_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property NumSusp_HProcSusp() As String
			Get
				Return "NumSusp_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property IndSuspensao_HProcSusp() As String
			Get
				Return "IndSuspensao_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property DataDecisao_HProcSusp() As String
			Get
				Return "DataDecisao_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property IndDeposito_HProcSusp() As String
			Get
				Return "IndDeposito_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property DataAlt_HProcSusp() As String
			Get
				Return "DataAlt_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_HProcSusp() As String
			Get
				Return "UsrAlt_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property Anexos_HProcSusp() As String
			Get
				Return "Anexos_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property DataInicio_HProcSusp() As String
			Get
				Return "DataInicio_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property DataTermino_HProcSusp() As String
			Get
				Return "DataTermino_HProcSusp"
			End Get
		End Property
		Public ReadOnly Property CodEvento_HProcSusp() As String
			Get
				Return "CodEvento_HProcSusp"
			End Get
		End Property

	End Class
	' we use this so that the constants are accessible from an instance
	Public Function ColumnNamesCOM() As _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames

		' Creates the COM-visible names object on the first call and caches it in vs, so later
		' calls return that same instance.
		If vs Is Nothing Then
			vs = New _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames
		End If
		Return vs
	End Function
	''' <summary>
	''' Backing field for ColumnNamesCOM; it stays Nothing until the first call.
	''' </summary>
	Private vs As _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames
	''' <summary>
	''' Compile-time constants for the eleven column names, hidden from COM. The s_ properties,
	''' GetPrimaryKeyFields and the where, aggregate and join tear-offs use these constants. The
	''' typed properties and GetInfoData repeat the same names as literals, so a rename must touch
	''' both.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		Public Const NumProce_HProcSusp As String = "NumProce_HProcSusp"
		Public Const NumSusp_HProcSusp As String = "NumSusp_HProcSusp"
		Public Const IndSuspensao_HProcSusp As String = "IndSuspensao_HProcSusp"
		Public Const DataDecisao_HProcSusp As String = "DataDecisao_HProcSusp"
		Public Const IndDeposito_HProcSusp As String = "IndDeposito_HProcSusp"
		Public Const DataAlt_HProcSusp As String = "DataAlt_HProcSusp"
		Public Const UsrAlt_HProcSusp As String = "UsrAlt_HProcSusp"
		Public Const Anexos_HProcSusp As String = "Anexos_HProcSusp"
		Public Const DataInicio_HProcSusp As String = "DataInicio_HProcSusp"
		Public Const DataTermino_HProcSusp As String = "DataTermino_HProcSusp"
		Public Const CodEvento_HProcSusp As String = "CodEvento_HProcSusp"

	End Class


	''' <summary>
	''' Shared properties that call UAUADODBUtil.CriaADODBAParameter on every read, passing the
	''' '@'-prefixed column name, the SQL type and a size. GetInsertCommand and AddJoinCondition
	''' strip the '@' to recover the column name, so the text after '@' must match the column
	''' exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property NumProce_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProce_HProcSusp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumSusp_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSusp_HProcSusp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndSuspensao_HProcSusp() As UAUADODB.Parameter
			Get
				' Size 2 bounds the text parameter for IndSuspensao. The fixed-size types pass 0
				' as their size.
				Return UAUADODBUtil.CriaADODBAParameter("@IndSuspensao_HProcSusp", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property DataDecisao_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDecisao_HProcSusp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndDeposito_HProcSusp() As UAUADODB.Parameter
			Get
				' Bit pairs with the Boolean property IndDeposito_HProcSusp.
				Return UAUADODBUtil.CriaADODBAParameter("@IndDeposito_HProcSusp", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HProcSusp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_HProcSusp() As UAUADODB.Parameter
			Get
				' Size 8 bounds the text parameter for UsrAlt.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HProcSusp", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_HProcSusp() As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte property Anexos_HProcSusp, so values run from 0 to
				' 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HProcSusp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataInicio_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HProcSusp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataTermino_HProcSusp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HProcSusp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodEvento_HProcSusp() As UAUADODB.Parameter
			Get
				' BigInt pairs with the Long property CodEvento_HProcSusp.
				Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HProcSusp", SqlDbType.BigInt, 0)
			End Get
		End Property

	End Class
	''' <summary>
	''' Holds one Field slot per column. The typed properties hand each slot to MyBase.GetField
	''' together with that column's name. All slots start as Nothing.
	''' </summary>
	Private Class MyFields

		Public Property NumProce_HProcSusp As UAUADODB.Field
		Public Property NumSusp_HProcSusp As UAUADODB.Field
		Public Property IndSuspensao_HProcSusp As UAUADODB.Field
		Public Property DataDecisao_HProcSusp As UAUADODB.Field
		Public Property IndDeposito_HProcSusp As UAUADODB.Field
		Public Property DataAlt_HProcSusp As UAUADODB.Field
		Public Property UsrAlt_HProcSusp As UAUADODB.Field
		Public Property Anexos_HProcSusp As UAUADODB.Field
		Public Property DataInicio_HProcSusp As UAUADODB.Field
		Public Property DataTermino_HProcSusp As UAUADODB.Field
		Public Property CodEvento_HProcSusp As UAUADODB.Field
	End Class

	''' <summary>
	''' Created along with the entity, so each instance has its own Field slots and no other entity
	''' shares them.
	''' </summary>
	Private fields As _HistoricoProcSuspensao.MyFields = New MyFields()

	''' <summary>
	''' Each typed property reads or writes the current row through the base class's typed Get/Set
	''' helpers, passing the Field slot and the column name to GetField. The getters do not check
	''' for NULL themselves. GetInfoData and the s_ properties call IsColumnNull before using them.
	''' </summary>
	Public Overridable Property NumProce_HProcSusp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProce_HProcSusp, "NumProce_HProcSusp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProce_HProcSusp, "NumProce_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property NumSusp_HProcSusp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSusp_HProcSusp, "NumSusp_HProcSusp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSusp_HProcSusp, "NumSusp_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property IndSuspensao_HProcSusp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IndSuspensao_HProcSusp, "IndSuspensao_HProcSusp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IndSuspensao_HProcSusp, "IndSuspensao_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property DataDecisao_HProcSusp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDecisao_HProcSusp, "DataDecisao_HProcSusp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDecisao_HProcSusp, "DataDecisao_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property IndDeposito_HProcSusp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IndDeposito_HProcSusp, "IndDeposito_HProcSusp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IndDeposito_HProcSusp, "IndDeposito_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property DataAlt_HProcSusp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HProcSusp, "DataAlt_HProcSusp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HProcSusp, "DataAlt_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property UsrAlt_HProcSusp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HProcSusp, "UsrAlt_HProcSusp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_HProcSusp, "UsrAlt_HProcSusp"), Value)
		End Set
	End Property
	''' <summary>
	''' Byte matches the TinyInt parameter, so the property holds only 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_HProcSusp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_HProcSusp, "Anexos_HProcSusp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_HProcSusp, "Anexos_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property DataInicio_HProcSusp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_HProcSusp, "DataInicio_HProcSusp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_HProcSusp, "DataInicio_HProcSusp"), Value)
		End Set
	End Property
	Public Overridable Property DataTermino_HProcSusp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_HProcSusp, "DataTermino_HProcSusp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_HProcSusp, "DataTermino_HProcSusp"), Value)
		End Set
	End Property
	''' <summary>
	''' Long matches the BigInt parameter for CodEvento.
	''' </summary>
	Public Overridable Property CodEvento_HProcSusp() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.CodEvento_HProcSusp, "CodEvento_HProcSusp"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.CodEvento_HProcSusp, "CodEvento_HProcSusp"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties expose each column as text. A NULL column reads as an empty string, and
	''' assigning an empty string sets the column to NULL instead of parsing it.
	''' </summary>
	Public Overridable Property s_NumProce_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProce_HProcSusp, "NumProce_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
			' sets the column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp)
			Else
				' A non-empty value is parsed by the base SetIntegerAsString and then stored
				' through the typed NumProce_HProcSusp setter. It therefore follows the same write
				' path as a typed assignment.
				Me.NumProce_HProcSusp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumSusp_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSusp_HProcSusp, "NumSusp_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp)
			Else
				Me.NumSusp_HProcSusp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_IndSuspensao_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IndSuspensao_HProcSusp, "IndSuspensao_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			' For a text column this means an empty string can never be stored through the s_
			' property; it always becomes NULL.
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp)
			Else
				Me.IndSuspensao_HProcSusp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataDecisao_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDecisao_HProcSusp, "DataDecisao_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			' The text is turned into a date by the base SetDateTimeAsString, and the getter
			' formats it back with GetDateTimeAsString. The text format round-trips only as those
			' two base helpers allow.
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp)
			Else
				Me.DataDecisao_HProcSusp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_IndDeposito_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IndDeposito_HProcSusp, "IndDeposito_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp)
			Else
				Me.IndDeposito_HProcSusp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAlt_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HProcSusp, "DataAlt_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp)
			Else
				Me.DataAlt_HProcSusp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HProcSusp, "UsrAlt_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp)
			Else
				Me.UsrAlt_HProcSusp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_HProcSusp, "Anexos_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp)
			Else
				Me.Anexos_HProcSusp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataInicio_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_HProcSusp, "DataInicio_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp)
			Else
				Me.DataInicio_HProcSusp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataTermino_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_HProcSusp, "DataTermino_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp)
			Else
				Me.DataTermino_HProcSusp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodEvento_HProcSusp() As String
		Get
			If Me.IsColumnNull(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.CodEvento_HProcSusp, "CodEvento_HProcSusp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp)
			Else
				Me.CodEvento_HProcSusp = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first access and kept for the entity's lifetime. Every read of Where.X shares one
	''' WhereClause and its per-column cache.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first access and kept. Every read of Aggregate.X goes through the same
	''' AggregateClause cache.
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
	''' Builds a positional INSERT from the parameter list that CreateParameters appends. The column
	''' order in the statement follows the parameter order exactly.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New UAUADODB.Command()
		Dim stringBuilder0 As StringBuilder = New StringBuilder
		Dim stringBuilder1 As StringBuilder = New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' All eleven columns are included, the keys too, so the insert supplies every value
		' itself.
		Me.CreateParameters(cmd)

		' For each parameter, the '@' is removed to get the bracketed column name, and one '?'
		' placeholder is added. Eleven parameters give eleven names and eleven '?' marks, matched
		' by position.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			stringBuilder0.Append("[")
			stringBuilder0.Append(param.Name.Replace("@", ""))
			stringBuilder0.Append("],")

			stringBuilder1.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends parameters, so neither builder is empty here. For example, the column list ends
		' with "[DataTermino_HProcSusp],[CodEvento_HProcSusp]", and the values list is eleven '?'
		' joined by commas.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, stringBuilder0.ToString(0, stringBuilder0.Length - 1), stringBuilder1.ToString(0, stringBuilder1.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Hands the full eleven-parameter list to the base GetSQLUpdate, which writes the UPDATE text.
	''' The parameters stay on the command in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As Command = New UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim stringBuilder0 As StringBuilder = New StringBuilder
		Dim cmd As Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the two key parameters are appended, in GetPrimaryKeyFields order, because the
		' delete needs nothing but the key.
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.NumProce_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp)
		' The command text starts with what CriaDeclaracaoParametros builds from the command's two
		' parameters. The DELETE is appended in the same batch, with the base class's key
		' condition as its WHERE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & _
			" WHERE " & MyBase.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order. GetInsertCommand and GetUpdateCommand
	''' both rely on this order. A new column must be added here, in Parameters and in ColumnNames
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.NumProce_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.IndSuspensao_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.DataDecisao_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.IndDeposito_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.DataAlt_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.UsrAlt_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.Anexos_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.DataInicio_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.DataTermino_HProcSusp)
		cmd.Parameters.Append(_HistoricoProcSuspensao.Parameters.CodEvento_HProcSusp)

	End Sub

	''' <summary>
	''' Lists the two key columns for the base class. The order matches the parameter order used by
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp, _HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp}
	End Function


	''' <summary>
	''' Moves the cursor to row Index, counting from zero, by rewinding and stepping forward, so
	''' the cost grows with Index. An Index of 0 or less goes to the first row. An Index of
	''' RowCount or more takes RowCount - 1 steps from the first row, ending on the last row.
	''' For example, with 5 rows, Item(2) stops on the third row and Item(7) steps 4 times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch. The
		' loop from 0 to -2 then runs zero times, and the cursor is only rewound.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i = 0 To Index - 1
					Me.MoveNext()
				Next i
			End If
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first access and registered once with MyBase.Query.SetJoins, so the query builder
	''' and callers work on the same join list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()

				' Registration happens only inside the Nothing check, so the Query keeps whichever
				' JoinsProxy instance was created first.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Typed wrapper around one JoinParameter. The per-column properties return JoinConditions for
	''' this table's columns. AddJoinCondition links a column to another joined table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Created on first use and bound to the same JoinParameter. Its properties add a condition
		''' only when the column's key is not yet present.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property [TearOff]() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set by delegating to the
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End sub

		''' <summary>
		''' Clears the JoinParameter's conditions and every cached property together. Clearing only
		''' the list would leave the cached JoinCondition objects pointing at removed entries, so
		''' the next property read would not add them again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._NumProce_HProcSusp_J = Nothing
			Me._NumSusp_HProcSusp_J = Nothing
			Me._IndSuspensao_HProcSusp_J = Nothing
			Me._DataDecisao_HProcSusp_J = Nothing
			Me._IndDeposito_HProcSusp_J = Nothing
			Me._DataAlt_HProcSusp_J = Nothing
			Me._UsrAlt_HProcSusp_J = Nothing
			Me._Anexos_HProcSusp_J = Nothing
			Me._DataInicio_HProcSusp_J = Nothing
			Me._DataTermino_HProcSusp_J = Nothing
			Me._CodEvento_HProcSusp_J = Nothing
		End sub

		''' <summary>
		''' Looks up or creates a condition keyed by the left-hand column name. A second call with
		''' the same column and source clause returns the existing condition and ignores the new
		''' Operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, byVal ColumnParameter as UAUADODB.Parameter,
			Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim i_joinCondition as JoinCondition
			Dim i_leftColumnName as String
			' With no source clause, the key is the bare column name. With one, the key is
			' qualified by that clause's alias. For alias P and parameter @NumProce_HProcSusp, the
			' key becomes [P].[NumProce_HProcSusp].
			If FromJoinClause Is Nothing Then
				i_leftColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				i_leftColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If Not Me._joinparameter.JoinConditions.ContainsKey(i_leftColumnName) Then
				' A new condition stores the Parameter, an empty string, the Operand and False,
				' with Nothing for the last two arguments. The tear-off passes the table name in
				' the last argument instead.
				i_joinCondition = New JoinCondition(i_leftColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(i_joinCondition)
			Else
				i_joinCondition = Me._joinparameter.JoinConditions.item(i_leftColumnName)
			End If
			Return i_joinCondition
		End Function


		Private _NumProce_HProcSusp_J As JoinCondition = Nothing

		''' <summary>
		''' Each per-column property caches the condition from TearOff on its first read. TearOff
		''' reuses an existing entry, so repeated reads never add duplicates.
		''' </summary>
		Public ReadOnly Property NumProce_HProcSusp() As JoinCondition
			Get
				If _NumProce_HProcSusp_J Is Nothing Then
					_NumProce_HProcSusp_J = TearOff.NumProce_HProcSusp
				End If
				Return _NumProce_HProcSusp_J
			End Get
		End Property

		Private _NumSusp_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property NumSusp_HProcSusp() As JoinCondition
			Get
				If _NumSusp_HProcSusp_J Is Nothing Then
					_NumSusp_HProcSusp_J = TearOff.NumSusp_HProcSusp
				End If
				Return _NumSusp_HProcSusp_J
			End Get
		End Property

		Private _IndSuspensao_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property IndSuspensao_HProcSusp() As JoinCondition
			Get
				If _IndSuspensao_HProcSusp_J Is Nothing Then
					_IndSuspensao_HProcSusp_J = TearOff.IndSuspensao_HProcSusp
				End If
				Return _IndSuspensao_HProcSusp_J
			End Get
		End Property

		Private _DataDecisao_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property DataDecisao_HProcSusp() As JoinCondition
			Get
				If _DataDecisao_HProcSusp_J Is Nothing Then
					_DataDecisao_HProcSusp_J = TearOff.DataDecisao_HProcSusp
				End If
				Return _DataDecisao_HProcSusp_J
			End Get
		End Property

		Private _IndDeposito_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property IndDeposito_HProcSusp() As JoinCondition
			Get
				If _IndDeposito_HProcSusp_J Is Nothing Then
					_IndDeposito_HProcSusp_J = TearOff.IndDeposito_HProcSusp
				End If
				Return _IndDeposito_HProcSusp_J
			End Get
		End Property

		Private _DataAlt_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property DataAlt_HProcSusp() As JoinCondition
			Get
				If _DataAlt_HProcSusp_J Is Nothing Then
					_DataAlt_HProcSusp_J = TearOff.DataAlt_HProcSusp
				End If
				Return _DataAlt_HProcSusp_J
			End Get
		End Property

		Private _UsrAlt_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property UsrAlt_HProcSusp() As JoinCondition
			Get
				If _UsrAlt_HProcSusp_J Is Nothing Then
					_UsrAlt_HProcSusp_J = TearOff.UsrAlt_HProcSusp
				End If
				Return _UsrAlt_HProcSusp_J
			End Get
		End Property

		Private _Anexos_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property Anexos_HProcSusp() As JoinCondition
			Get
				If _Anexos_HProcSusp_J Is Nothing Then
					_Anexos_HProcSusp_J = TearOff.Anexos_HProcSusp
				End If
				Return _Anexos_HProcSusp_J
			End Get
		End Property

		Private _DataInicio_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property DataInicio_HProcSusp() As JoinCondition
			Get
				If _DataInicio_HProcSusp_J Is Nothing Then
					_DataInicio_HProcSusp_J = TearOff.DataInicio_HProcSusp
				End If
				Return _DataInicio_HProcSusp_J
			End Get
		End Property

		Private _DataTermino_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property DataTermino_HProcSusp() As JoinCondition
			Get
				If _DataTermino_HProcSusp_J Is Nothing Then
					_DataTermino_HProcSusp_J = TearOff.DataTermino_HProcSusp
				End If
				Return _DataTermino_HProcSusp_J
			End Get
		End Property

		Private _CodEvento_HProcSusp_J As JoinCondition = Nothing

		Public ReadOnly Property CodEvento_HProcSusp() As JoinCondition
			Get
				If _CodEvento_HProcSusp_J Is Nothing Then
					_CodEvento_HProcSusp_J = TearOff.CodEvento_HProcSusp
				End If
				Return _CodEvento_HProcSusp_J
			End Get
		End Property


		''' <summary>
		''' Each property looks up the column name among the JoinParameter's conditions and adds a
		''' new Equal condition tagged with the table name only when the name is absent. The first
		''' access per column creates the entry; later accesses return it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
			Private _clause as JoinParameter

			Public ReadOnly Property NumProce_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp) Then
					' The key is the bare column name, the same key AddJoinCondition uses when
					' FromJoinClause is Nothing. Both paths therefore find one shared entry for an
					' unqualified column.
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp, _HistoricoProcSuspensao.Parameters.NumProce_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property NumSusp_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp, _HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property IndSuspensao_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp, _HistoricoProcSuspensao.Parameters.IndSuspensao_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property DataDecisao_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp, _HistoricoProcSuspensao.Parameters.DataDecisao_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property IndDeposito_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp, _HistoricoProcSuspensao.Parameters.IndDeposito_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property DataAlt_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.DataAlt_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property UsrAlt_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.UsrAlt_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property Anexos_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp, _HistoricoProcSuspensao.Parameters.Anexos_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property DataInicio_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp, _HistoricoProcSuspensao.Parameters.DataInicio_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property DataTermino_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp, _HistoricoProcSuspensao.Parameters.DataTermino_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp)
				End If
				Return where
			End Get
		End Property

			Public ReadOnly Property CodEvento_HProcSusp() As JoinCondition
				Get
				Dim where As JoinCondition = Nothing
				If Not _clause.JoinConditions.ContainsKey(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp) Then
					where = new JoinCondition(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp, _HistoricoProcSuspensao.Parameters.CodEvento_HProcSusp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProcSuspensao")
					_clause.AddJoinCondition(where)
				Else
				where = _clause.JoinConditions.Item(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp)
				End If
				Return where
			End Get
		End Property

		End Class

	End Class

	''' <summary>
	''' The join list exposed through Joins. Its indexer hides the base indexer and wraps the stored
	''' JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
			Get
				' An unknown alias yields Nothing rather than an error. A known alias gets a new
				' JoinClause on every read, so the per-column caches inside JoinClause last only
				' as long as the caller keeps that wrapper. The conditions themselves live in the
				' shared JoinParameter.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	''' <summary>
	''' Entry point for filters. Each per-column property registers one Equal WhereParameter on the
	''' entity's Query the first time it is read. Later reads return the same object, so the caller
	''' can set its value or operator.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _entity As BusinessEntity

		''' <summary>
		''' Created on first use and kept. Unlike the join tear-off, this one adds a new parameter
		''' on every read, so the per-column cache in WhereClause is what keeps filters from
		''' repeating.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Cache for the NumProce filter. WhereClauseReset sets it, like the other ten, back to
		''' Nothing.
		''' </summary>
		Private _NumProce_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property NumProce_HProcSusp() As WhereParameter 
			Get
				If _NumProce_HProcSusp_W Is Nothing Then
					_NumProce_HProcSusp_W = TearOff.NumProce_HProcSusp
				End If
				Return _NumProce_HProcSusp_W
			End Get
		End Property

		Private _NumSusp_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property NumSusp_HProcSusp() As WhereParameter 
			Get
				If _NumSusp_HProcSusp_W Is Nothing Then
					_NumSusp_HProcSusp_W = TearOff.NumSusp_HProcSusp
				End If
				Return _NumSusp_HProcSusp_W
			End Get
		End Property

		Private _IndSuspensao_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property IndSuspensao_HProcSusp() As WhereParameter 
			Get
				If _IndSuspensao_HProcSusp_W Is Nothing Then
					_IndSuspensao_HProcSusp_W = TearOff.IndSuspensao_HProcSusp
				End If
				Return _IndSuspensao_HProcSusp_W
			End Get
		End Property

		Private _DataDecisao_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property DataDecisao_HProcSusp() As WhereParameter 
			Get
				If _DataDecisao_HProcSusp_W Is Nothing Then
					_DataDecisao_HProcSusp_W = TearOff.DataDecisao_HProcSusp
				End If
				Return _DataDecisao_HProcSusp_W
			End Get
		End Property

		Private _IndDeposito_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property IndDeposito_HProcSusp() As WhereParameter 
			Get
				If _IndDeposito_HProcSusp_W Is Nothing Then
					_IndDeposito_HProcSusp_W = TearOff.IndDeposito_HProcSusp
				End If
				Return _IndDeposito_HProcSusp_W
			End Get
		End Property

		Private _DataAlt_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property DataAlt_HProcSusp() As WhereParameter 
			Get
				If _DataAlt_HProcSusp_W Is Nothing Then
					_DataAlt_HProcSusp_W = TearOff.DataAlt_HProcSusp
				End If
				Return _DataAlt_HProcSusp_W
			End Get
		End Property

		Private _UsrAlt_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property UsrAlt_HProcSusp() As WhereParameter 
			Get
				If _UsrAlt_HProcSusp_W Is Nothing Then
					_UsrAlt_HProcSusp_W = TearOff.UsrAlt_HProcSusp
				End If
				Return _UsrAlt_HProcSusp_W
			End Get
		End Property

		Private _Anexos_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property Anexos_HProcSusp() As WhereParameter 
			Get
				If _Anexos_HProcSusp_W Is Nothing Then
					_Anexos_HProcSusp_W = TearOff.Anexos_HProcSusp
				End If
				Return _Anexos_HProcSusp_W
			End Get
		End Property

		Private _DataInicio_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property DataInicio_HProcSusp() As WhereParameter 
			Get
				If _DataInicio_HProcSusp_W Is Nothing Then
					_DataInicio_HProcSusp_W = TearOff.DataInicio_HProcSusp
				End If
				Return _DataInicio_HProcSusp_W
			End Get
		End Property

		Private _DataTermino_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property DataTermino_HProcSusp() As WhereParameter 
			Get
				If _DataTermino_HProcSusp_W Is Nothing Then
					_DataTermino_HProcSusp_W = TearOff.DataTermino_HProcSusp
				End If
				Return _DataTermino_HProcSusp_W
			End Get
		End Property

		Private _CodEvento_HProcSusp_W As WhereParameter = Nothing
		Public ReadOnly Property CodEvento_HProcSusp() As WhereParameter 
			Get
				If _CodEvento_HProcSusp_W Is Nothing Then
					_CodEvento_HProcSusp_W = TearOff.CodEvento_HProcSusp
				End If
				Return _CodEvento_HProcSusp_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and then flushes the where parameters from the Query. The
		''' two steps belong together. Clearing only the cache would let the next read add a second
		''' filter for the same column. Flushing only the Query would leave cached objects that no
		''' longer filter anything.
		''' </summary>
		Public Sub WhereClauseReset()


		_NumProce_HProcSusp_W = Nothing
		_NumSusp_HProcSusp_W = Nothing
		_IndSuspensao_HProcSusp_W = Nothing
		_DataDecisao_HProcSusp_W = Nothing
		_IndDeposito_HProcSusp_W = Nothing
		_DataAlt_HProcSusp_W = Nothing
		_UsrAlt_HProcSusp_W = Nothing
		_Anexos_HProcSusp_W = Nothing
		_DataInicio_HProcSusp_W = Nothing
		_DataTermino_HProcSusp_W = Nothing
		_CodEvento_HProcSusp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Each property builds a new Equal WhereParameter and adds it to the entity's Query every
		''' time it is read. Reading a TearOff property directly twice therefore adds two filters
		''' for the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause				
			End Sub
		
		
				Private _clause as WhereClause
			
			Public ReadOnly Property NumProce_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp, _HistoricoProcSuspensao.Parameters.NumProce_HProcSusp, WhereParameter.Operand.Equal)
					' Passing QuerySource ties the filter to this entity's table inside the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSusp_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp, _HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndSuspensao_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp, _HistoricoProcSuspensao.Parameters.IndSuspensao_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDecisao_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp, _HistoricoProcSuspensao.Parameters.DataDecisao_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndDeposito_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp, _HistoricoProcSuspensao.Parameters.IndDeposito_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.DataAlt_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.UsrAlt_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp, _HistoricoProcSuspensao.Parameters.Anexos_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp, _HistoricoProcSuspensao.Parameters.DataInicio_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp, _HistoricoProcSuspensao.Parameters.DataTermino_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEvento_HProcSusp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp, _HistoricoProcSuspensao.Parameters.CodEvento_HProcSusp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class

	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate columns. Each per-column property adds one
	''' AggregateParameter to the Query on its first read and returns the cached one afterwards.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' These fields share the _W suffix with WhereClause, but they hold AggregateParameter
		''' objects.
		''' </summary>
		Private _NumProce_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property NumProce_HProcSusp() As AggregateParameter
			Get
				If _NumProce_HProcSusp_W Is Nothing Then
					_NumProce_HProcSusp_W = TearOff.NumProce_HProcSusp
				End If
				Return _NumProce_HProcSusp_W
			End Get
		End Property

		Private _NumSusp_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property NumSusp_HProcSusp() As AggregateParameter
			Get
				If _NumSusp_HProcSusp_W Is Nothing Then
					_NumSusp_HProcSusp_W = TearOff.NumSusp_HProcSusp
				End If
				Return _NumSusp_HProcSusp_W
			End Get
		End Property

		Private _IndSuspensao_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property IndSuspensao_HProcSusp() As AggregateParameter
			Get
				If _IndSuspensao_HProcSusp_W Is Nothing Then
					_IndSuspensao_HProcSusp_W = TearOff.IndSuspensao_HProcSusp
				End If
				Return _IndSuspensao_HProcSusp_W
			End Get
		End Property

		Private _DataDecisao_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property DataDecisao_HProcSusp() As AggregateParameter
			Get
				If _DataDecisao_HProcSusp_W Is Nothing Then
					_DataDecisao_HProcSusp_W = TearOff.DataDecisao_HProcSusp
				End If
				Return _DataDecisao_HProcSusp_W
			End Get
		End Property

		Private _IndDeposito_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property IndDeposito_HProcSusp() As AggregateParameter
			Get
				If _IndDeposito_HProcSusp_W Is Nothing Then
					_IndDeposito_HProcSusp_W = TearOff.IndDeposito_HProcSusp
				End If
				Return _IndDeposito_HProcSusp_W
			End Get
		End Property

		Private _DataAlt_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAlt_HProcSusp() As AggregateParameter
			Get
				If _DataAlt_HProcSusp_W Is Nothing Then
					_DataAlt_HProcSusp_W = TearOff.DataAlt_HProcSusp
				End If
				Return _DataAlt_HProcSusp_W
			End Get
		End Property

		Private _UsrAlt_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrAlt_HProcSusp() As AggregateParameter
			Get
				If _UsrAlt_HProcSusp_W Is Nothing Then
					_UsrAlt_HProcSusp_W = TearOff.UsrAlt_HProcSusp
				End If
				Return _UsrAlt_HProcSusp_W
			End Get
		End Property

		Private _Anexos_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property Anexos_HProcSusp() As AggregateParameter
			Get
				If _Anexos_HProcSusp_W Is Nothing Then
					_Anexos_HProcSusp_W = TearOff.Anexos_HProcSusp
				End If
				Return _Anexos_HProcSusp_W
			End Get
		End Property

		Private _DataInicio_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property DataInicio_HProcSusp() As AggregateParameter
			Get
				If _DataInicio_HProcSusp_W Is Nothing Then
					_DataInicio_HProcSusp_W = TearOff.DataInicio_HProcSusp
				End If
				Return _DataInicio_HProcSusp_W
			End Get
		End Property

		Private _DataTermino_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property DataTermino_HProcSusp() As AggregateParameter
			Get
				If _DataTermino_HProcSusp_W Is Nothing Then
					_DataTermino_HProcSusp_W = TearOff.DataTermino_HProcSusp
				End If
				Return _DataTermino_HProcSusp_W
			End Get
		End Property

		Private _CodEvento_HProcSusp_W As AggregateParameter = Nothing
		Public ReadOnly Property CodEvento_HProcSusp() As AggregateParameter
			Get
				If _CodEvento_HProcSusp_W Is Nothing Then
					_CodEvento_HProcSusp_W = TearOff.CodEvento_HProcSusp
				End If
				Return _CodEvento_HProcSusp_W
			End Get
		End Property

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the Query, so the next read
		''' of any property registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProce_HProcSusp_W = Nothing
		_NumSusp_HProcSusp_W = Nothing
		_IndSuspensao_HProcSusp_W = Nothing
		_DataDecisao_HProcSusp_W = Nothing
		_IndDeposito_HProcSusp_W = Nothing
		_DataAlt_HProcSusp_W = Nothing
		_UsrAlt_HProcSusp_W = Nothing
		_Anexos_HProcSusp_W = Nothing
		_DataInicio_HProcSusp_W = Nothing
		_DataTermino_HProcSusp_W = Nothing
		_CodEvento_HProcSusp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Every read creates a new AggregateParameter and adds it to the Query with no table name.
		''' Only AggregateClause's cache keeps a column from being added twice.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause				
			End Sub
		
		
				Private _clause as AggregateClause
			
			Public ReadOnly Property NumProce_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.NumProce_HProcSusp, _HistoricoProcSuspensao.Parameters.NumProce_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSusp_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.NumSusp_HProcSusp, _HistoricoProcSuspensao.Parameters.NumSusp_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndSuspensao_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.IndSuspensao_HProcSusp, _HistoricoProcSuspensao.Parameters.IndSuspensao_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDecisao_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.DataDecisao_HProcSusp, _HistoricoProcSuspensao.Parameters.DataDecisao_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndDeposito_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.IndDeposito_HProcSusp, _HistoricoProcSuspensao.Parameters.IndDeposito_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.DataAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.DataAlt_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.UsrAlt_HProcSusp, _HistoricoProcSuspensao.Parameters.UsrAlt_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.Anexos_HProcSusp, _HistoricoProcSuspensao.Parameters.Anexos_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.DataInicio_HProcSusp, _HistoricoProcSuspensao.Parameters.DataInicio_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.DataTermino_HProcSusp, _HistoricoProcSuspensao.Parameters.DataTermino_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEvento_HProcSusp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(_HistoricoProcSuspensao.ColumnNames.CodEvento_HProcSusp, _HistoricoProcSuspensao.Parameters.CodEvento_HProcSusp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		End Class

	End Class

	''' <summary>
	''' The single validation step for AddNew, Insert and Alter. Any ExceptionValoresInvalidos from
	''' ValidaDadosNotNull is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados( ByVal objHistoricoProcSuspensaoInfo As HistoricoProcSuspensaoInfo )
		Try
			Me.ValidaDadosNotNull(objHistoricoProcSuspensaoInfo)
		Catch
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE( ByVal NumProce_HProcSusp As Integer, ByVal NumSusp_HProcSusp As Integer )

	End Sub
	
	''' <summary>
	''' Collects the names of every missing required column before throwing, so one exception
	''' reports all the gaps at once.
	''' </summary>
	Private Sub ValidaDadosNotNull( ByVal objHistoricoProcSuspensaoInfo As HistoricoProcSuspensaoInfo )
		Dim erros As String = ""
		Try

			' A Date that was never assigned holds midnight on 1 January of year 1. That equals
			' the value CDate gives for a time-only midnight string, so an unset DataAlt is
			' reported as missing.
			If objHistoricoProcSuspensaoInfo.DataAlt_HProcSusp = CDate("#12:00:00 AM#") Then
				erros += "DataAlt_HProcSusp,"
			End If
			' Only Nothing counts as missing here; an empty string passes this check.
			If objHistoricoProcSuspensaoInfo.UsrAlt_HProcSusp Is Nothing Then
				erros += "UsrAlt_HProcSusp,"
			End If
			If objHistoricoProcSuspensaoInfo.DataInicio_HProcSusp = CDate("#12:00:00 AM#") Then
				erros += "DataInicio_HProcSusp,"
			End If
	
			' For an Info with DataAlt unset and UsrAlt set to Nothing, erros is
			' "DataAlt_HProcSusp,UsrAlt_HProcSusp," with its trailing comma. It is passed as the
			' second argument, with an empty string as the first.
			If erros <> "" Then
				Throw New ExceptionValoresInvalidos("", erros)
			End If
		Catch
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Fills a row in the loaded set from an Info object. If a row with the same key is already
	''' loaded, it is overwritten in place; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHistoricoProcSuspensaoInfo as HistoricoProcSuspensaoInfo)
	
		Try
			ValidaDados(objHistoricoProcSuspensaoInfo)

			' FindByPrimaryKey is tried only when rows are loaded. With an empty set, a new row is
			' added straight away.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objHistoricoProcSuspensaoInfo)
				' EOF after the search means no row matched the key, so a blank row is added.
				' Otherwise the cursor stays on the matched row, and the assignments below
				' overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns and DataAlt, UsrAlt and DataInicio (the three that
			' ValidaDadosNotNull requires) are copied without a NULL check. Every other column
			' copies NULL as NULL and otherwise copies the value.
			Me.NumProce_HProcSusp = objHistoricoProcSuspensaoInfo.NumProce_HProcSusp
			Me.NumSusp_HProcSusp = objHistoricoProcSuspensaoInfo.NumSusp_HProcSusp
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.IndSuspensao_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.IndSuspensao_HProcSusp)
			Else
				Me.IndSuspensao_HProcSusp = objHistoricoProcSuspensaoInfo.IndSuspensao_HProcSusp
			End If
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.DataDecisao_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.DataDecisao_HProcSusp)
			Else
				Me.DataDecisao_HProcSusp = objHistoricoProcSuspensaoInfo.DataDecisao_HProcSusp
			End If
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.IndDeposito_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.IndDeposito_HProcSusp)
			Else
				Me.IndDeposito_HProcSusp = objHistoricoProcSuspensaoInfo.IndDeposito_HProcSusp
			End If
			Me.DataAlt_HProcSusp = objHistoricoProcSuspensaoInfo.DataAlt_HProcSusp
			Me.UsrAlt_HProcSusp = objHistoricoProcSuspensaoInfo.UsrAlt_HProcSusp
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.Anexos_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.Anexos_HProcSusp)
			Else
				Me.Anexos_HProcSusp = objHistoricoProcSuspensaoInfo.Anexos_HProcSusp
			End If
			Me.DataInicio_HProcSusp = objHistoricoProcSuspensaoInfo.DataInicio_HProcSusp
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.DataTermino_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.DataTermino_HProcSusp)
			Else
				Me.DataTermino_HProcSusp = objHistoricoProcSuspensaoInfo.DataTermino_HProcSusp
			End If
			If objHistoricoProcSuspensaoInfo.IsColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.CodEvento_HProcSusp) Then
				Me.SetColumnNull(objHistoricoProcSuspensaoInfo.ColumnNames.CodEvento_HProcSusp)
			Else
				Me.CodEvento_HProcSusp = objHistoricoProcSuspensaoInfo.CodEvento_HProcSusp
			End If
	
		Catch
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Validates first, so an Info missing a required column raises an exception before
	''' MyBase.Insert is called.
	''' </summary>
	Public Sub Insert(ByVal objHistoricoProcSuspensaoInfo as HistoricoProcSuspensaoInfo)
	
		Try
			ValidaDados(objHistoricoProcSuspensaoInfo)
		
			MyBase.Insert(objHistoricoProcSuspensaoInfo)
			
		Catch
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates first, so an Info missing a required column raises an exception before
	''' MyBase.Alter is called.
	''' </summary>
	Public Sub Alter(ByVal objHistoricoProcSuspensaoInfo as HistoricoProcSuspensaoInfo)
	
		Try
			ValidaDados(objHistoricoProcSuspensaoInfo)

			MyBase.Alter(objHistoricoProcSuspensaoInfo)

		Catch
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Builds an Info that carries only the two key values and routes it through the Info overload,
	''' so both Delete paths share the same steps.
	''' </summary>
	Public Sub Delete(ByVal NumProce_HProcSusp As Integer, ByVal NumSusp_HProcSusp As Integer)
		Try
			ValidaDELETE(NumProce_HProcSusp, NumSusp_HProcSusp)
			
			Dim objHistoricoProcSuspensaoInfo As HistoricoProcSuspensaoInfo = New HistoricoProcSuspensaoInfo

			objHistoricoProcSuspensaoInfo.NumProce_HProcSusp = NumProce_HProcSusp
			objHistoricoProcSuspensaoInfo.NumSusp_HProcSusp = NumSusp_HProcSusp
			Me.Delete(objHistoricoProcSuspensaoInfo)
			
		Catch
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class first, then removes the same key from the rows held in memory
	''' so the loaded set matches. The cursor position and filter are saved before the in-memory
	''' removal and restored after it.
	''' </summary>
	Public Sub Delete(ByVal objHistoricoProcSuspensaoInfo as HistoricoProcSuspensaoInfo)
		Dim objHistoricoProcSuspensao As HistoricoProcSuspensao = New HistoricoProcSuspensao
		
		Try
			ValidaDELETE(objHistoricoProcSuspensaoInfo.NumProce_HProcSusp, objHistoricoProcSuspensaoInfo.NumSusp_HProcSusp)
				
			MyBase.Delete(objHistoricoProcSuspensaoInfo)
			
			' With no rows loaded, there is nothing to remove locally, so the method returns right
			' after the base delete.
			If MyBase.RowCount = 0 Then
				Exit Sub
			End If
			' Saving the position and filter before FindByPrimaryKey lets the caller's cursor and
			' filter survive the search. RestaurarPosicaoFiltro puts them back at the end.
			MyBase.ArmazenarPosicaoEFiltro()
			' A fresh Info holding just the key is searched for, so the other fields of the
			' caller's Info do not affect the match.
			Dim newobjHistoricoProcSuspensaoInfo As HistoricoProcSuspensaoInfo = New HistoricoProcSuspensaoInfo

			newobjHistoricoProcSuspensaoInfo.NumProce_HProcSusp = objHistoricoProcSuspensaoInfo.NumProce_HProcSusp
			newobjHistoricoProcSuspensaoInfo.NumSusp_HProcSusp = objHistoricoProcSuspensaoInfo.NumSusp_HProcSusp
			MyBase.FindByPrimaryKey(newobjHistoricoProcSuspensaoInfo)
			
			' EOF means the key was not among the loaded rows. Otherwise only the current row is
			' deleted and accepted (adAffectCurrent), and the other rows are left untouched.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()

		Catch
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the current row into a new Info. The key columns and DataAlt, UsrAlt and DataInicio
	''' are copied directly. Each nullable column is copied only when it is not NULL, and is
	''' otherwise left unset in the Info.
	''' </summary>
	Public Function GetInfoData() As HistoricoProcSuspensaoInfo
		Dim objHistoricoProcSuspensaoInfo As HistoricoProcSuspensaoInfo = New HistoricoProcSuspensaoInfo
		
		' The condition is false when BOF or EOF is true, which happens when no row is
		' current. In that case the returned Info has none of its columns set.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objHistoricoProcSuspensaoInfo.NumProce_HProcSusp = Me.NumProce_HProcSusp
			objHistoricoProcSuspensaoInfo.NumSusp_HProcSusp = Me.NumSusp_HProcSusp
			' These literal column names must match the constants in ColumnNames; a mismatch would
			' test a different column than the one copied.
			If Not Me.IsColumnNull("IndSuspensao_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.IndSuspensao_HProcSusp = Me.IndSuspensao_HProcSusp
			End If
			If Not Me.IsColumnNull("DataDecisao_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.DataDecisao_HProcSusp = Me.DataDecisao_HProcSusp
			End If
			If Not Me.IsColumnNull("IndDeposito_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.IndDeposito_HProcSusp = Me.IndDeposito_HProcSusp
			End If
			objHistoricoProcSuspensaoInfo.DataAlt_HProcSusp = Me.DataAlt_HProcSusp
			objHistoricoProcSuspensaoInfo.UsrAlt_HProcSusp = Me.UsrAlt_HProcSusp
			If Not Me.IsColumnNull("Anexos_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.Anexos_HProcSusp = Me.Anexos_HProcSusp
			End If
			objHistoricoProcSuspensaoInfo.DataInicio_HProcSusp = Me.DataInicio_HProcSusp
			If Not Me.IsColumnNull("DataTermino_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.DataTermino_HProcSusp = Me.DataTermino_HProcSusp
			End If
			If Not Me.IsColumnNull("CodEvento_HProcSusp") Then
				objHistoricoProcSuspensaoInfo.CodEvento_HProcSusp = Me.CodEvento_HProcSusp
			End If
		End If
		Return objHistoricoProcSuspensaoInfo
	End Function
	
End Class
