' Maps rows of the ContratoVendaHist table onto an entity built on SqlClientEntity. The
' constructor fixes the query source, and the two load methods fill the base entity by running SQL
' text. Each typed property passes the shared fields holder and the column name to GetField, then
' converts the value through the base class's typed getters and setters. The s_ properties add a
' string view over some of those columns. In that view an empty string stands for a database null,
' and non-empty text is converted and written back through the matching typed property.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ContratoVendaHist
	Inherits SqlClientEntity

	''' <summary>
	''' Per-instance holder handed to GetField together with each column name, so every property
	''' resolves its column through this same object.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Where, aggregate and join state all begin as Nothing for each new instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Both load methods read from this table name. LoadByPrimaryKey wraps it in brackets,
		' while LoadAll concatenates it bare.
		Me.QuerySource = "ContratoVendaHist"
	End Sub

	''' <summary>
	''' Only delegates to the base. Because it is Overrides and not NotOverridable, subclasses can
	''' still override row creation.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Runs an unfiltered SELECT as plain command text with parms left as Nothing, so no parameters
	''' are bound. The Boolean comes straight from the base LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The four arguments together identify one history row. They go into parms in the order
	''' Empresa, Obra, NumContrato, NumHist, which differs from the argument order. That single
	''' dictionary supplies both the parameter declarations and the values LoadFromSql binds.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_conv As Int16, ByVal NumContrato_conv As Int32, ByVal NumHist_conv As Int32, ByVal Obra_conv As String) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim sqlWhereStr As String = ""
		parms.Add(_ContratoVendaHist.Parameters.Empresa_conv, Empresa_conv)
		parms.Add(_ContratoVendaHist.Parameters.Obra_conv, Obra_conv)
		parms.Add(_ContratoVendaHist.Parameters.NumContrato_conv, NumContrato_conv)
		parms.Add(_ContratoVendaHist.Parameters.NumHist_conv, NumHist_conv)

		' The command text starts with the declarations generated from parms, so they come before
		' the SELECT that uses them.
		Dim sqlStr As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' sqlWhereStr is still empty at this point, so this text ends with "WHERE ". The key
		' condition is only joined on in the LoadFromSql call two lines down. The assignment below
		' must therefore stay before that call, or the query ends in a bare WHERE.
		sqlStr = sqlStr & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhereStr
		' The key condition is taken from the base class rather than being built here from the
		' parameter names added above.
		sqlWhereStr = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlStr & sqlWhereStr, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' A Static local in an instance method lives for the life of that instance. The first call
	''' creates the ContratoVendaHistColumnNames object, and every later call on the same instance
	''' returns that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As ContratoVendaHistColumnNames
		Static colNames As ContratoVendaHistColumnNames
		If colNames Is Nothing Then
			colNames = New ContratoVendaHistColumnNames()
		End If
		Return colNames
	End Function

#Region "Properties"

	''' <summary>
	''' Empresa_conv, Obra_conv, NumContrato_conv and NumHist_conv are the key columns
	''' LoadByPrimaryKey filters on. As Int16, this one only holds -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_conv() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_conv, "Empresa_conv"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_conv, "Empresa_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Reads and writes go through GetString and SetString on the field resolved for "Obra_conv".
	''' The same pattern repeats for every String column below.
	''' </summary>
	Public Overridable Property Obra_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_conv, "Obra_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_conv, "Obra_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 columns such as this use GetInteger and SetInteger, with the same GetField lookup as
	''' the other properties.
	''' </summary>
	Public Overridable Property NumContrato_conv() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumContrato_conv, "NumContrato_conv"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumContrato_conv, "NumContrato_conv"), Value)
		End Set
	End Property

	Public Overridable Property NumHist_conv() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_conv, "NumHist_conv"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumHist_conv, "NumHist_conv"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_conv, "UsrCad_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_conv, "UsrCad_conv"), Value)
		End Set
	End Property

	Public Overridable Property CodCli_conv() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodCli_conv, "CodCli_conv"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodCli_conv, "CodCli_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' The typed DateTime properties perform no null test of their own. Only the s_ string versions
	''' check IsColumnNull before reading.
	''' </summary>
	Public Overridable Property DataCad_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_conv, "DataCad_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_conv, "DataCad_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_conv, "DataInicio_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_conv, "DataInicio_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataFim_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_conv, "DataFim_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_conv, "DataFim_conv"), Value)
		End Set
	End Property

	Public Overridable Property CodTipoCon_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTipoCon_conv, "CodTipoCon_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodTipoCon_conv, "CodTipoCon_conv"), Value)
		End Set
	End Property

	Public Overridable Property CodTipoEst_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTipoEst_conv, "CodTipoEst_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodTipoEst_conv, "CodTipoEst_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed columns such as Anexos_conv, Status_conv and Situacao_conv are limited to 0–255
	''' on the .NET side.
	''' </summary>
	Public Overridable Property Anexos_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_conv, "Anexos_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_conv, "Anexos_conv"), Value)
		End Set
	End Property

	Public Overridable Property Status_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_conv, "Status_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Status_conv, "Status_conv"), Value)
		End Set
	End Property

	Public Overridable Property Objeto_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Objeto_conv, "Objeto_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Objeto_conv, "Objeto_conv"), Value)
		End Set
	End Property

	Public Overridable Property Obs_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_conv, "Obs_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obs_conv, "Obs_conv"), Value)
		End Set
	End Property

	Public Overridable Property EnderEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EnderEntrega_conv, "EnderEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EnderEntrega_conv, "EnderEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property SetorEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SetorEntrega_conv, "SetorEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.SetorEntrega_conv, "SetorEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property CidadeEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CidadeEntrega_conv, "CidadeEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CidadeEntrega_conv, "CidadeEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property UfEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UfEntrega_conv, "UfEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UfEntrega_conv, "UfEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property CepEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CepEntrega_conv, "CepEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CepEntrega_conv, "CepEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property ReferEntrega_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ReferEntrega_conv, "ReferEntrega_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ReferEntrega_conv, "ReferEntrega_conv"), Value)
		End Set
	End Property

	Public Overridable Property Situacao_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Situacao_conv, "Situacao_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Situacao_conv, "Situacao_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataAssinatura_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAssinatura_conv, "DataAssinatura_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAssinatura_conv, "DataAssinatura_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataVencimento_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencimento_conv, "DataVencimento_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataVencimento_conv, "DataVencimento_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataIniObra_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniObra_conv, "DataIniObra_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataIniObra_conv, "DataIniObra_conv"), Value)
		End Set
	End Property

	Public Overridable Property DataPrestConta_conv() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrestConta_conv, "DataPrestConta_conv"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrestConta_conv, "DataPrestConta_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 like Empresa_conv, so a prolongation value outside -32768 to 32767 cannot be assigned
	''' here.
	''' </summary>
	Public Overridable Property PrazoProrrog_conv() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.PrazoProrrog_conv, "PrazoProrrog_conv"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.PrazoProrrog_conv, "PrazoProrrog_conv"), Value)
		End Set
	End Property

	Public Overridable Property NumCm_conv() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCm_conv, "NumCm_conv"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCm_conv, "NumCm_conv"), Value)
		End Set
	End Property

	Public Overridable Property NumContrOrgao_conv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumContrOrgao_conv, "NumContrOrgao_conv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumContrOrgao_conv, "NumContrOrgao_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' The column name is passed with a capital C, "CodPesProp_Conv", exactly as the property is
	''' spelled.
	''' </summary>
	Public Overridable Property CodPesProp_Conv() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesProp_Conv, "CodPesProp_Conv"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPesProp_Conv, "CodPesProp_Conv"), Value)
		End Set
	End Property

	Public Overridable Property StatusPrestConta_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusPrestConta_conv, "StatusPrestConta_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.StatusPrestConta_conv, "StatusPrestConta_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBoolean and SetBoolean. OcultarCustasAdm_conv below follows the same
	''' pattern.
	''' </summary>
	Public Overridable Property AdmCarteira_conv() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AdmCarteira_conv, "AdmCarteira_conv"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.AdmCarteira_conv, "AdmCarteira_conv"), Value)
		End Set
	End Property

	Public Overridable Property OcultarCustasAdm_conv() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.OcultarCustasAdm_conv, "OcultarCustasAdm_conv"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.OcultarCustasAdm_conv, "OcultarCustasAdm_conv"), Value)
		End Set
	End Property

	''' <summary>
	''' Another Byte column, handled with GetByte and SetByte like the others.
	''' </summary>
	Public Overridable Property UtilizarCodServicoFiscal_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.UtilizarCodServicoFiscal_conv, "UtilizarCodServicoFiscal_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.UtilizarCodServicoFiscal_conv, "UtilizarCodServicoFiscal_conv"), Value)
		End Set
	End Property

	Public Overridable Property MunicipioPorAcomp_conv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.MunicipioPorAcomp_conv, "MunicipioPorAcomp_conv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.MunicipioPorAcomp_conv, "MunicipioPorAcomp_conv"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of a typed column. When the column is null the getter returns String.Empty,
	''' otherwise it formats the stored Int16 via GetShortAsString. Testing IsColumnNull first keeps
	''' a null away from the typed read.
	''' </summary>
	Public Overridable Property s_Empresa_conv() As String
		Get
			If MyBase.IsColumnNull("Empresa_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_conv, "Empresa_conv"))
			End If
		End Get
		Set
			' Visual Basic's = on strings treats Nothing as equal to String.Empty. Assigning
			' either one therefore sets the column to null instead of converting it.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_conv")
			Else
				' The text is converted by SetShortAsString and stored through Me.Empresa_conv
				' rather than SetShort directly. An override of the typed property therefore also
				' sees string assignments.
				Me.Empresa_conv = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a String column the round trip is text to text. Even so, "" is never stored: it becomes
	''' a null, and a null reads back as "".
	''' </summary>
	Public Overridable Property s_Obra_conv() As String
		Get
			If MyBase.IsColumnNull("Obra_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_conv, "Obra_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_conv")
			Else
				Me.Obra_conv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "42" converts through SetIntegerAsString and stores it via
	''' NumContrato_conv, and reading it back formats the Int32 with GetIntegerAsString. Assigning
	''' "" nulls the column, after which the getter returns "".
	''' </summary>
	Public Overridable Property s_NumContrato_conv() As String
		Get
			If MyBase.IsColumnNull("NumContrato_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContrato_conv, "NumContrato_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumContrato_conv")
			Else
				Me.NumContrato_conv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumHist_conv() As String
		Get
			If MyBase.IsColumnNull("NumHist_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_conv, "NumHist_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumHist_conv")
			Else
				Me.NumHist_conv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null-for-empty rule as the other s_ properties, applied to the UsrCad_conv string
	''' column.
	''' </summary>
	Public Overridable Property s_UsrCad_conv() As String
		Get
			If MyBase.IsColumnNull("UsrCad_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_conv, "UsrCad_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_conv")
			Else
				Me.UsrCad_conv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCli_conv() As String
		Get
			If MyBase.IsColumnNull("CodCli_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCli_conv, "CodCli_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodCli_conv")
			Else
				Me.CodCli_conv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates round-trip through GetDateTimeAsString and SetDateTimeAsString, so the text format
	''' accepted here is whatever those base helpers use. An empty string nulls the column, never
	''' storing a default date.
	''' </summary>
	Public Overridable Property s_DataCad_conv() As String
		Get
			If MyBase.IsColumnNull("DataCad_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_conv, "DataCad_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_conv")
			Else
				Me.DataCad_conv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the s_DataCad_conv pattern for DataInicio_conv.
	''' </summary>
	Public Overridable Property s_DataInicio_conv() As String
		Get
			If MyBase.IsColumnNull("DataInicio_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_conv, "DataInicio_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataInicio_conv")
			Else
				Me.DataInicio_conv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_conv() As String
		Get
			If MyBase.IsColumnNull("DataFim_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_conv, "DataFim_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataFim_conv")
			Else
				Me.DataFim_conv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The last string view. Like the others, it tests nullness by column name with IsColumnNull
	''' before resolving the field through GetField.
	''' </summary>
	Public Overridable Property s_CodTipoCon_conv() As String
		Get
			If MyBase.IsColumnNull("CodTipoCon_conv") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTipoCon_conv, "CodTipoCon_conv"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTipoCon_conv")
			Else
				Me.CodTipoCon_conv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

End Class
