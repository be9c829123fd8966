' Maps the PixParametroCob table onto a recordset entity. Typed and string properties read and
' write the columns of the current row, and nested helper classes supply ADO parameters,
' column-name strings, and builders that register WHERE, aggregate and join conditions on the base
' Query. Loading goes through LoadAll or LoadByPrimaryKey, which send plain SQL text to
' LoadFromSql. Saving uses the overridden insert, update and delete command builders, and insert
' and update share the nineteen-column parameter list from CreateParameters. The CRUD region moves
' data between the current row and a PixParametroCobInfo, validating the Info first and, on
' delete, also removing the matching row from the loaded set. QuerySource, set in the constructor,
' is the table name that every statement and condition here is built against.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

''' <summary>
''' Abstract entity, so it cannot be created directly; code works through a derived class such as
''' PixParametroCob. Every column appears in many parallel lists: parameter, constant, COM property,
''' field slot, typed and string properties, where, aggregate and join accessors, CreateParameters,
''' AddNew and GetInfoData. Adding or renaming a column means editing each list with identical
''' spelling, because lookups such as JoinConditions and GetField match on the literal name.
''' </summary>
Public MustInherit Class _PixParametroCob
	Inherits SqlClientEntity

#Region "Stored Procedure Parameters"

	''' <summary>
	''' Factory properties for the ADO parameter of each column. Every Get calls CriaADODBAParameter
	''' again instead of returning a value held by this class. Each name carries the '@' prefix,
	''' which GetInsertCommand and AddJoinCondition strip off to recover the column name.
	''' </summary>
	<ComVisible(False)>Public Class Parameters

		Public Shared ReadOnly Property Empresa_Ppc() As UAUADODB.Parameter
			Get
				' SmallInt with size 0, the size passed for every fixed-width type in this list.
				' It is the first half of the composite key and matches the Short type of the
				' Empresa_Ppc property and of LoadByPrimaryKey's first argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ppc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Ppc() As UAUADODB.Parameter
			Get
				' Int, the second half of the key. It maps to Int32 in Num_Ppc, LoadByPrimaryKey
				' and both Delete overloads.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Ppc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UrlWebhook_Ppc() As UAUADODB.Parameter
			Get
				' VarChar declared with length 500. The typed property applies no length check of
				' its own, so this size and the column definition are the only bounds on the
				' value.
				Return UAUADODBUtil.CriaADODBAParameter("@UrlWebhook_Ppc", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property CorFundoCobImpressa_Ppc() As UAUADODB.Parameter
			Get
				' The two colour columns share VarChar length 7. Change both here if the column
				' width changes, since nothing else in this class records the width.
				Return UAUADODBUtil.CriaADODBAParameter("@CorFundoCobImpressa_Ppc", System.Data.SqlDbType.VarChar, 7)
			End Get
		End Property

		Public Shared ReadOnly Property CorFonteCobImpressa_Ppc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CorFonteCobImpressa_Ppc", System.Data.SqlDbType.VarChar, 7)
			End Get
		End Property

		Public Shared ReadOnly Property LogoBase64_Ppc() As UAUADODB.Parameter
			Get
				' Text columns pass Int32.MaxValue as the size, the largest value the Int32
				' argument allows, so the parameter sets no practical length limit.
				' CertificadoDigitalP12_Ppc and TokenCertificado_Ppc are declared the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@LogoBase64_Ppc", System.Data.SqlDbType.Text, Int32.MaxValue)
			End Get
		End Property

		Public Shared ReadOnly Property YourClientId_Ppc() As UAUADODB.Parameter
			Get
				' VarChar length 70, the same declaration used for YourClientSecret_Ppc.
				Return UAUADODBUtil.CriaADODBAParameter("@YourClientId_Ppc", System.Data.SqlDbType.VarChar, 70)
			End Get
		End Property

		Public Shared ReadOnly Property YourClientSecret_Ppc() As UAUADODB.Parameter
			Get
				' Declared identically to YourClientId_Ppc and carried as plain VarChar text, like
				' every other string column in this list.
				Return UAUADODBUtil.CriaADODBAParameter("@YourClientSecret_Ppc", System.Data.SqlDbType.VarChar, 70)
			End Get
		End Property

		Public Shared ReadOnly Property Ambiente_Ppc() As UAUADODB.Parameter
			Get
				' Bit, read and written as Boolean by Ambiente_Ppc and converted from text by
				' SetBooleanAsString in s_Ambiente_Ppc.
				Return UAUADODBUtil.CriaADODBAParameter("@Ambiente_Ppc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_Ppc() As UAUADODB.Parameter
			Get
				' SmallInt, read into a Short by Banco_Ppc. AddNew and GetInfoData copy this
				' column without a null check.
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_Ppc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_Ppc() As UAUADODB.Parameter
			Get
				' VarChar length 20. This is the only column ValidaDadosNotNull requires, so an
				' Info whose Conta_Ppc is Nothing is rejected before AddNew, Insert or Alter go
				' any further.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_Ppc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Chave_Ppc() As UAUADODB.Parameter
			Get
				' VarChar length 77. AddNew and GetInfoData treat this column as optional and
				' check IsColumnNull before copying it.
				Return UAUADODBUtil.CriaADODBAParameter("@Chave_Ppc", System.Data.SqlDbType.VarChar, 77)
			End Get
		End Property

		Public Shared ReadOnly Property NumPadraoEmail_Ppc() As UAUADODB.Parameter
			Get
				' SmallInt like Banco_Ppc, but treated as optional: AddNew and GetInfoData check
				' it for null before copying.
				Return UAUADODBUtil.CriaADODBAParameter("@NumPadraoEmail_Ppc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CertificadoDigitalP12_Ppc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CertificadoDigitalP12_Ppc", System.Data.SqlDbType.Text, Int32.MaxValue)
			End Get
		End Property

		Public Shared ReadOnly Property DataCriacaoCert_Ppc() As UAUADODB.Parameter
			Get
				' DateTime with size 0; DataAtualizacaoCert_Ppc below uses the same definition.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCriacaoCert_Ppc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TokenCertificado_Ppc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TokenCertificado_Ppc", System.Data.SqlDbType.Text, Int32.MaxValue)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCadCertificado_Ppc() As UAUADODB.Parameter
			Get
				' VarChar length 8, the shortest text column in the list.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCadCertificado_Ppc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DiasExpiracaoPix_Ppc() As UAUADODB.Parameter
			Get
				' Int, like Num_Ppc, and read through GetInteger into an Int32 property.
				Return UAUADODBUtil.CriaADODBAParameter("@DiasExpiracaoPix_Ppc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAtualizacaoCert_Ppc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAtualizacaoCert_Ppc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' Assigns QuerySource before any other member can run. LoadAll, LoadByPrimaryKey, the command
	''' builders and the where tear-offs all read it to name the table.
	''' </summary>
	Public Sub New()
		MyBase.QuerySource = "PixParametroCob"
	End Sub

	''' <summary>
	''' Parameterless override that only delegates to the base AddNew. The overload taking a
	''' PixParametroCobInfo adds validation, a duplicate-key lookup and column copying on top of it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table into this entity and returns the Boolean result of LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		' No parameters are needed, so Nothing is passed as the list. The table name here is not
		' wrapped in brackets as it is in the other statements.
		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose composite key matches both arguments. The text that
	''' CriaDeclaracaoParametros builds from the parameter list is placed ahead of the SELECT, and
	''' the whole batch is sent as plain text (adCmdText).
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Ppc As Short, ByVal Num_Ppc As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		Dim sqlWhere As String = ""

		' Empresa_Ppc is added first and Num_Ppc second. GetDeleteCommand uses the same order, and
		' GetPrimaryKeyFields lists the keys in that order too.
		parameters.Add(_PixParametroCob.Parameters.Empresa_Ppc, Empresa_Ppc)
		parameters.Add(_PixParametroCob.Parameters.Num_Ppc, Num_Ppc)

		' The text built from both parameters starts the query, so whatever it contains precedes
		' the SELECT in the single text sent to LoadFromSql.
		Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlWhere is still the empty string at this point, so this line ends the text with '
		' WHERE ' and adds no condition.
		sqlQuery += "SELECT * FROM [" + QuerySource + "]" + " WHERE " + sqlWhere
		' The key condition is fetched only now and appended in the call below. The final text is
		' the parameter prefix, then SELECT * FROM [PixParametroCob] WHERE, then the key
		' condition.
		sqlWhere = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlQuery + sqlWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Cached COM helper, created on the first call to ColumnNamesCOM and reused for the life of
	''' the entity.
	''' </summary>
	Private _ColumnNamesCOM As PixParametroCobColumnNames
	''' <summary>
	''' A method rather than a property. Every call after the first returns the same
	''' PixParametroCobColumnNames instance.
	''' </summary>
	Public Function ColumnNamesCOM() As PixParametroCobColumnNames
		If _ColumnNamesCOM Is Nothing Then
			_ColumnNamesCOM = New PixParametroCobColumnNames()
		End If
		Return _ColumnNamesCOM
	End Function

#Region "ColumnNames"
	''' <summary>
	''' Column names as compile-time constants for .NET callers. They must match the database
	''' columns exactly, because the typed properties, IsColumnNull checks and condition builders
	''' all pass these strings.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames

		Public Const Empresa_Ppc As String = "Empresa_Ppc"
		Public Const Num_Ppc As String = "Num_Ppc"
		Public Const UrlWebhook_Ppc As String = "UrlWebhook_Ppc"
		Public Const CorFundoCobImpressa_Ppc As String = "CorFundoCobImpressa_Ppc"
		Public Const CorFonteCobImpressa_Ppc As String = "CorFonteCobImpressa_Ppc"
		Public Const LogoBase64_Ppc As String = "LogoBase64_Ppc"
		Public Const YourClientId_Ppc As String = "YourClientId_Ppc"
		Public Const YourClientSecret_Ppc As String = "YourClientSecret_Ppc"
		Public Const Ambiente_Ppc As String = "Ambiente_Ppc"
		Public Const Banco_Ppc As String = "Banco_Ppc"
		Public Const Conta_Ppc As String = "Conta_Ppc"
		Public Const Chave_Ppc As String = "Chave_Ppc"
		Public Const NumPadraoEmail_Ppc As String = "NumPadraoEmail_Ppc"
		Public Const CertificadoDigitalP12_Ppc As String = "CertificadoDigitalP12_Ppc"
		Public Const DataCriacaoCert_Ppc As String = "DataCriacaoCert_Ppc"
		Public Const TokenCertificado_Ppc As String = "TokenCertificado_Ppc"
		Public Const UsrCadCertificado_Ppc As String = "UsrCadCertificado_Ppc"
		Public Const DiasExpiracaoPix_Ppc As String = "DiasExpiracaoPix_Ppc"
		Public Const DataAtualizacaoCert_Ppc As String = "DataAtualizacaoCert_Ppc"

	End Class


	''' <summary>
	''' COM-visible counterpart of ColumnNames. The constants sit in a class marked
	''' ComVisible(False), so this class returns the same strings through read-only instance
	''' properties that a COM client can call.
	''' </summary>
	<ComClass()>Public Class PixParametroCobColumnNames

		''' <summary>
		''' Each property returns the matching ColumnNames constant, so the two classes always yield
		''' the same string for a column.
		''' </summary>
		Public ReadOnly Property Empresa_Ppc() As String
			Get
				Return ColumnNames.Empresa_Ppc
			End Get
		End Property

		Public ReadOnly Property Num_Ppc() As String
			Get
				Return ColumnNames.Num_Ppc
			End Get
		End Property

		Public ReadOnly Property UrlWebhook_Ppc() As String
			Get
				Return ColumnNames.UrlWebhook_Ppc
			End Get
		End Property

		Public ReadOnly Property CorFundoCobImpressa_Ppc() As String
			Get
				Return ColumnNames.CorFundoCobImpressa_Ppc
			End Get
		End Property

		Public ReadOnly Property CorFonteCobImpressa_Ppc() As String
			Get
				Return ColumnNames.CorFonteCobImpressa_Ppc
			End Get
		End Property

		Public ReadOnly Property LogoBase64_Ppc() As String
			Get
				Return ColumnNames.LogoBase64_Ppc
			End Get
		End Property

		Public ReadOnly Property YourClientId_Ppc() As String
			Get
				Return ColumnNames.YourClientId_Ppc
			End Get
		End Property

		Public ReadOnly Property YourClientSecret_Ppc() As String
			Get
				Return ColumnNames.YourClientSecret_Ppc
			End Get
		End Property

		Public ReadOnly Property Ambiente_Ppc() As String
			Get
				Return ColumnNames.Ambiente_Ppc
			End Get
		End Property

		Public ReadOnly Property Banco_Ppc() As String
			Get
				Return ColumnNames.Banco_Ppc
			End Get
		End Property

		Public ReadOnly Property Conta_Ppc() As String
			Get
				Return ColumnNames.Conta_Ppc
			End Get
		End Property

		Public ReadOnly Property Chave_Ppc() As String
			Get
				Return ColumnNames.Chave_Ppc
			End Get
		End Property

		Public ReadOnly Property NumPadraoEmail_Ppc() As String
			Get
				Return ColumnNames.NumPadraoEmail_Ppc
			End Get
		End Property

		Public ReadOnly Property CertificadoDigitalP12_Ppc() As String
			Get
				Return ColumnNames.CertificadoDigitalP12_Ppc
			End Get
		End Property

		Public ReadOnly Property DataCriacaoCert_Ppc() As String
			Get
				Return ColumnNames.DataCriacaoCert_Ppc
			End Get
		End Property

		Public ReadOnly Property TokenCertificado_Ppc() As String
			Get
				Return ColumnNames.TokenCertificado_Ppc
			End Get
		End Property

		Public ReadOnly Property UsrCadCertificado_Ppc() As String
			Get
				Return ColumnNames.UsrCadCertificado_Ppc
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoPix_Ppc() As String
			Get
				Return ColumnNames.DiasExpiracaoPix_Ppc
			End Get
		End Property

		Public ReadOnly Property DataAtualizacaoCert_Ppc() As String
			Get
				Return ColumnNames.DataAtualizacaoCert_Ppc
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Holds one UAUADODB.Field slot per column, private to this class. The typed properties pass
	''' each slot to GetField together with the column name, so a property's slot and its
	''' ColumnNames constant must refer to the same column.
	''' </summary>
	Private Class MyFields

		Private _Empresa_Ppc As UAUADODB.Field
		Private _Num_Ppc As UAUADODB.Field
		Private _UrlWebhook_Ppc As UAUADODB.Field
		Private _CorFundoCobImpressa_Ppc As UAUADODB.Field
		Private _CorFonteCobImpressa_Ppc As UAUADODB.Field
		Private _LogoBase64_Ppc As UAUADODB.Field
		Private _YourClientId_Ppc As UAUADODB.Field
		Private _YourClientSecret_Ppc As UAUADODB.Field
		Private _Ambiente_Ppc As UAUADODB.Field
		Private _Banco_Ppc As UAUADODB.Field
		Private _Conta_Ppc As UAUADODB.Field
		Private _Chave_Ppc As UAUADODB.Field
		Private _NumPadraoEmail_Ppc As UAUADODB.Field
		Private _CertificadoDigitalP12_Ppc As UAUADODB.Field
		Private _DataCriacaoCert_Ppc As UAUADODB.Field
		Private _TokenCertificado_Ppc As UAUADODB.Field
		Private _UsrCadCertificado_Ppc As UAUADODB.Field
		Private _DiasExpiracaoPix_Ppc As UAUADODB.Field
		Private _DataAtualizacaoCert_Ppc As UAUADODB.Field

		''' <summary>
		''' Plain get and set over the private slot; no column name or value check happens here.
		''' </summary>
		Public Property Empresa_Ppc() As UAUADODB.Field
			Get
				Return _Empresa_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_Ppc = Value
			End Set
		End Property

		Public Property Num_Ppc() As UAUADODB.Field
			Get
				Return _Num_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_Ppc = Value
			End Set
		End Property

		Public Property UrlWebhook_Ppc() As UAUADODB.Field
			Get
				Return _UrlWebhook_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UrlWebhook_Ppc = Value
			End Set
		End Property

		Public Property CorFundoCobImpressa_Ppc() As UAUADODB.Field
			Get
				Return _CorFundoCobImpressa_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CorFundoCobImpressa_Ppc = Value
			End Set
		End Property

		Public Property CorFonteCobImpressa_Ppc() As UAUADODB.Field
			Get
				Return _CorFonteCobImpressa_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CorFonteCobImpressa_Ppc = Value
			End Set
		End Property

		Public Property LogoBase64_Ppc() As UAUADODB.Field
			Get
				Return _LogoBase64_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_LogoBase64_Ppc = Value
			End Set
		End Property

		Public Property YourClientId_Ppc() As UAUADODB.Field
			Get
				Return _YourClientId_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_YourClientId_Ppc = Value
			End Set
		End Property

		Public Property YourClientSecret_Ppc() As UAUADODB.Field
			Get
				Return _YourClientSecret_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_YourClientSecret_Ppc = Value
			End Set
		End Property

		Public Property Ambiente_Ppc() As UAUADODB.Field
			Get
				Return _Ambiente_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Ambiente_Ppc = Value
			End Set
		End Property

		Public Property Banco_Ppc() As UAUADODB.Field
			Get
				Return _Banco_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Banco_Ppc = Value
			End Set
		End Property

		Public Property Conta_Ppc() As UAUADODB.Field
			Get
				Return _Conta_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Conta_Ppc = Value
			End Set
		End Property

		Public Property Chave_Ppc() As UAUADODB.Field
			Get
				Return _Chave_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Chave_Ppc = Value
			End Set
		End Property

		Public Property NumPadraoEmail_Ppc() As UAUADODB.Field
			Get
				Return _NumPadraoEmail_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPadraoEmail_Ppc = Value
			End Set
		End Property

		Public Property CertificadoDigitalP12_Ppc() As UAUADODB.Field
			Get
				Return _CertificadoDigitalP12_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CertificadoDigitalP12_Ppc = Value
			End Set
		End Property

		Public Property DataCriacaoCert_Ppc() As UAUADODB.Field
			Get
				Return _DataCriacaoCert_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCriacaoCert_Ppc = Value
			End Set
		End Property

		Public Property TokenCertificado_Ppc() As UAUADODB.Field
			Get
				Return _TokenCertificado_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TokenCertificado_Ppc = Value
			End Set
		End Property

		Public Property UsrCadCertificado_Ppc() As UAUADODB.Field
			Get
				Return _UsrCadCertificado_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCadCertificado_Ppc = Value
			End Set
		End Property

		Public Property DiasExpiracaoPix_Ppc() As UAUADODB.Field
			Get
				Return _DiasExpiracaoPix_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DiasExpiracaoPix_Ppc = Value
			End Set
		End Property

		Public Property DataAtualizacaoCert_Ppc() As UAUADODB.Field
			Get
				Return _DataAtualizacaoCert_Ppc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAtualizacaoCert_Ppc = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' A single MyFields instance, created with the entity and shared by every typed and string
	''' property.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. Each Get passes the column's field slot and name to
	''' GetField and converts the result with the helper that matches the SQL type. Each Set does
	''' the same in reverse.
	''' </summary>
	Public Overridable Property Empresa_Ppc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Ppc, ColumnNames.Empresa_Ppc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Ppc, ColumnNames.Empresa_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 counterpart of Num_Ppc; GetInteger and SetInteger serve both Int columns.
	''' </summary>
	Public Overridable Property Num_Ppc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Ppc, ColumnNames.Num_Ppc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_Ppc, ColumnNames.Num_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' String columns read through GetString and write through SetString with no length check; the
	''' VarChar sizes exist only on the ADO parameters.
	''' </summary>
	Public Overridable Property UrlWebhook_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UrlWebhook_Ppc, ColumnNames.UrlWebhook_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UrlWebhook_Ppc, ColumnNames.UrlWebhook_Ppc), Value)
		End Set
	End Property

	Public Overridable Property CorFundoCobImpressa_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CorFundoCobImpressa_Ppc, ColumnNames.CorFundoCobImpressa_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CorFundoCobImpressa_Ppc, ColumnNames.CorFundoCobImpressa_Ppc), Value)
		End Set
	End Property

	Public Overridable Property CorFonteCobImpressa_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CorFonteCobImpressa_Ppc, ColumnNames.CorFonteCobImpressa_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CorFonteCobImpressa_Ppc, ColumnNames.CorFonteCobImpressa_Ppc), Value)
		End Set
	End Property

	Public Overridable Property LogoBase64_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LogoBase64_Ppc, ColumnNames.LogoBase64_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LogoBase64_Ppc, ColumnNames.LogoBase64_Ppc), Value)
		End Set
	End Property

	Public Overridable Property YourClientId_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.YourClientId_Ppc, ColumnNames.YourClientId_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.YourClientId_Ppc, ColumnNames.YourClientId_Ppc), Value)
		End Set
	End Property

	Public Overridable Property YourClientSecret_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.YourClientSecret_Ppc, ColumnNames.YourClientSecret_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.YourClientSecret_Ppc, ColumnNames.YourClientSecret_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean over the Bit column. GetInfoData copies it without a null check, so a null
	''' Ambiente_Ppc is read through GetBoolean as it stands.
	''' </summary>
	Public Overridable Property Ambiente_Ppc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Ambiente_Ppc, ColumnNames.Ambiente_Ppc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Ambiente_Ppc, ColumnNames.Ambiente_Ppc), Value)
		End Set
	End Property

	Public Overridable Property Banco_Ppc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_Ppc, ColumnNames.Banco_Ppc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Banco_Ppc, ColumnNames.Banco_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' Required column, and read unconditionally by GetInfoData.
	''' </summary>
	Public Overridable Property Conta_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_Ppc, ColumnNames.Conta_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Conta_Ppc, ColumnNames.Conta_Ppc), Value)
		End Set
	End Property

	Public Overridable Property Chave_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Chave_Ppc, ColumnNames.Chave_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Chave_Ppc, ColumnNames.Chave_Ppc), Value)
		End Set
	End Property

	Public Overridable Property NumPadraoEmail_Ppc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPadraoEmail_Ppc, ColumnNames.NumPadraoEmail_Ppc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumPadraoEmail_Ppc, ColumnNames.NumPadraoEmail_Ppc), Value)
		End Set
	End Property

	Public Overridable Property CertificadoDigitalP12_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CertificadoDigitalP12_Ppc, ColumnNames.CertificadoDigitalP12_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CertificadoDigitalP12_Ppc, ColumnNames.CertificadoDigitalP12_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' Date over the DateTime column. A Date cannot be Nothing, so use IsColumnNull or
	''' s_DataCriacaoCert_Ppc to tell a null from a real date.
	''' </summary>
	Public Overridable Property DataCriacaoCert_Ppc As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCriacaoCert_Ppc, ColumnNames.DataCriacaoCert_Ppc))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCriacaoCert_Ppc, ColumnNames.DataCriacaoCert_Ppc), Value)
		End Set
	End Property

	Public Overridable Property TokenCertificado_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TokenCertificado_Ppc, ColumnNames.TokenCertificado_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TokenCertificado_Ppc, ColumnNames.TokenCertificado_Ppc), Value)
		End Set
	End Property

	Public Overridable Property UsrCadCertificado_Ppc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCadCertificado_Ppc, ColumnNames.UsrCadCertificado_Ppc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCadCertificado_Ppc, ColumnNames.UsrCadCertificado_Ppc), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 over the Int column with no range check, so zero or negative day counts are stored as
	''' given.
	''' </summary>
	Public Overridable Property DiasExpiracaoPix_Ppc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DiasExpiracaoPix_Ppc, ColumnNames.DiasExpiracaoPix_Ppc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.DiasExpiracaoPix_Ppc, ColumnNames.DiasExpiracaoPix_Ppc), Value)
		End Set
	End Property

	Public Overridable Property DataAtualizacaoCert_Ppc As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAtualizacaoCert_Ppc, ColumnNames.DataAtualizacaoCert_Ppc))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAtualizacaoCert_Ppc, ColumnNames.DataAtualizacaoCert_Ppc), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String wrappers. The getter returns String.Empty for a null column and otherwise the
	''' helper's text form. The setter turns String.Empty into SQL NULL and otherwise parses the
	''' text and assigns it through the typed property. In VB a Nothing string compares equal to
	''' String.Empty, so assigning Nothing also nulls the column.
	''' </summary>
	Public Overridable Property s_Empresa_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Ppc, ColumnNames.Empresa_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			' For example, s_Empresa_Ppc = "" calls SetColumnNull. s_Empresa_Ppc = "3" passes "3"
			' to SetShortAsString and stores the Short it returns through Empresa_Ppc.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Ppc)
			Else
				' The value goes through Me.Empresa_Ppc, so an override of that Overridable
				' property also sees values set as text.
				Me.Empresa_Ppc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' IsColumnNull is checked first, so a null key is shown as String.Empty instead of being
	''' passed to GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Num_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Ppc, ColumnNames.Num_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Ppc)
			Else
				Me.Num_Ppc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Through this wrapper a text column cannot hold an empty string. Setting s_UrlWebhook_Ppc =
	''' "" writes NULL, and a NULL reads back as "", so empty and null look the same here.
	''' </summary>
	Public Overridable Property s_UrlWebhook_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UrlWebhook_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UrlWebhook_Ppc, ColumnNames.UrlWebhook_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UrlWebhook_Ppc)
			Else
				Me.UrlWebhook_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CorFundoCobImpressa_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CorFundoCobImpressa_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CorFundoCobImpressa_Ppc, ColumnNames.CorFundoCobImpressa_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CorFundoCobImpressa_Ppc)
			Else
				Me.CorFundoCobImpressa_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CorFonteCobImpressa_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CorFonteCobImpressa_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CorFonteCobImpressa_Ppc, ColumnNames.CorFonteCobImpressa_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CorFonteCobImpressa_Ppc)
			Else
				Me.CorFonteCobImpressa_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_LogoBase64_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LogoBase64_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LogoBase64_Ppc, ColumnNames.LogoBase64_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.LogoBase64_Ppc)
			Else
				Me.LogoBase64_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_YourClientId_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.YourClientId_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.YourClientId_Ppc, ColumnNames.YourClientId_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.YourClientId_Ppc)
			Else
				Me.YourClientId_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_YourClientSecret_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.YourClientSecret_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.YourClientSecret_Ppc, ColumnNames.YourClientSecret_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.YourClientSecret_Ppc)
			Else
				Me.YourClientSecret_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' SetBooleanAsString turns the text into the Boolean assigned to Ambiente_Ppc; which spellings
	''' it accepts is decided by that base helper.
	''' </summary>
	Public Overridable Property s_Ambiente_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ambiente_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ambiente_Ppc, ColumnNames.Ambiente_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Ambiente_Ppc)
			Else
				Me.Ambiente_Ppc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' SetShortAsString does the parsing, so text that is not numeric or is outside the Short range
	''' is handled by that helper, not by this class.
	''' </summary>
	Public Overridable Property s_Banco_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Banco_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_Ppc, ColumnNames.Banco_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Banco_Ppc)
			Else
				Me.Banco_Ppc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Conta_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_Ppc, ColumnNames.Conta_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Conta_Ppc)
			Else
				Me.Conta_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Chave_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Chave_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Chave_Ppc, ColumnNames.Chave_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Chave_Ppc)
			Else
				Me.Chave_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPadraoEmail_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPadraoEmail_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPadraoEmail_Ppc, ColumnNames.NumPadraoEmail_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumPadraoEmail_Ppc)
			Else
				Me.NumPadraoEmail_Ppc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Long text columns such as this one follow the same rule that an empty string means null.
	''' </summary>
	Public Overridable Property s_CertificadoDigitalP12_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CertificadoDigitalP12_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CertificadoDigitalP12_Ppc, ColumnNames.CertificadoDigitalP12_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CertificadoDigitalP12_Ppc)
			Else
				Me.CertificadoDigitalP12_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format and the
	''' parsing rules come from those base helpers, not from this class.
	''' </summary>
	Public Overridable Property s_DataCriacaoCert_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCriacaoCert_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCriacaoCert_Ppc, ColumnNames.DataCriacaoCert_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCriacaoCert_Ppc)
			Else
				Me.DataCriacaoCert_Ppc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TokenCertificado_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TokenCertificado_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TokenCertificado_Ppc, ColumnNames.TokenCertificado_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TokenCertificado_Ppc)
			Else
				Me.TokenCertificado_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCadCertificado_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCadCertificado_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCadCertificado_Ppc, ColumnNames.UsrCadCertificado_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCadCertificado_Ppc)
			Else
				Me.UsrCadCertificado_Ppc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Int pattern as s_Num_Ppc: null becomes "", "" becomes null, and other text is parsed by
	''' SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_DiasExpiracaoPix_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DiasExpiracaoPix_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiasExpiracaoPix_Ppc, ColumnNames.DiasExpiracaoPix_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DiasExpiracaoPix_Ppc)
			Else
				Me.DiasExpiracaoPix_Ppc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAtualizacaoCert_Ppc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAtualizacaoCert_Ppc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAtualizacaoCert_Ppc, ColumnNames.DataAtualizacaoCert_Ppc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAtualizacaoCert_Ppc)
			Else
				Me.DataAtualizacaoCert_Ppc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on the entity's Query. Each cached property creates its
	''' WhereParameter through TearOff on first use, so each column has one condition until
	''' WhereClauseReset.
	''' </summary>
	<ComVisible(False)>Public Class WhereClause

		''' <summary>
		''' Keeps the entity whose Query receives every condition; the Where property passes Me
		''' here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause. Reading a TearOff property directly instead of the cached
		''' properties adds another condition on every read, which allows several conditions on the
		''' same column.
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
		''' <summary>
		''' Each property read constructs a WhereParameter from the column name, the column's ADO
		''' parameter and the Equal operand, registers it with the owning entity's Query under
		''' QuerySource, and returns it. Nothing is cached here, so reading the same property twice
		''' registers two conditions.
		''' </summary>
		<ComVisible(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_Ppc() As WhereParameter
				Get
					' Operand.Equal is only the starting operand; the condition is returned to the
					' caller after it is registered.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_Ppc, Parameters.Empresa_Ppc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so even reading the property just to
					' inspect it adds the condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Num_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_Ppc, Parameters.Num_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UrlWebhook_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UrlWebhook_Ppc, Parameters.UrlWebhook_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CorFundoCobImpressa_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CorFundoCobImpressa_Ppc, Parameters.CorFundoCobImpressa_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CorFonteCobImpressa_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CorFonteCobImpressa_Ppc, Parameters.CorFonteCobImpressa_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property LogoBase64_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.LogoBase64_Ppc, Parameters.LogoBase64_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property YourClientId_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.YourClientId_Ppc, Parameters.YourClientId_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property YourClientSecret_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.YourClientSecret_Ppc, Parameters.YourClientSecret_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Ambiente_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ambiente_Ppc, Parameters.Ambiente_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Banco_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Banco_Ppc, Parameters.Banco_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Conta_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Conta_Ppc, Parameters.Conta_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Chave_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Chave_Ppc, Parameters.Chave_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumPadraoEmail_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPadraoEmail_Ppc, Parameters.NumPadraoEmail_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CertificadoDigitalP12_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CertificadoDigitalP12_Ppc, Parameters.CertificadoDigitalP12_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCriacaoCert_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCriacaoCert_Ppc, Parameters.DataCriacaoCert_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TokenCertificado_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TokenCertificado_Ppc, Parameters.TokenCertificado_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCadCertificado_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCadCertificado_Ppc, Parameters.UsrCadCertificado_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoPix_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DiasExpiracaoPix_Ppc, Parameters.DiasExpiracaoPix_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAtualizacaoCert_Ppc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAtualizacaoCert_Ppc, Parameters.DataAtualizacaoCert_Ppc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read goes through TearOff and registers the condition. Later reads return that
		''' stored WhereParameter without registering again.
		''' </summary>
		Public ReadOnly Property Empresa_Ppc() As WhereParameter
			Get
				If _Empresa_Ppc_W Is Nothing Then
					_Empresa_Ppc_W = TearOff.Empresa_Ppc
				End If
				Return _Empresa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Num_Ppc() As WhereParameter
			Get
				If _Num_Ppc_W Is Nothing Then
					_Num_Ppc_W = TearOff.Num_Ppc
				End If
				Return _Num_Ppc_W
			End Get
		End Property

		Public ReadOnly Property UrlWebhook_Ppc() As WhereParameter
			Get
				If _UrlWebhook_Ppc_W Is Nothing Then
					_UrlWebhook_Ppc_W = TearOff.UrlWebhook_Ppc
				End If
				Return _UrlWebhook_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CorFundoCobImpressa_Ppc() As WhereParameter
			Get
				If _CorFundoCobImpressa_Ppc_W Is Nothing Then
					_CorFundoCobImpressa_Ppc_W = TearOff.CorFundoCobImpressa_Ppc
				End If
				Return _CorFundoCobImpressa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CorFonteCobImpressa_Ppc() As WhereParameter
			Get
				If _CorFonteCobImpressa_Ppc_W Is Nothing Then
					_CorFonteCobImpressa_Ppc_W = TearOff.CorFonteCobImpressa_Ppc
				End If
				Return _CorFonteCobImpressa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property LogoBase64_Ppc() As WhereParameter
			Get
				If _LogoBase64_Ppc_W Is Nothing Then
					_LogoBase64_Ppc_W = TearOff.LogoBase64_Ppc
				End If
				Return _LogoBase64_Ppc_W
			End Get
		End Property

		Public ReadOnly Property YourClientId_Ppc() As WhereParameter
			Get
				If _YourClientId_Ppc_W Is Nothing Then
					_YourClientId_Ppc_W = TearOff.YourClientId_Ppc
				End If
				Return _YourClientId_Ppc_W
			End Get
		End Property

		Public ReadOnly Property YourClientSecret_Ppc() As WhereParameter
			Get
				If _YourClientSecret_Ppc_W Is Nothing Then
					_YourClientSecret_Ppc_W = TearOff.YourClientSecret_Ppc
				End If
				Return _YourClientSecret_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Ambiente_Ppc() As WhereParameter
			Get
				If _Ambiente_Ppc_W Is Nothing Then
					_Ambiente_Ppc_W = TearOff.Ambiente_Ppc
				End If
				Return _Ambiente_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Banco_Ppc() As WhereParameter
			Get
				If _Banco_Ppc_W Is Nothing Then
					_Banco_Ppc_W = TearOff.Banco_Ppc
				End If
				Return _Banco_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Conta_Ppc() As WhereParameter
			Get
				If _Conta_Ppc_W Is Nothing Then
					_Conta_Ppc_W = TearOff.Conta_Ppc
				End If
				Return _Conta_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Chave_Ppc() As WhereParameter
			Get
				If _Chave_Ppc_W Is Nothing Then
					_Chave_Ppc_W = TearOff.Chave_Ppc
				End If
				Return _Chave_Ppc_W
			End Get
		End Property

		Public ReadOnly Property NumPadraoEmail_Ppc() As WhereParameter
			Get
				If _NumPadraoEmail_Ppc_W Is Nothing Then
					_NumPadraoEmail_Ppc_W = TearOff.NumPadraoEmail_Ppc
				End If
				Return _NumPadraoEmail_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CertificadoDigitalP12_Ppc() As WhereParameter
			Get
				If _CertificadoDigitalP12_Ppc_W Is Nothing Then
					_CertificadoDigitalP12_Ppc_W = TearOff.CertificadoDigitalP12_Ppc
				End If
				Return _CertificadoDigitalP12_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DataCriacaoCert_Ppc() As WhereParameter
			Get
				If _DataCriacaoCert_Ppc_W Is Nothing Then
					_DataCriacaoCert_Ppc_W = TearOff.DataCriacaoCert_Ppc
				End If
				Return _DataCriacaoCert_Ppc_W
			End Get
		End Property

		Public ReadOnly Property TokenCertificado_Ppc() As WhereParameter
			Get
				If _TokenCertificado_Ppc_W Is Nothing Then
					_TokenCertificado_Ppc_W = TearOff.TokenCertificado_Ppc
				End If
				Return _TokenCertificado_Ppc_W
			End Get
		End Property

		Public ReadOnly Property UsrCadCertificado_Ppc() As WhereParameter
			Get
				If _UsrCadCertificado_Ppc_W Is Nothing Then
					_UsrCadCertificado_Ppc_W = TearOff.UsrCadCertificado_Ppc
				End If
				Return _UsrCadCertificado_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoPix_Ppc() As WhereParameter
			Get
				If _DiasExpiracaoPix_Ppc_W Is Nothing Then
					_DiasExpiracaoPix_Ppc_W = TearOff.DiasExpiracaoPix_Ppc
				End If
				Return _DiasExpiracaoPix_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DataAtualizacaoCert_Ppc() As WhereParameter
			Get
				If _DataAtualizacaoCert_Ppc_W Is Nothing Then
					_DataAtualizacaoCert_Ppc_W = TearOff.DataAtualizacaoCert_Ppc
				End If
				Return _DataAtualizacaoCert_Ppc_W
			End Get
		End Property

		''' <summary>
		''' Forgets every cached WhereParameter and then empties the Query's where list, so the next
		''' property read starts a fresh condition. Clearing only the fields would leave the old
		''' conditions in the Query. Flushing only the Query would leave the getters returning
		''' conditions that are no longer registered, and they would not register them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_Ppc_W = Nothing
			_Num_Ppc_W = Nothing
			_UrlWebhook_Ppc_W = Nothing
			_CorFundoCobImpressa_Ppc_W = Nothing
			_CorFonteCobImpressa_Ppc_W = Nothing
			_LogoBase64_Ppc_W = Nothing
			_YourClientId_Ppc_W = Nothing
			_YourClientSecret_Ppc_W = Nothing
			_Ambiente_Ppc_W = Nothing
			_Banco_Ppc_W = Nothing
			_Conta_Ppc_W = Nothing
			_Chave_Ppc_W = Nothing
			_NumPadraoEmail_Ppc_W = Nothing
			_CertificadoDigitalP12_Ppc_W = Nothing
			_DataCriacaoCert_Ppc_W = Nothing
			_TokenCertificado_Ppc_W = Nothing
			_UsrCadCertificado_Ppc_W = Nothing
			_DiasExpiracaoPix_Ppc_W = Nothing
			_DataAtualizacaoCert_Ppc_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Per-column caches filled by the properties above; Nothing means this clause has not yet
		''' created a condition for that column.
		''' </summary>
		Dim _Empresa_Ppc_W As WhereParameter = Nothing
		Dim _Num_Ppc_W As WhereParameter = Nothing
		Dim _UrlWebhook_Ppc_W As WhereParameter = Nothing
		Dim _CorFundoCobImpressa_Ppc_W As WhereParameter = Nothing
		Dim _CorFonteCobImpressa_Ppc_W As WhereParameter = Nothing
		Dim _LogoBase64_Ppc_W As WhereParameter = Nothing
		Dim _YourClientId_Ppc_W As WhereParameter = Nothing
		Dim _YourClientSecret_Ppc_W As WhereParameter = Nothing
		Dim _Ambiente_Ppc_W As WhereParameter = Nothing
		Dim _Banco_Ppc_W As WhereParameter = Nothing
		Dim _Conta_Ppc_W As WhereParameter = Nothing
		Dim _Chave_Ppc_W As WhereParameter = Nothing
		Dim _NumPadraoEmail_Ppc_W As WhereParameter = Nothing
		Dim _CertificadoDigitalP12_Ppc_W As WhereParameter = Nothing
		Dim _DataCriacaoCert_Ppc_W As WhereParameter = Nothing
		Dim _TokenCertificado_Ppc_W As WhereParameter = Nothing
		Dim _UsrCadCertificado_Ppc_W As WhereParameter = Nothing
		Dim _DiasExpiracaoPix_Ppc_W As WhereParameter = Nothing
		Dim _DataAtualizacaoCert_Ppc_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Lazily creates a WhereClause bound to this entity and returns that same instance on later
	''' reads, so its cached conditions persist until WhereClauseReset is called.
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

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, for aggregate columns. TearOff creates an AggregateParameter
	''' and adds it to the Query, and the cached properties keep one per column until
	''' AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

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
		<ComVisible(False)>Public Class TearOffAggregateParameter


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_Ppc() As AggregateParameter
				Get
					' No operand is passed, unlike WhereParameter; the parameter is built from the
					' column name and its ADO parameter only.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Ppc, Parameters.Empresa_Ppc)
					' AddAggregateParameter takes no table name, whereas AddWhereParemeter also
					' receives QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Num_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_Ppc, Parameters.Num_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UrlWebhook_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UrlWebhook_Ppc, Parameters.UrlWebhook_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CorFundoCobImpressa_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CorFundoCobImpressa_Ppc, Parameters.CorFundoCobImpressa_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CorFonteCobImpressa_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CorFonteCobImpressa_Ppc, Parameters.CorFonteCobImpressa_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property LogoBase64_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.LogoBase64_Ppc, Parameters.LogoBase64_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property YourClientId_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.YourClientId_Ppc, Parameters.YourClientId_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property YourClientSecret_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.YourClientSecret_Ppc, Parameters.YourClientSecret_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Ambiente_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Ambiente_Ppc, Parameters.Ambiente_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Banco_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Ppc, Parameters.Banco_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Conta_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Conta_Ppc, Parameters.Conta_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Chave_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Chave_Ppc, Parameters.Chave_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumPadraoEmail_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPadraoEmail_Ppc, Parameters.NumPadraoEmail_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CertificadoDigitalP12_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CertificadoDigitalP12_Ppc, Parameters.CertificadoDigitalP12_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataCriacaoCert_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCriacaoCert_Ppc, Parameters.DataCriacaoCert_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property TokenCertificado_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TokenCertificado_Ppc, Parameters.TokenCertificado_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UsrCadCertificado_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCadCertificado_Ppc, Parameters.UsrCadCertificado_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoPix_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DiasExpiracaoPix_Ppc, Parameters.DiasExpiracaoPix_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataAtualizacaoCert_Ppc() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAtualizacaoCert_Ppc, Parameters.DataAtualizacaoCert_Ppc)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' The _W suffix is reused from the where clause, but these fields hold AggregateParameter
		''' objects. The first read registers the parameter, and later reads return the stored one.
		''' </summary>
		Public ReadOnly Property Empresa_Ppc() As AggregateParameter
			Get
				If _Empresa_Ppc_W Is Nothing Then
					_Empresa_Ppc_W = TearOff.Empresa_Ppc
				End If
				Return _Empresa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Num_Ppc() As AggregateParameter
			Get
				If _Num_Ppc_W Is Nothing Then
					_Num_Ppc_W = TearOff.Num_Ppc
				End If
				Return _Num_Ppc_W
			End Get
		End Property

		Public ReadOnly Property UrlWebhook_Ppc() As AggregateParameter
			Get
				If _UrlWebhook_Ppc_W Is Nothing Then
					_UrlWebhook_Ppc_W = TearOff.UrlWebhook_Ppc
				End If
				Return _UrlWebhook_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CorFundoCobImpressa_Ppc() As AggregateParameter
			Get
				If _CorFundoCobImpressa_Ppc_W Is Nothing Then
					_CorFundoCobImpressa_Ppc_W = TearOff.CorFundoCobImpressa_Ppc
				End If
				Return _CorFundoCobImpressa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CorFonteCobImpressa_Ppc() As AggregateParameter
			Get
				If _CorFonteCobImpressa_Ppc_W Is Nothing Then
					_CorFonteCobImpressa_Ppc_W = TearOff.CorFonteCobImpressa_Ppc
				End If
				Return _CorFonteCobImpressa_Ppc_W
			End Get
		End Property

		Public ReadOnly Property LogoBase64_Ppc() As AggregateParameter
			Get
				If _LogoBase64_Ppc_W Is Nothing Then
					_LogoBase64_Ppc_W = TearOff.LogoBase64_Ppc
				End If
				Return _LogoBase64_Ppc_W
			End Get
		End Property

		Public ReadOnly Property YourClientId_Ppc() As AggregateParameter
			Get
				If _YourClientId_Ppc_W Is Nothing Then
					_YourClientId_Ppc_W = TearOff.YourClientId_Ppc
				End If
				Return _YourClientId_Ppc_W
			End Get
		End Property

		Public ReadOnly Property YourClientSecret_Ppc() As AggregateParameter
			Get
				If _YourClientSecret_Ppc_W Is Nothing Then
					_YourClientSecret_Ppc_W = TearOff.YourClientSecret_Ppc
				End If
				Return _YourClientSecret_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Ambiente_Ppc() As AggregateParameter
			Get
				If _Ambiente_Ppc_W Is Nothing Then
					_Ambiente_Ppc_W = TearOff.Ambiente_Ppc
				End If
				Return _Ambiente_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Banco_Ppc() As AggregateParameter
			Get
				If _Banco_Ppc_W Is Nothing Then
					_Banco_Ppc_W = TearOff.Banco_Ppc
				End If
				Return _Banco_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Conta_Ppc() As AggregateParameter
			Get
				If _Conta_Ppc_W Is Nothing Then
					_Conta_Ppc_W = TearOff.Conta_Ppc
				End If
				Return _Conta_Ppc_W
			End Get
		End Property

		Public ReadOnly Property Chave_Ppc() As AggregateParameter
			Get
				If _Chave_Ppc_W Is Nothing Then
					_Chave_Ppc_W = TearOff.Chave_Ppc
				End If
				Return _Chave_Ppc_W
			End Get
		End Property

		Public ReadOnly Property NumPadraoEmail_Ppc() As AggregateParameter
			Get
				If _NumPadraoEmail_Ppc_W Is Nothing Then
					_NumPadraoEmail_Ppc_W = TearOff.NumPadraoEmail_Ppc
				End If
				Return _NumPadraoEmail_Ppc_W
			End Get
		End Property

		Public ReadOnly Property CertificadoDigitalP12_Ppc() As AggregateParameter
			Get
				If _CertificadoDigitalP12_Ppc_W Is Nothing Then
					_CertificadoDigitalP12_Ppc_W = TearOff.CertificadoDigitalP12_Ppc
				End If
				Return _CertificadoDigitalP12_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DataCriacaoCert_Ppc() As AggregateParameter
			Get
				If _DataCriacaoCert_Ppc_W Is Nothing Then
					_DataCriacaoCert_Ppc_W = TearOff.DataCriacaoCert_Ppc
				End If
				Return _DataCriacaoCert_Ppc_W
			End Get
		End Property

		Public ReadOnly Property TokenCertificado_Ppc() As AggregateParameter
			Get
				If _TokenCertificado_Ppc_W Is Nothing Then
					_TokenCertificado_Ppc_W = TearOff.TokenCertificado_Ppc
				End If
				Return _TokenCertificado_Ppc_W
			End Get
		End Property

		Public ReadOnly Property UsrCadCertificado_Ppc() As AggregateParameter
			Get
				If _UsrCadCertificado_Ppc_W Is Nothing Then
					_UsrCadCertificado_Ppc_W = TearOff.UsrCadCertificado_Ppc
				End If
				Return _UsrCadCertificado_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoPix_Ppc() As AggregateParameter
			Get
				If _DiasExpiracaoPix_Ppc_W Is Nothing Then
					_DiasExpiracaoPix_Ppc_W = TearOff.DiasExpiracaoPix_Ppc
				End If
				Return _DiasExpiracaoPix_Ppc_W
			End Get
		End Property

		Public ReadOnly Property DataAtualizacaoCert_Ppc() As AggregateParameter
			Get
				If _DataAtualizacaoCert_Ppc_W Is Nothing Then
					_DataAtualizacaoCert_Ppc_W = TearOff.DataAtualizacaoCert_Ppc
				End If
				Return _DataAtualizacaoCert_Ppc_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached AggregateParameter fields and then calls FlushAggregateParameters,
		''' keeping the caches and the Query's aggregate list in step in the same way as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_Ppc_W = Nothing
			_Num_Ppc_W = Nothing
			_UrlWebhook_Ppc_W = Nothing
			_CorFundoCobImpressa_Ppc_W = Nothing
			_CorFonteCobImpressa_Ppc_W = Nothing
			_LogoBase64_Ppc_W = Nothing
			_YourClientId_Ppc_W = Nothing
			_YourClientSecret_Ppc_W = Nothing
			_Ambiente_Ppc_W = Nothing
			_Banco_Ppc_W = Nothing
			_Conta_Ppc_W = Nothing
			_Chave_Ppc_W = Nothing
			_NumPadraoEmail_Ppc_W = Nothing
			_CertificadoDigitalP12_Ppc_W = Nothing
			_DataCriacaoCert_Ppc_W = Nothing
			_TokenCertificado_Ppc_W = Nothing
			_UsrCadCertificado_Ppc_W = Nothing
			_DiasExpiracaoPix_Ppc_W = Nothing
			_DataAtualizacaoCert_Ppc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Dim _Empresa_Ppc_W As AggregateParameter = Nothing
		Dim _Num_Ppc_W As AggregateParameter = Nothing
		Dim _UrlWebhook_Ppc_W As AggregateParameter = Nothing
		Dim _CorFundoCobImpressa_Ppc_W As AggregateParameter = Nothing
		Dim _CorFonteCobImpressa_Ppc_W As AggregateParameter = Nothing
		Dim _LogoBase64_Ppc_W As AggregateParameter = Nothing
		Dim _YourClientId_Ppc_W As AggregateParameter = Nothing
		Dim _YourClientSecret_Ppc_W As AggregateParameter = Nothing
		Dim _Ambiente_Ppc_W As AggregateParameter = Nothing
		Dim _Banco_Ppc_W As AggregateParameter = Nothing
		Dim _Conta_Ppc_W As AggregateParameter = Nothing
		Dim _Chave_Ppc_W As AggregateParameter = Nothing
		Dim _NumPadraoEmail_Ppc_W As AggregateParameter = Nothing
		Dim _CertificadoDigitalP12_Ppc_W As AggregateParameter = Nothing
		Dim _DataCriacaoCert_Ppc_W As AggregateParameter = Nothing
		Dim _TokenCertificado_Ppc_W As AggregateParameter = Nothing
		Dim _UsrCadCertificado_Ppc_W As AggregateParameter = Nothing
		Dim _DiasExpiracaoPix_Ppc_W As AggregateParameter = Nothing
		Dim _DataAtualizacaoCert_Ppc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily creates an AggregateClause bound to this entity and returns it unchanged on later
	''' reads.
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
#End Region

	''' <summary>
	''' Builds a positional INSERT from the nineteen parameters that CreateParameters appends. The
	''' column list and the placeholder list come from the same loop, so they always have equal
	''' length and the same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim strInsertSP, strParamSP As New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' For each parameter, the name without '@' becomes a bracketed column and a '?'
		' placeholder is added, each followed by a comma.
		For Each p As Parameter In cmd.Parameters
			strInsertSP.Append("[")
			strInsertSP.Append(p.Name.Replace("@", ""))
			strInsertSP.Append("],")
			strParamSP.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. With only @Empresa_Ppc
		' and @Num_Ppc the text would be INSERT INTO [PixParametroCob] ([Empresa_Ppc],[Num_Ppc])
		' VALUES (?,?). An empty list would give a length of -1 and fail, but CreateParameters
		' always appends nineteen parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsertSP.ToString(0, strInsertSP.Length - 1), strParamSP.ToString(0, strParamSP.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends all nineteen parameters and passes that collection to GetSQLUpdate, which produces
	''' the command text. The parameter order set here is therefore what the UPDATE text is built
	''' from.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Same parameter list and order as the insert, appended to this new command.
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the two key parameters, Empresa_Ppc then Num_Ppc, and deletes the rows that
	''' match GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strParamSP As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_Ppc)
		cmd.Parameters.Append(Parameters.Num_Ppc)

		' Unlike LoadByPrimaryKey, the declaration text is built from the command itself, and it
		' becomes the start of CommandText before DELETE is appended.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The table name is bracketed, and the WHERE text comes entirely from GetWherePrimaryKey.
		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The single source of column order for insert and update. This order sets the column list in
	''' GetInsertCommand and the positions the '?' placeholders bind to, so a new column added here
	''' appears in both in the same place.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_Ppc)
		cmd.Parameters.Append(Parameters.Num_Ppc)
		cmd.Parameters.Append(Parameters.UrlWebhook_Ppc)
		cmd.Parameters.Append(Parameters.CorFundoCobImpressa_Ppc)
		cmd.Parameters.Append(Parameters.CorFonteCobImpressa_Ppc)
		cmd.Parameters.Append(Parameters.LogoBase64_Ppc)
		cmd.Parameters.Append(Parameters.YourClientId_Ppc)
		cmd.Parameters.Append(Parameters.YourClientSecret_Ppc)
		cmd.Parameters.Append(Parameters.Ambiente_Ppc)
		cmd.Parameters.Append(Parameters.Banco_Ppc)
		cmd.Parameters.Append(Parameters.Conta_Ppc)
		cmd.Parameters.Append(Parameters.Chave_Ppc)
		cmd.Parameters.Append(Parameters.NumPadraoEmail_Ppc)
		cmd.Parameters.Append(Parameters.CertificadoDigitalP12_Ppc)
		cmd.Parameters.Append(Parameters.DataCriacaoCert_Ppc)
		cmd.Parameters.Append(Parameters.TokenCertificado_Ppc)
		cmd.Parameters.Append(Parameters.UsrCadCertificado_Ppc)
		cmd.Parameters.Append(Parameters.DiasExpiracaoPix_Ppc)
		cmd.Parameters.Append(Parameters.DataAtualizacaoCert_Ppc)
	End Sub

	''' <summary>
	''' Key column names, in the same order the key parameters are appended. They must match the
	''' ColumnNames constants Empresa_Ppc and Num_Ppc.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_Ppc", "Num_Ppc"}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row position. Index 0 or any negative value leaves it on
	''' the first row. An Index of RowCount or more moves it to the last row. With 5 rows, Item(2)
	''' rewinds and calls MoveNext twice, landing on the third row, while Item(7) calls MoveNext
	''' four times and ends on the last row.
	''' </summary>
	Sub Item(ByVal Index As Int32)
		Dim i As Int32
		' Indexes at or beyond RowCount step through every row rather than stopping on the last
		' one, so the cursor ends on the last row.
		If Index >= Me.RowCount Then
			' With RowCount 0, any Index of 0 or more lands here. The loop bound is then -2, so
			' the loop runs zero times and only Rewind is called.
			Me.Rewind()

			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		' For an Index between 1 and RowCount - 1 the loop runs Index times; Index 1 runs it once
		' and lands on the second row.
		Me.Rewind()
		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Created on the first read and passed to Query.SetJoins only then, so SetJoins is called once
	''' per entity and later reads return the list it was given.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' List of joins keyed by alias, with a default indexer that wraps the stored JoinParameter in
	''' a JoinClause.
	''' </summary>
	<ComVisible(False)>Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing rather than throwing, so callers must test the
				' result before using it.
				If Contains(JoinedAlias) Then
					' A new JoinClause is built on each lookup, so its per-column _J caches do not
					' carry over between lookups. Conditions are still shared, because
					' TearOffJoinParameter and AddJoinCondition first look them up by key in
					' JoinConditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter. It exposes result-column edits, per-column join conditions, and
	''' AddJoinCondition for linking to another joined alias.
	''' </summary>
	<ComVisible(False)>Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Adds a column of the joined table to the result, by name, through the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column added from the joined table, through the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties every condition on the wrapped JoinParameter. The per-column _..._J fields of
		''' this wrapper are set back to Nothing too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_Ppc_J = Nothing
			_Num_Ppc_J = Nothing
			_UrlWebhook_Ppc_J = Nothing
			_CorFundoCobImpressa_Ppc_J = Nothing
			_CorFonteCobImpressa_Ppc_J = Nothing
			_LogoBase64_Ppc_J = Nothing
			_YourClientId_Ppc_J = Nothing
			_YourClientSecret_Ppc_J = Nothing
			_Ambiente_Ppc_J = Nothing
			_Banco_Ppc_J = Nothing
			_Conta_Ppc_J = Nothing
			_Chave_Ppc_J = Nothing
			_NumPadraoEmail_Ppc_J = Nothing
			_CertificadoDigitalP12_Ppc_J = Nothing
			_DataCriacaoCert_Ppc_J = Nothing
			_TokenCertificado_Ppc_J = Nothing
			_UsrCadCertificado_Ppc_J = Nothing
			_DiasExpiracaoPix_Ppc_J = Nothing
			_DataAtualizacaoCert_Ppc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition stored under the source column, creating it with the given
		''' operand only if that key is absent. An existing condition keeps its original operand,
		''' and the Operand argument is then ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim sourceColumn As String
			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare column name; @Num_Ppc becomes
				' Num_Ppc. TearOffJoinParameter uses the same key, so both paths return one shared
				' condition.
				sourceColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias: alias P with
				' @Num_Ppc gives [P].[Num_Ppc].
				sourceColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			Dim condition As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(sourceColumn) Then
				condition = _joinparameter.JoinConditions(sourceColumn)
			Else
				' Built with an empty third argument and Nothing for the last two. The tear-off
				' conditions instead pass the table name PixParametroCob as the final argument.
				condition = New JoinCondition(sourceColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

		''' <summary>
		''' The first read goes through TearOff and caches the condition in this wrapper.
		''' ClearJoinConditions resets these caches along with the JoinParameter's conditions.
		''' </summary>
		Public ReadOnly Property Empresa_Ppc() As JoinCondition
			Get
				If Me._Empresa_Ppc_J Is Nothing Then
					Me._Empresa_Ppc_J = TearOff.Empresa_Ppc
				End If
				Return Me._Empresa_Ppc_J
			End Get
		End Property

		Public ReadOnly Property Num_Ppc() As JoinCondition
			Get
				If Me._Num_Ppc_J Is Nothing Then
					Me._Num_Ppc_J = TearOff.Num_Ppc
				End If
				Return Me._Num_Ppc_J
			End Get
		End Property

		Public ReadOnly Property UrlWebhook_Ppc() As JoinCondition
			Get
				If Me._UrlWebhook_Ppc_J Is Nothing Then
					Me._UrlWebhook_Ppc_J = TearOff.UrlWebhook_Ppc
				End If
				Return Me._UrlWebhook_Ppc_J
			End Get
		End Property

		Public ReadOnly Property CorFundoCobImpressa_Ppc() As JoinCondition
			Get
				If Me._CorFundoCobImpressa_Ppc_J Is Nothing Then
					Me._CorFundoCobImpressa_Ppc_J = TearOff.CorFundoCobImpressa_Ppc
				End If
				Return Me._CorFundoCobImpressa_Ppc_J
			End Get
		End Property

		Public ReadOnly Property CorFonteCobImpressa_Ppc() As JoinCondition
			Get
				If Me._CorFonteCobImpressa_Ppc_J Is Nothing Then
					Me._CorFonteCobImpressa_Ppc_J = TearOff.CorFonteCobImpressa_Ppc
				End If
				Return Me._CorFonteCobImpressa_Ppc_J
			End Get
		End Property

		Public ReadOnly Property LogoBase64_Ppc() As JoinCondition
			Get
				If Me._LogoBase64_Ppc_J Is Nothing Then
					Me._LogoBase64_Ppc_J = TearOff.LogoBase64_Ppc
				End If
				Return Me._LogoBase64_Ppc_J
			End Get
		End Property

		Public ReadOnly Property YourClientId_Ppc() As JoinCondition
			Get
				If Me._YourClientId_Ppc_J Is Nothing Then
					Me._YourClientId_Ppc_J = TearOff.YourClientId_Ppc
				End If
				Return Me._YourClientId_Ppc_J
			End Get
		End Property

		Public ReadOnly Property YourClientSecret_Ppc() As JoinCondition
			Get
				If Me._YourClientSecret_Ppc_J Is Nothing Then
					Me._YourClientSecret_Ppc_J = TearOff.YourClientSecret_Ppc
				End If
				Return Me._YourClientSecret_Ppc_J
			End Get
		End Property

		Public ReadOnly Property Ambiente_Ppc() As JoinCondition
			Get
				If Me._Ambiente_Ppc_J Is Nothing Then
					Me._Ambiente_Ppc_J = TearOff.Ambiente_Ppc
				End If
				Return Me._Ambiente_Ppc_J
			End Get
		End Property

		Public ReadOnly Property Banco_Ppc() As JoinCondition
			Get
				If Me._Banco_Ppc_J Is Nothing Then
					Me._Banco_Ppc_J = TearOff.Banco_Ppc
				End If
				Return Me._Banco_Ppc_J
			End Get
		End Property

		Public ReadOnly Property Conta_Ppc() As JoinCondition
			Get
				If Me._Conta_Ppc_J Is Nothing Then
					Me._Conta_Ppc_J = TearOff.Conta_Ppc
				End If
				Return Me._Conta_Ppc_J
			End Get
		End Property

		Public ReadOnly Property Chave_Ppc() As JoinCondition
			Get
				If Me._Chave_Ppc_J Is Nothing Then
					Me._Chave_Ppc_J = TearOff.Chave_Ppc
				End If
				Return Me._Chave_Ppc_J
			End Get
		End Property

		Public ReadOnly Property NumPadraoEmail_Ppc() As JoinCondition
			Get
				If Me._NumPadraoEmail_Ppc_J Is Nothing Then
					Me._NumPadraoEmail_Ppc_J = TearOff.NumPadraoEmail_Ppc
				End If
				Return Me._NumPadraoEmail_Ppc_J
			End Get
		End Property

		Public ReadOnly Property CertificadoDigitalP12_Ppc() As JoinCondition
			Get
				If Me._CertificadoDigitalP12_Ppc_J Is Nothing Then
					Me._CertificadoDigitalP12_Ppc_J = TearOff.CertificadoDigitalP12_Ppc
				End If
				Return Me._CertificadoDigitalP12_Ppc_J
			End Get
		End Property

		Public ReadOnly Property DataCriacaoCert_Ppc() As JoinCondition
			Get
				If Me._DataCriacaoCert_Ppc_J Is Nothing Then
					Me._DataCriacaoCert_Ppc_J = TearOff.DataCriacaoCert_Ppc
				End If
				Return Me._DataCriacaoCert_Ppc_J
			End Get
		End Property

		Public ReadOnly Property TokenCertificado_Ppc() As JoinCondition
			Get
				If Me._TokenCertificado_Ppc_J Is Nothing Then
					Me._TokenCertificado_Ppc_J = TearOff.TokenCertificado_Ppc
				End If
				Return Me._TokenCertificado_Ppc_J
			End Get
		End Property

		Public ReadOnly Property UsrCadCertificado_Ppc() As JoinCondition
			Get
				If Me._UsrCadCertificado_Ppc_J Is Nothing Then
					Me._UsrCadCertificado_Ppc_J = TearOff.UsrCadCertificado_Ppc
				End If
				Return Me._UsrCadCertificado_Ppc_J
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoPix_Ppc() As JoinCondition
			Get
				If Me._DiasExpiracaoPix_Ppc_J Is Nothing Then
					Me._DiasExpiracaoPix_Ppc_J = TearOff.DiasExpiracaoPix_Ppc
				End If
				Return Me._DiasExpiracaoPix_Ppc_J
			End Get
		End Property

		Public ReadOnly Property DataAtualizacaoCert_Ppc() As JoinCondition
			Get
				If Me._DataAtualizacaoCert_Ppc_J Is Nothing Then
					Me._DataAtualizacaoCert_Ppc_J = TearOff.DataAtualizacaoCert_Ppc
				End If
				Return Me._DataAtualizacaoCert_Ppc_J
			End Get
		End Property


		''' <summary>
		''' Created once per JoinClause around the same JoinParameter, so every tear-off property
		''' works on that parameter's JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					' Receives the JoinParameter itself rather than this wrapper, so conditions it
					' adds land directly in that parameter.
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return Me._tearOff
			End Get
		End Property

		''' <summary>
		''' Per-column caches for this wrapper only; each stays Nothing until its property is first
		''' read.
		''' </summary>
		Private _Empresa_Ppc_J As JoinCondition = Nothing
		Private _Num_Ppc_J As JoinCondition = Nothing
		Private _UrlWebhook_Ppc_J As JoinCondition = Nothing
		Private _CorFundoCobImpressa_Ppc_J As JoinCondition = Nothing
		Private _CorFonteCobImpressa_Ppc_J As JoinCondition = Nothing
		Private _LogoBase64_Ppc_J As JoinCondition = Nothing
		Private _YourClientId_Ppc_J As JoinCondition = Nothing
		Private _YourClientSecret_Ppc_J As JoinCondition = Nothing
		Private _Ambiente_Ppc_J As JoinCondition = Nothing
		Private _Banco_Ppc_J As JoinCondition = Nothing
		Private _Conta_Ppc_J As JoinCondition = Nothing
		Private _Chave_Ppc_J As JoinCondition = Nothing
		Private _NumPadraoEmail_Ppc_J As JoinCondition = Nothing
		Private _CertificadoDigitalP12_Ppc_J As JoinCondition = Nothing
		Private _DataCriacaoCert_Ppc_J As JoinCondition = Nothing
		Private _TokenCertificado_Ppc_J As JoinCondition = Nothing
		Private _UsrCadCertificado_Ppc_J As JoinCondition = Nothing
		Private _DiasExpiracaoPix_Ppc_J As JoinCondition = Nothing
		Private _DataAtualizacaoCert_Ppc_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Each property returns the condition already stored under the column name. If none
		''' exists, it creates one with Operand.Equal, the column's ADO parameter and the table
		''' name, and adds it. Unlike the where and aggregate tear-offs, reading twice adds no
		''' duplicate.
		''' </summary>
		<ComVisible(False)>Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_Ppc() As JoinCondition
				Get
					' The dictionary key is the literal column name, so it must stay identical to
					' ColumnNames.Empresa_Ppc and to the key AddJoinCondition derives from the
					' parameter name.
					If _clause.JoinConditions.ContainsKey("Empresa_Ppc") Then
						Return _clause.JoinConditions("Empresa_Ppc")
					Else
						' The last argument is the same table name the constructor assigns to
						' QuerySource.
						Dim condition As JoinCondition = New JoinCondition("Empresa_Ppc", _PixParametroCob.Parameters.Empresa_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property Num_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Num_Ppc") Then
						Return _clause.JoinConditions("Num_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("Num_Ppc", _PixParametroCob.Parameters.Num_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property UrlWebhook_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UrlWebhook_Ppc") Then
						Return _clause.JoinConditions("UrlWebhook_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("UrlWebhook_Ppc", _PixParametroCob.Parameters.UrlWebhook_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property CorFundoCobImpressa_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CorFundoCobImpressa_Ppc") Then
						Return _clause.JoinConditions("CorFundoCobImpressa_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("CorFundoCobImpressa_Ppc", _PixParametroCob.Parameters.CorFundoCobImpressa_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property CorFonteCobImpressa_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CorFonteCobImpressa_Ppc") Then
						Return _clause.JoinConditions("CorFonteCobImpressa_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("CorFonteCobImpressa_Ppc", _PixParametroCob.Parameters.CorFonteCobImpressa_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property LogoBase64_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("LogoBase64_Ppc") Then
						Return _clause.JoinConditions("LogoBase64_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("LogoBase64_Ppc", _PixParametroCob.Parameters.LogoBase64_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property YourClientId_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("YourClientId_Ppc") Then
						Return _clause.JoinConditions("YourClientId_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("YourClientId_Ppc", _PixParametroCob.Parameters.YourClientId_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property YourClientSecret_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("YourClientSecret_Ppc") Then
						Return _clause.JoinConditions("YourClientSecret_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("YourClientSecret_Ppc", _PixParametroCob.Parameters.YourClientSecret_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property Ambiente_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Ambiente_Ppc") Then
						Return _clause.JoinConditions("Ambiente_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("Ambiente_Ppc", _PixParametroCob.Parameters.Ambiente_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property Banco_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Banco_Ppc") Then
						Return _clause.JoinConditions("Banco_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("Banco_Ppc", _PixParametroCob.Parameters.Banco_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property Conta_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Conta_Ppc") Then
						Return _clause.JoinConditions("Conta_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("Conta_Ppc", _PixParametroCob.Parameters.Conta_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property Chave_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Chave_Ppc") Then
						Return _clause.JoinConditions("Chave_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("Chave_Ppc", _PixParametroCob.Parameters.Chave_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property NumPadraoEmail_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumPadraoEmail_Ppc") Then
						Return _clause.JoinConditions("NumPadraoEmail_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("NumPadraoEmail_Ppc", _PixParametroCob.Parameters.NumPadraoEmail_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property CertificadoDigitalP12_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CertificadoDigitalP12_Ppc") Then
						Return _clause.JoinConditions("CertificadoDigitalP12_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("CertificadoDigitalP12_Ppc", _PixParametroCob.Parameters.CertificadoDigitalP12_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property DataCriacaoCert_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataCriacaoCert_Ppc") Then
						Return _clause.JoinConditions("DataCriacaoCert_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("DataCriacaoCert_Ppc", _PixParametroCob.Parameters.DataCriacaoCert_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property TokenCertificado_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TokenCertificado_Ppc") Then
						Return _clause.JoinConditions("TokenCertificado_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("TokenCertificado_Ppc", _PixParametroCob.Parameters.TokenCertificado_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property UsrCadCertificado_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrCadCertificado_Ppc") Then
						Return _clause.JoinConditions("UsrCadCertificado_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("UsrCadCertificado_Ppc", _PixParametroCob.Parameters.UsrCadCertificado_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoPix_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DiasExpiracaoPix_Ppc") Then
						Return _clause.JoinConditions("DiasExpiracaoPix_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("DiasExpiracaoPix_Ppc", _PixParametroCob.Parameters.DiasExpiracaoPix_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Public ReadOnly Property DataAtualizacaoCert_Ppc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAtualizacaoCert_Ppc") Then
						Return _clause.JoinConditions("DataAtualizacaoCert_Ppc")
					Else
						Dim condition As JoinCondition = New JoinCondition("DataAtualizacaoCert_Ppc", _PixParametroCob.Parameters.DataAtualizacaoCert_Ppc, "", WhereParameter.Operand.Equal, False, Nothing, "PixParametroCob")
						_clause.AddJoinCondition(condition)
						Return condition
					End If

				End Get
			End Property

			Private _clause As JoinParameter
		End Class
	End Class

#Region "Validação"

	''' <summary>
	''' Runs the not-null checks, and any exception is rethrown with Throw, which keeps the original
	''' stack trace for the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		Try
			Me.ValidaDadosNotNull(objPixParametroCobInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Valida dados básicos antes de deletar
	Private Sub ValidaDELETE(ByVal Empresa_Ppc As Short, ByVal Num_Ppc As Int32)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Valida se existe valores Nothing obrigatórios
	Private Sub ValidaDadosNotNull(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		' Collects the names of missing required values, each followed by a comma; with Conta_Ppc
		' missing the text is "Conta_Ppc,".
		Dim strMsgRetorno As String = ""
		Try
			' Conta_Ppc is the only value checked here. Other columns may be Nothing, and AddNew
			' copies them according to the Info's IsColumnNull.
			If objPixParametroCobInfo.Conta_Ppc Is Nothing Then
				strMsgRetorno = strMsgRetorno + "Conta_Ppc,"
			End If

			If strMsgRetorno <> "" Then
				' Raised only when at least one name was collected, with the name list as the
				' second argument and an empty first argument.
				Throw New ExceptionValoresInvalidos("", strMsgRetorno)
			End If
		Catch ex As Exception
			' Rethrows the ExceptionValoresInvalidos, or any other exception, unchanged.
			Throw
		End Try
	End Sub
#End Region

#Region "CRUD"
	''' <summary>
	''' Prepara novo registro para ser inserido ou alterado
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		Try
			' Validation runs before any row is added, so a rejected Info leaves the loaded rows
			' and the cursor untouched.
			Me.ValidaDados(objPixParametroCobInfo)

			' With nothing loaded there is no row to reuse, so a new row is added straight away.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				' Otherwise the cursor moves to a loaded row with the same key, if one exists. A
				' match is then overwritten in place instead of duplicated, and a new row is added
				' only on an EOF result.
				Me.FindByPrimaryKey(objPixParametroCobInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If

			' The two key columns are assigned unconditionally, so a new row always takes the
			' Info's key.
			Me.Empresa_Ppc = objPixParametroCobInfo.Empresa_Ppc

			Me.Num_Ppc = objPixParametroCobInfo.Num_Ppc

			' Optional columns follow one rule: a null in the Info becomes a null in the row, and
			' otherwise the value is copied. An update through AddNew can therefore clear a column
			' as well as set it.
			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().UrlWebhook_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().UrlWebhook_Ppc)
			Else
				Me.UrlWebhook_Ppc = objPixParametroCobInfo.UrlWebhook_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().CorFundoCobImpressa_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().CorFundoCobImpressa_Ppc)
			Else
				Me.CorFundoCobImpressa_Ppc = objPixParametroCobInfo.CorFundoCobImpressa_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().CorFonteCobImpressa_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().CorFonteCobImpressa_Ppc)
			Else
				Me.CorFonteCobImpressa_Ppc = objPixParametroCobInfo.CorFonteCobImpressa_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().LogoBase64_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().LogoBase64_Ppc)
			Else
				Me.LogoBase64_Ppc = objPixParametroCobInfo.LogoBase64_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().YourClientId_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().YourClientId_Ppc)
			Else
				Me.YourClientId_Ppc = objPixParametroCobInfo.YourClientId_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().YourClientSecret_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().YourClientSecret_Ppc)
			Else
				Me.YourClientSecret_Ppc = objPixParametroCobInfo.YourClientSecret_Ppc
			End If

			' Ambiente_Ppc, Banco_Ppc and Conta_Ppc are copied without a null check, so these
			' three are always written from the Info's values. ValidaDados has already checked
			' Conta_Ppc for Nothing.
			Me.Ambiente_Ppc = objPixParametroCobInfo.Ambiente_Ppc

			Me.Banco_Ppc = objPixParametroCobInfo.Banco_Ppc

			Me.Conta_Ppc = objPixParametroCobInfo.Conta_Ppc

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().Chave_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().Chave_Ppc)
			Else
				Me.Chave_Ppc = objPixParametroCobInfo.Chave_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().NumPadraoEmail_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().NumPadraoEmail_Ppc)
			Else
				Me.NumPadraoEmail_Ppc = objPixParametroCobInfo.NumPadraoEmail_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().CertificadoDigitalP12_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().CertificadoDigitalP12_Ppc)
			Else
				Me.CertificadoDigitalP12_Ppc = objPixParametroCobInfo.CertificadoDigitalP12_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().DataCriacaoCert_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().DataCriacaoCert_Ppc)
			Else
				Me.DataCriacaoCert_Ppc = objPixParametroCobInfo.DataCriacaoCert_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().TokenCertificado_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().TokenCertificado_Ppc)
			Else
				Me.TokenCertificado_Ppc = objPixParametroCobInfo.TokenCertificado_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().UsrCadCertificado_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().UsrCadCertificado_Ppc)
			Else
				Me.UsrCadCertificado_Ppc = objPixParametroCobInfo.UsrCadCertificado_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().DiasExpiracaoPix_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().DiasExpiracaoPix_Ppc)
			Else
				Me.DiasExpiracaoPix_Ppc = objPixParametroCobInfo.DiasExpiracaoPix_Ppc
			End If

			If objPixParametroCobInfo.IsColumnNull(objPixParametroCobInfo.ColumnNames().DataAtualizacaoCert_Ppc) Then
				Me.SetColumnNull(objPixParametroCobInfo.ColumnNames().DataAtualizacaoCert_Ppc)
			Else
				Me.DataAtualizacaoCert_Ppc = objPixParametroCobInfo.DataAtualizacaoCert_Ppc
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the Info, then hands it to the base Insert; if validation fails, the base call is
	''' never reached.
	''' </summary>
	Public Sub Insert(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		Try
			Me.ValidaDados(objPixParametroCobInfo)
			MyBase.Insert(objPixParametroCobInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Applies the same validation as Insert before calling the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		Try
			Me.ValidaDados(objPixParametroCobInfo)
			MyBase.Alter(objPixParametroCobInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that carries only the key and delegates to the Info overload, so both Delete
	''' overloads follow one path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_Ppc As Short, ByVal Num_Ppc As Int32)
		Try
			Me.ValidaDELETE(Empresa_Ppc, Num_Ppc)
			' A new Info is created on each call, and only its two key properties are set.
			Dim pk As PixParametroCobInfo = New PixParametroCobInfo()

			pk.Empresa_Ppc = Empresa_Ppc
			pk.Num_Ppc = Num_Ppc
			Delete(pk)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes the row by key through the base class, then removes the matching row from the loaded
	''' set, so the entity matches the table without a reload.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPixParametroCobInfo As PixParametroCobInfo)
		Dim entity As PixParametroCob = New PixParametroCob()
		Try
			Me.ValidaDELETE(objPixParametroCobInfo.Empresa_Ppc, objPixParametroCobInfo.Num_Ppc)

			' The base Delete runs first; if it throws, the loaded set is left as it was.
			MyBase.Delete(objPixParametroCobInfo)

			' With nothing loaded there is no local copy to remove.
			If Me.RowCount = 0 Then
				Exit Sub
			End If

			' The position and filter are stored before FindByPrimaryKey moves the cursor and are
			' restored afterwards, so on the normal path the caller keeps the current row and
			' filter.
			Me.ArmazenarPosicaoEFiltro()

			Dim pk As PixParametroCobInfo = New PixParametroCobInfo()

			pk.Empresa_Ppc = objPixParametroCobInfo.Empresa_Ppc
			pk.Num_Ppc = objPixParametroCobInfo.Num_Ppc

			' A fresh Info holding only the key is passed, so the search uses nothing else from
			' the caller's object.
			FindByPrimaryKey(pk)

			If Not Me.DefaultView.EOF Then
				' Only the current row, the one found by key, is removed from the view.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

				' AcceptChanges is then applied to that same row alone, not to the whole set.
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			' Puts back the position and filter saved before the search.
			Me.RestaurarPosicaoFiltro()

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new PixParametroCobInfo, the reverse direction of AddNew.
	''' </summary>
	Public Function GetInfoData() As PixParametroCobInfo
		Dim objPixParametroCobInfo As New PixParametroCobInfo()
		' This test is false when EOF or BOF is true, that is, when there is no current row, and
		' then a fresh Info with default values is returned. That includes a cursor moved past
		' the last row of a non-empty set.
		If Not (Me.DefaultView().EOF) AndAlso Not (Me.DefaultView().BOF) Then

			' The key columns are copied without a null check.
			objPixParametroCobInfo.Empresa_Ppc = Me.Empresa_Ppc

			objPixParametroCobInfo.Num_Ppc = Me.Num_Ppc

			' A null column is skipped, so the Info keeps whatever value it had when it was
			' constructed.
			If Not MyBase.IsColumnNull(ColumnNames.UrlWebhook_Ppc) Then
				objPixParametroCobInfo.UrlWebhook_Ppc = Me.UrlWebhook_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CorFundoCobImpressa_Ppc) Then
				objPixParametroCobInfo.CorFundoCobImpressa_Ppc = Me.CorFundoCobImpressa_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CorFonteCobImpressa_Ppc) Then
				objPixParametroCobInfo.CorFonteCobImpressa_Ppc = Me.CorFonteCobImpressa_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.LogoBase64_Ppc) Then
				objPixParametroCobInfo.LogoBase64_Ppc = Me.LogoBase64_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.YourClientId_Ppc) Then
				objPixParametroCobInfo.YourClientId_Ppc = Me.YourClientId_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.YourClientSecret_Ppc) Then
				objPixParametroCobInfo.YourClientSecret_Ppc = Me.YourClientSecret_Ppc
			End If

			' The same three columns that AddNew writes unconditionally are read here without a
			' null check.
			objPixParametroCobInfo.Ambiente_Ppc = Me.Ambiente_Ppc

			objPixParametroCobInfo.Banco_Ppc = Me.Banco_Ppc

			' Conta_Ppc is read through GetString even when the column is null, so the value
			' copied in that case is whatever that base helper returns.
			objPixParametroCobInfo.Conta_Ppc = Me.Conta_Ppc

			If Not MyBase.IsColumnNull(ColumnNames.Chave_Ppc) Then
				objPixParametroCobInfo.Chave_Ppc = Me.Chave_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.NumPadraoEmail_Ppc) Then
				objPixParametroCobInfo.NumPadraoEmail_Ppc = Me.NumPadraoEmail_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CertificadoDigitalP12_Ppc) Then
				objPixParametroCobInfo.CertificadoDigitalP12_Ppc = Me.CertificadoDigitalP12_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.DataCriacaoCert_Ppc) Then
				objPixParametroCobInfo.DataCriacaoCert_Ppc = Me.DataCriacaoCert_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.TokenCertificado_Ppc) Then
				objPixParametroCobInfo.TokenCertificado_Ppc = Me.TokenCertificado_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.UsrCadCertificado_Ppc) Then
				objPixParametroCobInfo.UsrCadCertificado_Ppc = Me.UsrCadCertificado_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.DiasExpiracaoPix_Ppc) Then
				objPixParametroCobInfo.DiasExpiracaoPix_Ppc = Me.DiasExpiracaoPix_Ppc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.DataAtualizacaoCert_Ppc) Then
				objPixParametroCobInfo.DataAtualizacaoCert_Ppc = Me.DataAtualizacaoCert_Ppc
			End If

		End If
		' The Info is always returned, whether or not there was a current row to copy from.
		Return (objPixParametroCobInfo)
	End Function
#End Region

End Class
