' Maps the AditivoContrato table onto an ADODB-style entity. Typed properties read and write
' columns of the base recordset's current row, and the string-typed s_ variants turn an empty
' string into a database NULL. The Parameters class supplies one ADODB parameter per column. Those
' parameters feed the key load, the insert, update and delete commands, and the Where, Aggregate
' and Joins builders, which attach lazily to MyBase.Query. The methods that take an
' AditivoContratoInfo validate required fields, delegate to the base entity and keep the loaded
' rows in step. SQL built on the key uses the order Contrato_Aditivo, Empresa_Aditivo,
' Num_Aditivo.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work through a derived class such as the AditivoContrato
''' created in Delete. The Overridable members let that class replace the column accessors and the
''' key load.
''' </summary>
Public MustInherit Class _AditivoContrato
	Inherits SqlClientEntity

    Public Sub New() 
        ' QuerySource supplies the table name for LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where parameter, so changing it retargets all of them. The join
        ' tear-off conditions below carry the literal name AditivoContrato instead.
        Me.QuerySource = "AditivoContrato"
    End Sub

	''' <summary>
	''' Forwards to the base row creation. The Overloads AddNew that takes an AditivoContratoInfo
	''' shares this name and calls MyBase.AddNew directly.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No parameters are passed, so LoadFromSql receives Nothing and the statement selects
		' every row of the table with no filter. The Boolean returned is whatever LoadFromSql
		' reports.
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows matching the composite key. The dictionary is filled in the order Contrato,
	''' Empresa, Num, which is the order GetPrimaryKeyFields lists and GetDeleteCommand appends.
	''' Keep these orders together when the key changes.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Contrato_Aditivo As Integer, Empresa_Aditivo As Short, Num_Aditivo As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		' Keys are the Parameter objects returned by the Parameters class and values are the
		' matching arguments. Empresa_Aditivo arrives as a Short to fit its SmallInt parameter.
		parametros.Add(_AditivoContrato.Parameters.Contrato_Aditivo, Contrato_Aditivo)
		parametros.Add(_AditivoContrato.Parameters.Empresa_Aditivo, Empresa_Aditivo)
		parametros.Add(_AditivoContrato.Parameters.Num_Aditivo, Num_Aditivo)

		' Cria instrução SQL dinamicamente
		Dim sql As String = [UAUADODBUtil].CriaDeclaracaoParametros(parametros)
		' sqlWhere is still empty here, so this line ends with "WHERE ". The key condition is
		' attached only in the LoadFromSql call, after GetWherePrimaryKey has filled sqlWhere.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " & sqlWhere

		sqlWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + sqlWhere, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' One MyFields instance per entity holds the Field slots. Every typed property passes its slot
	''' to GetField together with the column name. Each slot starts as Nothing.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Holds one Field per column, the same twelve columns listed in ColumnNames, in the same
	''' order.
	''' </summary>
	Private Class MyFields
    Public Property Empresa_Aditivo As Field
    Public Property Contrato_Aditivo As Field
    Public Property Num_Aditivo As Field
    Public Property Obs_Aditivo As Field
    Public Property Status_Aditivo As Field
    Public Property UsrAlt_Aditivo As Field
    Public Property DataAlt_Aditivo As Field
    Public Property UsrAprovou_Aditivo As Field
    Public Property DataAprovou_Aditivo As Field
    Public Property Anexos_Aditivo As Field
    Public Property ValorContrato_Aditivo As Field
    Public Property DataCad_Aditivo As Field
	End Class

	''' <summary>
	''' Reads and writes Empresa_Aditivo on the current row through GetShort and SetShort, matching
	''' the SmallInt parameter. The typed properties below follow the same pattern, each with the
	''' getter and setter pair for its column type. s_Empresa_Aditivo checks IsColumnNull before
	''' reading, which this property does not do.
	''' </summary>
	Public Overridable Property Empresa_Aditivo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_Aditivo, ColumnNames.Empresa_Aditivo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_Aditivo, ColumnNames.Empresa_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Part of the composite key with Empresa_Aditivo and Num_Aditivo. The Integer type here
	''' matches the Int parameter built for this column.
	''' </summary>
	Public Overridable Property Contrato_Aditivo As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_Aditivo, ColumnNames.Contrato_Aditivo))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_Aditivo, ColumnNames.Contrato_Aditivo), Value)
		End Set
	End Property

	Public Overridable Property Num_Aditivo As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Aditivo, ColumnNames.Num_Aditivo))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Aditivo, ColumnNames.Num_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Backs an NText column. AddNew and GetInfoData treat it as nullable and route a NULL through
	''' SetColumnNull and IsColumnNull rather than through this property.
	''' </summary>
	Public Overridable Property Obs_Aditivo As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_Aditivo, ColumnNames.Obs_Aditivo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obs_Aditivo, ColumnNames.Obs_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so values stay within 0 to 255. AddNew and GetInfoData
	''' copy Status_Aditivo without any NULL check, unlike the nullable columns.
	''' </summary>
	Public Overridable Property Status_Aditivo As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Aditivo, ColumnNames.Status_Aditivo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Status_Aditivo, ColumnNames.Status_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar column of size 8. ValidaDadosNotNull rejects an info whose UsrAlt_Aditivo is
	''' Nothing, so the Info-based AddNew, Insert and Alter never pass Nothing here.
	''' </summary>
	Public Overridable Property UsrAlt_Aditivo As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_Aditivo, ColumnNames.UsrAlt_Aditivo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_Aditivo, ColumnNames.UsrAlt_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable date column. GetInfoData reads it only after IsColumnNull reports a value, so a
	''' NULL never goes through GetDateTime there.
	''' </summary>
	Public Overridable Property DataAlt_Aditivo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_Aditivo, ColumnNames.DataAlt_Aditivo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_Aditivo, ColumnNames.DataAlt_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable VarChar(8) column. AddNew stores NULL when the info reports it as NULL, and
	''' otherwise copies the text.
	''' </summary>
	Public Overridable Property UsrAprovou_Aditivo As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprovou_Aditivo, ColumnNames.UsrAprovou_Aditivo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAprovou_Aditivo, ColumnNames.UsrAprovou_Aditivo), Value)
		End Set
	End Property

	Public Overridable Property DataAprovou_Aditivo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprovou_Aditivo, ColumnNames.DataAprovou_Aditivo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprovou_Aditivo, ColumnNames.DataAprovou_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable Byte column on a TinyInt parameter. Like the other nullable columns, it is copied
	''' in either direction only when not NULL.
	''' </summary>
	Public Overridable Property Anexos_Aditivo As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Aditivo, ColumnNames.Anexos_Aditivo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Aditivo, ColumnNames.Anexos_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Held as Double. The s_ form converts it through GetDoubleAsString and SetDoubleAsString, and
	''' a NULL in the info is carried over by AddNew as a NULL rather than as zero.
	''' </summary>
	Public Overridable Property ValorContrato_Aditivo As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorContrato_Aditivo, ColumnNames.ValorContrato_Aditivo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorContrato_Aditivo, ColumnNames.ValorContrato_Aditivo), Value)
		End Set
	End Property

	''' <summary>
	''' Required date. ValidaDadosNotNull lists it when the info holds the midnight literal value,
	''' and AddNew and GetInfoData copy it without a NULL check.
	''' </summary>
	Public Overridable Property DataCad_Aditivo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Aditivo, ColumnNames.DataCad_Aditivo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Aditivo, ColumnNames.DataCad_Aditivo), Value)
		End Set
	End Property


	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every read and names the parameter after
	''' its column with an @ prefix. GetInsertCommand and AddJoinCondition strip that @ to recover
	''' the column, so the name must stay exactly @ plus the column name. Size is 0 for fixed-width
	''' types, 8 for the two user VarChar columns, and 1073741823 (2^30 - 1) for the NText column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(FALSE)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Empresa_Aditivo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Contrato_Aditivo", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Num_Aditivo", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Obs_Aditivo", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Status_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Status_Aditivo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@UsrAlt_Aditivo", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@DataAlt_Aditivo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprovou_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@UsrAprovou_Aditivo", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprovou_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@DataAprovou_Aditivo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@Anexos_Aditivo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorContrato_Aditivo As UAUADODB.Parameter
			Get
				' This parameter uses a different overload from the others. It passes
				' UAUADODB.DataTypeEnum.adDouble with 18 and CShort(6) instead of a SqlDbType and
				' a single size.
				Return [UAUADODBUtil].CriaADODBAParameter("@ValorContrato_Aditivo", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Aditivo As UAUADODB.Parameter
			Get
				Return [UAUADODBUtil].CriaADODBAParameter("@DataCad_Aditivo", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
''' <summary>
''' ComClass-marked instance counterpart of the ComVisible(False) ColumnNames constants, returning
''' the same twelve strings. Keep both lists identical when a column is added or renamed.
''' </summary>
<ComClass()> Public Class AditivoContratoColumnNames
	Public ReadOnly Property Empresa_Aditivo As String
		Get
			Return "Empresa_Aditivo"
		End Get
	End Property

	Public ReadOnly Property Contrato_Aditivo As String
		Get
			Return "Contrato_Aditivo"
		End Get
	End Property

	Public ReadOnly Property Num_Aditivo As String
		Get
			Return "Num_Aditivo"
		End Get
	End Property

	Public ReadOnly Property Obs_Aditivo As String
		Get
			Return "Obs_Aditivo"
		End Get
	End Property

	Public ReadOnly Property Status_Aditivo As String
		Get
			Return "Status_Aditivo"
		End Get
	End Property

	Public ReadOnly Property UsrAlt_Aditivo As String
		Get
			Return "UsrAlt_Aditivo"
		End Get
	End Property

	Public ReadOnly Property DataAlt_Aditivo As String
		Get
			Return "DataAlt_Aditivo"
		End Get
	End Property

	Public ReadOnly Property UsrAprovou_Aditivo As String
		Get
			Return "UsrAprovou_Aditivo"
		End Get
	End Property

	Public ReadOnly Property DataAprovou_Aditivo As String
		Get
			Return "DataAprovou_Aditivo"
		End Get
	End Property

	Public ReadOnly Property Anexos_Aditivo As String
		Get
			Return "Anexos_Aditivo"
		End Get
	End Property

	Public ReadOnly Property ValorContrato_Aditivo As String
		Get
			Return "ValorContrato_Aditivo"
		End Get
	End Property

	Public ReadOnly Property DataCad_Aditivo As String
		Get
			Return "DataCad_Aditivo"
		End Get
	End Property
End Class
''' <summary>
''' Cache for ColumnNamesCOM, empty until the first call.
''' </summary>
Private _columnNamesCOM As _AditivoContrato.AditivoContratoColumnNames
''' <summary>
''' The first call creates the AditivoContratoColumnNames instance, and every later call returns
''' that same cached object.
''' </summary>
Public Function ColumnNamesCOM() As _AditivoContrato.AditivoContratoColumnNames
	If _columnNamesCOM Is Nothing Then 
		_columnNamesCOM = new _AditivoContrato.AditivoContratoColumnNames()
	End If
Return _columnNamesCOM
End Function

''' <summary>
''' Compile-time constants used by the typed properties, the IsColumnNull and SetColumnNull calls,
''' and the Where and Aggregate builders. GetInfoData and the join tear-off write the same text as
''' string literals, so a rename must update those as well.
''' </summary>
<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class ColumnNames
		Public Const Empresa_Aditivo As String = "Empresa_Aditivo"
		Public Const Contrato_Aditivo As String = "Contrato_Aditivo"
		Public Const Num_Aditivo As String = "Num_Aditivo"
		Public Const Obs_Aditivo As String = "Obs_Aditivo"
		Public Const Status_Aditivo As String = "Status_Aditivo"
		Public Const UsrAlt_Aditivo As String = "UsrAlt_Aditivo"
		Public Const DataAlt_Aditivo As String = "DataAlt_Aditivo"
		Public Const UsrAprovou_Aditivo As String = "UsrAprovou_Aditivo"
		Public Const DataAprovou_Aditivo As String = "DataAprovou_Aditivo"
		Public Const Anexos_Aditivo As String = "Anexos_Aditivo"
		Public Const ValorContrato_Aditivo As String = "ValorContrato_Aditivo"
		Public Const DataCad_Aditivo As String = "DataCad_Aditivo"
End Class

''' <summary>
''' String view of Empresa_Aditivo: a NULL column reads as an empty string, and assigning an empty
''' string stores NULL. VB's = treats Nothing as equal to String.Empty, so assigning Nothing also
''' stores NULL. Any other text goes through SetShortAsString and then the typed setter, so a
''' conversion error raised there happens before the row changes.
''' </summary>
Public Overridable Property s_Empresa_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_Aditivo, ColumnNames.Empresa_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Aditivo)
			Else
				Me.Empresa_Aditivo = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

        ''' <summary>
        ''' Same NULL mapping with the Integer helpers. For example, "42" is handed to
        ''' SetIntegerAsString and its result is stored through Contrato_Aditivo, while "" clears
        ''' the column to NULL.
        ''' </summary>
        Public Overridable Property s_Contrato_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_Aditivo, ColumnNames.Contrato_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_Aditivo)
			Else
				Me.Contrato_Aditivo = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

        Public Overridable Property s_Num_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Aditivo, ColumnNames.Num_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Aditivo)
			Else
				Me.Num_Aditivo = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

        ''' <summary>
        ''' For a text column this setter always turns an empty string into NULL, and a NULL reads
        ''' back as an empty string, so the two look the same through this property. The typed
        ''' Obs_Aditivo setter does not make that substitution.
        ''' </summary>
        Public Overridable Property s_Obs_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obs_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_Aditivo, ColumnNames.Obs_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obs_Aditivo)
			Else
				Me.Obs_Aditivo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

        Public Overridable Property s_Status_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_Aditivo, ColumnNames.Status_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Status_Aditivo)
			Else
				Me.Status_Aditivo = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

        ''' <summary>
        ''' ValidaDadosNotNull treats UsrAlt_Aditivo as required, but that check applies only to
        ''' Info objects. Assigning an empty string here still writes NULL to the row.
        ''' </summary>
        Public Overridable Property s_UsrAlt_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_Aditivo, ColumnNames.UsrAlt_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_Aditivo)
			Else
				Me.UsrAlt_Aditivo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

       ''' <summary>
       ''' Dates round-trip through GetDateTimeAsString and SetDateTimeAsString, so the accepted and
       ''' produced text format is whatever those base helpers use.
       ''' </summary>
       Public Overridable Property s_DataAlt_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_Aditivo, ColumnNames.DataAlt_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_Aditivo)
			Else
				Me.DataAlt_Aditivo = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

       Public Overridable Property s_UsrAprovou_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprovou_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprovou_Aditivo, ColumnNames.UsrAprovou_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprovou_Aditivo)
			Else
				Me.UsrAprovou_Aditivo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

       Public Overridable Property s_DataAprovou_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprovou_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprovou_Aditivo, ColumnNames.DataAprovou_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAprovou_Aditivo)
			Else
				Me.DataAprovou_Aditivo = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

        ''' <summary>
        ''' Byte column in string form. Text other than "" is converted by SetByteAsString before
        ''' the Byte setter runs, so any failure there leaves the column unchanged.
        ''' </summary>
        Public Overridable Property s_Anexos_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Aditivo, ColumnNames.Anexos_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Aditivo)
			Else
				Me.Anexos_Aditivo = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

        ''' <summary>
        ''' Double column in string form, with the same mapping: "" becomes NULL, and a NULL reads
        ''' back as "".
        ''' </summary>
        Public Overridable Property s_ValorContrato_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorContrato_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorContrato_Aditivo, ColumnNames.ValorContrato_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorContrato_Aditivo)
			Else
				Me.ValorContrato_Aditivo = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

       ''' <summary>
       ''' DataCad_Aditivo is treated as required by ValidaDadosNotNull, yet assigning "" here still
       ''' stores NULL. Only the Info path enforces the requirement.
       ''' </summary>
       Public Overridable Property s_DataCad_Aditivo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Aditivo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Aditivo, ColumnNames.DataCad_Aditivo))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Aditivo)
			Else
				Me.DataCad_Aditivo = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maintains a collection of where clause items for the object.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
	Get
		' Created on first access and kept in _whereClause, so every call returns the same
		' WhereClause. Conditions cached by its properties stay on this entity's Query until
		' WhereClauseReset.
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
	End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Used to create parameters for the WhereClause of the object
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so that each WhereParameter created below can be registered on
		''' that entity's Query under its QuerySource.
		''' </summary>
		Public Sub New(Entity As BusinessEntity)
			Me._entity = Entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' The tear-off is created once per WhereClause and reused. It holds no state beyond
			' the link back to this clause.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
		End Property

		''' <summary>
		''' Each property read builds a new WhereParameter with the Equal operand and registers it
		''' on the entity's Query at once. Reading the same property twice therefore adds two
		''' conditions on that column, whereas the cached properties on WhereClause add at most one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_Aditivo, Parameters.Empresa_Aditivo, WhereParameter.Operand.Equal)
					' AddWhereParemeter is given QuerySource as the table name, so the condition
					' is tagged with this entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Contrato_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Contrato_Aditivo, Parameters.Contrato_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Num_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_Aditivo, Parameters.Num_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obs_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obs_Aditivo, Parameters.Obs_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Status_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_Aditivo, Parameters.Status_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Aditivo, Parameters.UsrAlt_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Aditivo, Parameters.DataAlt_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAprovou_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAprovou_Aditivo, Parameters.UsrAprovou_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAprovou_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAprovou_Aditivo, Parameters.DataAprovou_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_Aditivo, Parameters.Anexos_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValorContrato_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValorContrato_Aditivo, Parameters.ValorContrato_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_Aditivo() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_Aditivo, Parameters.DataCad_Aditivo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Goes through TearOff only on the first read and stores the result in _Empresa_Aditivo_W.
		''' Later reads return the stored parameter without registering another, so this path adds
		''' one condition per column until WhereClauseReset; the other cached properties behave the
		''' same way.
		''' </summary>
		Public ReadOnly Property Empresa_Aditivo() As WhereParameter 
			Get
				If _Empresa_Aditivo_W Is Nothing Then
					_Empresa_Aditivo_W = TearOff.Empresa_Aditivo
				End If
				Return _Empresa_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Aditivo() As WhereParameter 
			Get
				If _Contrato_Aditivo_W Is Nothing Then
					_Contrato_Aditivo_W = TearOff.Contrato_Aditivo
				End If
				Return _Contrato_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Num_Aditivo() As WhereParameter 
			Get
				If _Num_Aditivo_W Is Nothing Then
					_Num_Aditivo_W = TearOff.Num_Aditivo
				End If
				Return _Num_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Obs_Aditivo() As WhereParameter 
			Get
				If _Obs_Aditivo_W Is Nothing Then
					_Obs_Aditivo_W = TearOff.Obs_Aditivo
				End If
				Return _Obs_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Status_Aditivo() As WhereParameter 
			Get
				If _Status_Aditivo_W Is Nothing Then
					_Status_Aditivo_W = TearOff.Status_Aditivo
				End If
				Return _Status_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Aditivo() As WhereParameter 
			Get
				If _UsrAlt_Aditivo_W Is Nothing Then
					_UsrAlt_Aditivo_W = TearOff.UsrAlt_Aditivo
				End If
				Return _UsrAlt_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Aditivo() As WhereParameter 
			Get
				If _DataAlt_Aditivo_W Is Nothing Then
					_DataAlt_Aditivo_W = TearOff.DataAlt_Aditivo
				End If
				Return _DataAlt_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property UsrAprovou_Aditivo() As WhereParameter 
			Get
				If _UsrAprovou_Aditivo_W Is Nothing Then
					_UsrAprovou_Aditivo_W = TearOff.UsrAprovou_Aditivo
				End If
				Return _UsrAprovou_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataAprovou_Aditivo() As WhereParameter 
			Get
				If _DataAprovou_Aditivo_W Is Nothing Then
					_DataAprovou_Aditivo_W = TearOff.DataAprovou_Aditivo
				End If
				Return _DataAprovou_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Aditivo() As WhereParameter 
			Get
				If _Anexos_Aditivo_W Is Nothing Then
					_Anexos_Aditivo_W = TearOff.Anexos_Aditivo
				End If
				Return _Anexos_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property ValorContrato_Aditivo() As WhereParameter 
			Get
				If _ValorContrato_Aditivo_W Is Nothing Then
					_ValorContrato_Aditivo_W = TearOff.ValorContrato_Aditivo
				End If
				Return _ValorContrato_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Aditivo() As WhereParameter 
			Get
				If _DataCad_Aditivo_W Is Nothing Then
					_DataCad_Aditivo_W = TearOff.DataCad_Aditivo
				End If
				Return _DataCad_Aditivo_W
			End Get
		End Property

		Private _Empresa_Aditivo_W As WhereParameter = Nothing
		Private _Contrato_Aditivo_W As WhereParameter = Nothing
		Private _Num_Aditivo_W As WhereParameter = Nothing
		Private _Obs_Aditivo_W As WhereParameter = Nothing
		Private _Status_Aditivo_W As WhereParameter = Nothing
		Private _UsrAlt_Aditivo_W As WhereParameter = Nothing
		Private _DataAlt_Aditivo_W As WhereParameter = Nothing
		Private _UsrAprovou_Aditivo_W As WhereParameter = Nothing
		Private _DataAprovou_Aditivo_W As WhereParameter = Nothing
		Private _Anexos_Aditivo_W As WhereParameter = Nothing
		Private _ValorContrato_Aditivo_W As WhereParameter = Nothing
		Private _DataCad_Aditivo_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the twelve cached parameters and then flushes the Query's where list. Clearing
		''' only the caches would leave the old conditions in the query. Flushing only the query
		''' would leave the cached properties returning parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_Aditivo_W = Nothing
		_Contrato_Aditivo_W = Nothing
		_Num_Aditivo_W = Nothing
		_Obs_Aditivo_W = Nothing
		_Status_Aditivo_W = Nothing
		_UsrAlt_Aditivo_W = Nothing
		_DataAlt_Aditivo_W = Nothing
		_UsrAprovou_Aditivo_W = Nothing
		_DataAprovou_Aditivo_W = Nothing
		_Anexos_Aditivo_W = Nothing
		_ValorContrato_Aditivo_W = Nothing
		_DataCad_Aditivo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Maintains a collection of aggregate clause items for the object.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
	Get
		' Same lazy, single-instance pattern as Where, stored in _aggregateClause and bound to
		' this entity's Query.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
	End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Used to create aggregate parameters for the object
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class AggregateClause

		Public Sub New(Entity As BusinessEntity)
			Me._entity = Entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
		End Property

		''' <summary>
		''' Works like the where tear-off, except that AddAggregateParameter takes no table name and
		''' no operand is set. Each read adds a new AggregateParameter to the Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Aditivo, Parameters.Empresa_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Contrato_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Aditivo, Parameters.Contrato_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Num_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_Aditivo, Parameters.Num_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Obs_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Aditivo, Parameters.Obs_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Status_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_Aditivo, Parameters.Status_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Aditivo, Parameters.UsrAlt_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataAlt_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Aditivo, Parameters.DataAlt_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property UsrAprovou_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprovou_Aditivo, Parameters.UsrAprovou_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataAprovou_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAprovou_Aditivo, Parameters.DataAprovou_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Anexos_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Aditivo, Parameters.Anexos_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ValorContrato_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValorContrato_Aditivo, Parameters.ValorContrato_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataCad_Aditivo() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Aditivo, Parameters.DataCad_Aditivo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Caches the first aggregate parameter built for the column. The backing fields reuse the
		''' _W suffix of the where cache but hold AggregateParameter objects.
		''' </summary>
		Public ReadOnly Property Empresa_Aditivo() As AggregateParameter 
			Get
				If _Empresa_Aditivo_W Is Nothing Then
					_Empresa_Aditivo_W = TearOff.Empresa_Aditivo
				End If
				Return _Empresa_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Aditivo() As AggregateParameter 
			Get
				If _Contrato_Aditivo_W Is Nothing Then
					_Contrato_Aditivo_W = TearOff.Contrato_Aditivo
				End If
				Return _Contrato_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Num_Aditivo() As AggregateParameter 
			Get
				If _Num_Aditivo_W Is Nothing Then
					_Num_Aditivo_W = TearOff.Num_Aditivo
				End If
				Return _Num_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Obs_Aditivo() As AggregateParameter 
			Get
				If _Obs_Aditivo_W Is Nothing Then
					_Obs_Aditivo_W = TearOff.Obs_Aditivo
				End If
				Return _Obs_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Status_Aditivo() As AggregateParameter 
			Get
				If _Status_Aditivo_W Is Nothing Then
					_Status_Aditivo_W = TearOff.Status_Aditivo
				End If
				Return _Status_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Aditivo() As AggregateParameter 
			Get
				If _UsrAlt_Aditivo_W Is Nothing Then
					_UsrAlt_Aditivo_W = TearOff.UsrAlt_Aditivo
				End If
				Return _UsrAlt_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Aditivo() As AggregateParameter 
			Get
				If _DataAlt_Aditivo_W Is Nothing Then
					_DataAlt_Aditivo_W = TearOff.DataAlt_Aditivo
				End If
				Return _DataAlt_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property UsrAprovou_Aditivo() As AggregateParameter 
			Get
				If _UsrAprovou_Aditivo_W Is Nothing Then
					_UsrAprovou_Aditivo_W = TearOff.UsrAprovou_Aditivo
				End If
				Return _UsrAprovou_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataAprovou_Aditivo() As AggregateParameter 
			Get
				If _DataAprovou_Aditivo_W Is Nothing Then
					_DataAprovou_Aditivo_W = TearOff.DataAprovou_Aditivo
				End If
				Return _DataAprovou_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Aditivo() As AggregateParameter 
			Get
				If _Anexos_Aditivo_W Is Nothing Then
					_Anexos_Aditivo_W = TearOff.Anexos_Aditivo
				End If
				Return _Anexos_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property ValorContrato_Aditivo() As AggregateParameter 
			Get
				If _ValorContrato_Aditivo_W Is Nothing Then
					_ValorContrato_Aditivo_W = TearOff.ValorContrato_Aditivo
				End If
				Return _ValorContrato_Aditivo_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Aditivo() As AggregateParameter 
			Get
				If _DataCad_Aditivo_W Is Nothing Then
					_DataCad_Aditivo_W = TearOff.DataCad_Aditivo
				End If
				Return _DataCad_Aditivo_W
			End Get
		End Property

		Private _Empresa_Aditivo_W As AggregateParameter = Nothing
		Private _Contrato_Aditivo_W As AggregateParameter = Nothing
		Private _Num_Aditivo_W As AggregateParameter = Nothing
		Private _Obs_Aditivo_W As AggregateParameter = Nothing
		Private _Status_Aditivo_W As AggregateParameter = Nothing
		Private _UsrAlt_Aditivo_W As AggregateParameter = Nothing
		Private _DataAlt_Aditivo_W As AggregateParameter = Nothing
		Private _UsrAprovou_Aditivo_W As AggregateParameter = Nothing
		Private _DataAprovou_Aditivo_W As AggregateParameter = Nothing
		Private _Anexos_Aditivo_W As AggregateParameter = Nothing
		Private _ValorContrato_Aditivo_W As AggregateParameter = Nothing
		Private _DataCad_Aditivo_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Aditivo_W = Nothing
		_Contrato_Aditivo_W = Nothing
		_Num_Aditivo_W = Nothing
		_Obs_Aditivo_W = Nothing
		_Status_Aditivo_W = Nothing
		_UsrAlt_Aditivo_W = Nothing
		_DataAlt_Aditivo_W = Nothing
		_UsrAprovou_Aditivo_W = Nothing
		_DataAprovou_Aditivo_W = Nothing
		_Anexos_Aditivo_W = Nothing
		_ValorContrato_Aditivo_W = Nothing
		_DataCad_Aditivo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Builds a positional INSERT. CreateParameters fills the command first, then each parameter
	''' name minus its @ becomes a bracketed column and contributes one ? placeholder. Values
	''' therefore bind by position in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim SqlFields As StringBuilder = New StringBuilder() 
		Dim SqlParameters As StringBuilder = New StringBuilder() 
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			SqlFields.Append("[")
			SqlFields.Append(p.Name.Replace("@",""))
			SqlFields.Append("],")
			SqlParameters.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. With the twelve
		' parameters this gives the columns from [Empresa_Aditivo] to [DataCad_Aditivo] against
		' twelve placeholders. An empty list would make the length -1, which cannot happen here
		' because CreateParameters always appends twelve.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SqlFields.ToString(0, SqlFields.Length - 1), SqlParameters.ToString(0, SqlParameters.Length - 1))

		Return cmd
	End Function
	
	''' <summary>
	''' Appends all twelve column parameters, key columns included, and lets the base GetSQLUpdate
	''' build the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
	
		' pegando o where da função
		cmd.CommandText =  MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends only the three key parameters, in the order Contrato, Empresa, Num shared with
	''' GetPrimaryKeyFields and LoadByPrimaryKey. The text is the declaration prefix from
	''' CriaDeclaracaoParametros followed by a DELETE filtered by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlStr As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
 
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_AditivoContrato.Parameters.Contrato_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Empresa_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Num_Aditivo)

		' cria a instrução SQL dinamicamente
		cmd.CommandText = [UAUADODBUtil].CriaDeclaracaoParametros(cmd)

		' += keeps the declaration prefix already in CommandText. Using = would discard the text
		' built just before.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
		
	End Function
	
	''' <summary>
	''' The append order here sets both the INSERT column list and the order of its ? placeholders.
	''' A new column must be appended here and also exposed in Parameters. The key parts come first,
	''' but in the order Empresa, Contrato, Num, unlike the load and delete paths.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_AditivoContrato.Parameters.Empresa_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Contrato_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Num_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Obs_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Status_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.UsrAlt_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.DataAlt_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.UsrAprovou_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.DataAprovou_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.Anexos_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.ValorContrato_Aditivo)
		cmd.Parameters.Append(_AditivoContrato.Parameters.DataCad_Aditivo)

	End Sub

	''' <summary>
	''' Returns The PrimaryKeyFields for the Entity, 
	''' NOTE: This is Auto-generated Do not Modify !!!!!!!!
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The order Contrato, Empresa, Num is the same order used to append key parameters in
		' GetDeleteCommand and to fill the dictionary in LoadByPrimaryKey.
		Return	New String ()	 {
		ColumnNames.Contrato_Aditivo, _
		ColumnNames.Empresa_Aditivo, _
		ColumnNames.Num_Aditivo}
	End Function
  ''' <summary>
  ''' Positions the cursor by zero-based index. Index 3 does three MoveNext calls and lands on the
  ''' fourth row. Zero or a negative index rewinds to the first row. An index of RowCount or more
  ''' moves to the last row.
  ''' </summary>
  Public Sub Item(Index As Integer)
	  Dim ContRow As Integer
	   ' With no rows loaded, any Index of 0 or more takes this branch: Rewind runs and the loop
	   ' from 0 to -2 does nothing. With one row and Index 1, the loop from 0 to -1 also does
	   ' nothing, so the single row is both first and last.
	   If Index >= Me.RowCount Then
		  MyBase.Rewind
		  ' RowCount - 1 moves from the first row leave the cursor on the last row.
		  For ContRow = 0 To Me.RowCount - 2
			 MyBase.MoveNext
		  Next
	   ElseIf Index <= 0 Then
		  MyBase.Rewind
	   Else
		  MyBase.Rewind
		  ' The upper bound Index - 1 gives exactly Index moves from the first row, so an Index of
		  ' 1 makes one MoveNext and lands on the second row.
		  For ContRow = 0 To Index - 1
			 MyBase.MoveNext
		  Next
	   End If
  End Sub

  Private _joins As JoinsProxy
  ''' <summary>
  '''Store Instance of Joins Object
  ''' </summary>
  Public ReadOnly Property Joins As JoinsProxy
	  Get
		 ' First access creates the proxy and hands it to Query.SetJoins, so joins added through
		 ' it are the ones the query holds. Later reads return the same proxy without calling
		 ' SetJoins again.
		 If _joins Is Nothing Then
			_joins = New JoinsProxy()
				 MyBase.Query.SetJoins(_joins)
		 End If
		 Return _joins
	  End Get
  End Property

  ''' <summary>
  ''' Wraps one JoinParameter taken from the proxy. Its tear-off and cached properties add join
  ''' conditions, keyed by column name, to that parameter's JoinConditions.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(FALSE)> Public Class JoinClause

		Public Sub New(JParameter as Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter

		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off receives the JoinParameter itself rather than the JoinClause, so
				' the conditions it creates go straight into _joinparameter's dictionary.
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(FALSE)> Public Class TearOffJoinParameter

			Public Sub New(clause as Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					' Looks up the condition by the bare column name first. Only when it is absent
					' is a new Equal condition built, tagged with the literal name
					' AditivoContrato, and added. Repeated reads, even from different JoinClause
					' wrappers over the same JoinParameter, therefore return the one stored
					' condition.
					If _clause.JoinConditions.ContainsKey("Empresa_Aditivo") Then
					 condicao = _clause.JoinConditions("Empresa_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Empresa_Aditivo", _AditivoContrato.Parameters.Empresa_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Contrato_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Contrato_Aditivo") Then
					 condicao = _clause.JoinConditions("Contrato_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Contrato_Aditivo", _AditivoContrato.Parameters.Contrato_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Num_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_Aditivo") Then
					 condicao = _clause.JoinConditions("Num_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Num_Aditivo", _AditivoContrato.Parameters.Num_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Obs_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Obs_Aditivo") Then
					 condicao = _clause.JoinConditions("Obs_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Obs_Aditivo", _AditivoContrato.Parameters.Obs_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Status_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Status_Aditivo") Then
					 condicao = _clause.JoinConditions("Status_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Status_Aditivo", _AditivoContrato.Parameters.Status_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAlt_Aditivo") Then
					 condicao = _clause.JoinConditions("UsrAlt_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("UsrAlt_Aditivo", _AditivoContrato.Parameters.UsrAlt_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property DataAlt_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAlt_Aditivo") Then
					 condicao = _clause.JoinConditions("DataAlt_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("DataAlt_Aditivo", _AditivoContrato.Parameters.DataAlt_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property UsrAprovou_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAprovou_Aditivo") Then
					 condicao = _clause.JoinConditions("UsrAprovou_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("UsrAprovou_Aditivo", _AditivoContrato.Parameters.UsrAprovou_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property DataAprovou_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAprovou_Aditivo") Then
					 condicao = _clause.JoinConditions("DataAprovou_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("DataAprovou_Aditivo", _AditivoContrato.Parameters.DataAprovou_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Anexos_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexos_Aditivo") Then
					 condicao = _clause.JoinConditions("Anexos_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("Anexos_Aditivo", _AditivoContrato.Parameters.Anexos_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property ValorContrato_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorContrato_Aditivo") Then
					 condicao = _clause.JoinConditions("ValorContrato_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("ValorContrato_Aditivo", _AditivoContrato.Parameters.ValorContrato_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property DataCad_Aditivo() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_Aditivo") Then
					 condicao = _clause.JoinConditions("DataCad_Aditivo")
					Else
					 condicao = New Talledex.UAU.DAL.JoinCondition("DataCad_Aditivo", _AditivoContrato.Parameters.DataCad_Aditivo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoContrato")
					  _clause.AddJoinCondition(condicao)
				   End If
				Return condicao
			End Get
		End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

	  ''' <summary>
	  ''' Forwards to the wrapped JoinParameter, which records ColumnName among the columns taken
	  ''' from the joined table. ClearResultColumn below empties that list the same way.
	  ''' </summary>
	  Public Sub AddResultColumn(ColumnName As String)
		  Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	  End Sub

	  Public Sub ClearResultColumn()
		  Me._joinparameter.ClearResultColumnFromJoinedTable()
	  End Sub

	  ''' <summary>
	  ''' Empties the shared JoinConditions dictionary and this wrapper's twelve cached conditions
	  ''' together, so later reads build new conditions instead of returning ones removed from the
	  ''' dictionary. Other JoinClause wrappers over the same JoinParameter keep their own caches.
	  ''' </summary>
	  Protected Sub ClearJoinConditions()
		 Me._joinparameter.JoinConditions.Clear()
		 Me._Empresa_Aditivo_J = Nothing
		 Me._Contrato_Aditivo_J = Nothing
		 Me._Num_Aditivo_J = Nothing
		 Me._Obs_Aditivo_J = Nothing
		 Me._Status_Aditivo_J = Nothing
		 Me._UsrAlt_Aditivo_J = Nothing
		 Me._DataAlt_Aditivo_J = Nothing
		 Me._UsrAprovou_Aditivo_J = Nothing
		 Me._DataAprovou_Aditivo_J = Nothing
		 Me._Anexos_Aditivo_J = Nothing
		 Me._ValorContrato_Aditivo_J = Nothing
		 Me._DataCad_Aditivo_J = Nothing
	  End Sub

	  Public Function AddJoinCondition(FromJoinClause As JoinClause , ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

	  Dim ColumnName As String
	  If FromJoinClause Is Nothing then	  
	  	ColumnName = ColumnParameter.Name.Replace("@","")
	  Else 
		 ColumnName = "["+FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
	  End If
	  
	  Dim condicao As Talledex.UAU.DAL.JoinCondition
		 If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			condicao = _joinparameter.JoinConditions(ColumnName)
		 Else
			condicao = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(condicao)
		 End If

		Return condicao
	  End Function

		  ''' <summary>
		  ''' The cache belongs to one JoinClause instance. JoinsProxy.Item returns a new JoinClause
		  ''' on each lookup, so this cache only serves repeated reads on the same wrapper, and the
		  ''' dictionary check in the tear-off covers reads across wrappers.
		  ''' </summary>
		  Public ReadOnly Property Empresa_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Empresa_Aditivo_J Is Nothing Then
					  _Empresa_Aditivo_J = TearOff.Empresa_Aditivo
				 End If
				Return _Empresa_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property Contrato_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Contrato_Aditivo_J Is Nothing Then
					  _Contrato_Aditivo_J = TearOff.Contrato_Aditivo
				 End If
				Return _Contrato_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property Num_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Num_Aditivo_J Is Nothing Then
					  _Num_Aditivo_J = TearOff.Num_Aditivo
				 End If
				Return _Num_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property Obs_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Obs_Aditivo_J Is Nothing Then
					  _Obs_Aditivo_J = TearOff.Obs_Aditivo
				 End If
				Return _Obs_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property Status_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Status_Aditivo_J Is Nothing Then
					  _Status_Aditivo_J = TearOff.Status_Aditivo
				 End If
				Return _Status_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property UsrAlt_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _UsrAlt_Aditivo_J Is Nothing Then
					  _UsrAlt_Aditivo_J = TearOff.UsrAlt_Aditivo
				 End If
				Return _UsrAlt_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property DataAlt_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataAlt_Aditivo_J Is Nothing Then
					  _DataAlt_Aditivo_J = TearOff.DataAlt_Aditivo
				 End If
				Return _DataAlt_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property UsrAprovou_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _UsrAprovou_Aditivo_J Is Nothing Then
					  _UsrAprovou_Aditivo_J = TearOff.UsrAprovou_Aditivo
				 End If
				Return _UsrAprovou_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property DataAprovou_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataAprovou_Aditivo_J Is Nothing Then
					  _DataAprovou_Aditivo_J = TearOff.DataAprovou_Aditivo
				 End If
				Return _DataAprovou_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property Anexos_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Anexos_Aditivo_J Is Nothing Then
					  _Anexos_Aditivo_J = TearOff.Anexos_Aditivo
				 End If
				Return _Anexos_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property ValorContrato_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _ValorContrato_Aditivo_J Is Nothing Then
					  _ValorContrato_Aditivo_J = TearOff.ValorContrato_Aditivo
				 End If
				Return _ValorContrato_Aditivo_J
			 End Get
		  End Property

		  Public ReadOnly Property DataCad_Aditivo() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataCad_Aditivo_J Is Nothing Then
					  _DataCad_Aditivo_J = TearOff.DataCad_Aditivo
				 End If
				Return _DataCad_Aditivo_J
			 End Get
		  End Property

		  Private _Empresa_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _Contrato_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _Num_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _Obs_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _Status_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _UsrAlt_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _DataAlt_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _UsrAprovou_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _DataAprovou_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _Anexos_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _ValorContrato_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		  Private _DataCad_Aditivo_J As Talledex.UAU.DAL.JoinCondition = Nothing

	  Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	  Private _tearOff As TearOffJoinParameter
   End Class

  ''' <summary>
  ''' Extends ListJoinsParameter with an indexer by alias that wraps the stored JoinParameter in the
  ''' typed JoinClause.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(FALSE)> Public Class JoinsProxy
	  Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	   Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
	  Get
		 ' An unknown alias returns Nothing rather than throwing, so callers must check the result
		 ' before reading its properties. A known alias yields a new wrapper on every lookup.
		 If MyBase.Contains(JoinedAlias) Then
			Return  new JoinClause(MyBase.Item(JoinedAlias))
		Else 
			Return Nothing
		End If
	 End Get
  End Property
End Class

''' <summary>
''' Shared validation entry for AddNew, Insert and Alter, which runs the NOT NULL check. The bare
''' Throw passes the original exception and its stack to the caller.
''' </summary>
Private Sub ValidaDados(objAditivoContratoInfo As AditivoContratoInfo)
	Try
		ValidaDadosNotNull(objAditivoContratoInfo) 
 	Catch ex  As Exception
		Throw 
 	End Try
End Sub

Private Sub ValidaDELETE(Contrato_Aditivo As Integer, Empresa_Aditivo As Short, Num_Aditivo As Integer)

End Sub

 Private Sub ValidaDadosNotNull(objAditivoContratoInfo As AditivoContratoInfo)
	' Collects the name of every missing required field, each followed by a comma, so one
	' exception reports all of them. For example, when both fields are missing, the list is
	' "UsrAlt_Aditivo,DataCad_Aditivo,".
	Dim sBuilderCampos As String = ""
	'Usado para pegar todos os problemas dentro do DAO
	Try
			 
		   ' Only Nothing is rejected here, so an empty UsrAlt_Aditivo string passes.
		   If objAditivoContratoInfo.UsrAlt_Aditivo Is nothing Then 
		  	sBuilderCampos &= "UsrAlt_Aditivo,"
		   End If
		 
		   ' DataCad_Aditivo counts as missing when it equals the value CDate yields for this
		   ' midnight literal.
		   If objAditivoContratoInfo.DataCad_Aditivo = Cdate("#12:00:00 AM#") Then 
		  	sBuilderCampos &= "DataCad_Aditivo,"
		   End If
		 
			If sBuilderCampos <> "" Then
				' Raised only when at least one field was listed, with an empty first argument and
				' the comma-separated field list as the second.
				Throw New ExceptionValoresInvalidos("", sBuilderCampos)
			End If
	Catch ex  As Exception
	 	Throw 
	End Try
 End Sub
	''' <summary>
	''' Adiciona um novo registro
	''' </summary>
	Public Overloads Sub AddNew(objAditivoContratoInfo As AditivoContratoInfo) 
	Try
	 	 	ValidaDados(objAditivoContratoInfo)

		' Validation has already run, so an invalid info leaves the rowset untouched. When rows
		' are loaded, FindByPrimaryKey looks for the same key. If that row is found, it is
		' overwritten in place rather than duplicated, and only a miss or an empty rowset adds a
		' new row.
		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objAditivoContratoInfo)
			If Me.DefaultView.EOF	Then
				MyBase.AddNew
				end If
		Else
			MyBase.AddNew
		End If
			
			' Key and required columns are copied straight across. The six nullable columns
			' consult the info's IsColumnNull, so a NULL in the info becomes a NULL here instead
			' of the info's default value.
			Me.Empresa_Aditivo = objAditivoContratoInfo.Empresa_Aditivo			 	
			Me.Contrato_Aditivo = objAditivoContratoInfo.Contrato_Aditivo			 	
			Me.Num_Aditivo = objAditivoContratoInfo.Num_Aditivo			 	
			 	' The column name for both IsColumnNull and SetColumnNull comes from the info's
			 	' ColumnNames(), so that text must name the column in this entity too.
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().Obs_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().Obs_Aditivo)
					Else
			 			Me.Obs_Aditivo = objAditivoContratoInfo.Obs_Aditivo			 	
					End If
			Me.Status_Aditivo = objAditivoContratoInfo.Status_Aditivo			 	
			Me.UsrAlt_Aditivo = objAditivoContratoInfo.UsrAlt_Aditivo			 	
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().DataAlt_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().DataAlt_Aditivo)
					Else
			 			Me.DataAlt_Aditivo = objAditivoContratoInfo.DataAlt_Aditivo			 	
					End If
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().UsrAprovou_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().UsrAprovou_Aditivo)
					Else
			 			Me.UsrAprovou_Aditivo = objAditivoContratoInfo.UsrAprovou_Aditivo			 	
					End If
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().DataAprovou_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().DataAprovou_Aditivo)
					Else
			 			Me.DataAprovou_Aditivo = objAditivoContratoInfo.DataAprovou_Aditivo			 	
					End If
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().Anexos_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().Anexos_Aditivo)
					Else
			 			Me.Anexos_Aditivo = objAditivoContratoInfo.Anexos_Aditivo			 	
					End If
			 	If objAditivoContratoInfo.IsColumnNull(objAditivoContratoInfo.ColumnNames().ValorContrato_Aditivo) Then 
			 			MyBase.SetColumnNull(objAditivoContratoInfo.ColumnNames().ValorContrato_Aditivo)
					Else
			 			Me.ValorContrato_Aditivo = objAditivoContratoInfo.ValorContrato_Aditivo			 	
					End If
			Me.DataCad_Aditivo = objAditivoContratoInfo.DataCad_Aditivo			 	
	 	Catch ex  As Exception
			Throw 
	 	End Try
		End Sub
	''' <summary>
	''' Insere um novo registro
	''' </summary>
	Public Sub Insert(objAditivoContratoInfo As AditivoContratoInfo) 
	Try
	 	' Validates and then hands the info to the base Insert. Unlike AddNew, this method does
	 	' not touch the loaded rowset.
	 	ValidaDados(objAditivoContratoInfo)
	   		MyBase.Insert(objAditivoContratoInfo)
	 	Catch ex  As Exception
			  Throw 
	 	End Try
		End Sub
	''' <summary>
	''' Atualiza o registro
	''' </summary>
	Public Sub Alter(objAditivoContratoInfo As AditivoContratoInfo)
		Try
			' Same validation as Insert before delegating to the base Alter, and the loaded rows
			' are not touched here either.
			ValidaDados(objAditivoContratoInfo) 
			MyBase.Alter(objAditivoContratoInfo)
		Catch ex  As Exception
			Throw 
		End Try
	End Sub
	''' <summary>
	''' Deleta o registro
	''' </summary>
	Public Sub Delete(Contrato_Aditivo As Integer, Empresa_Aditivo As Short, Num_Aditivo As Integer)
		Try
			ValidaDELETE(Contrato_Aditivo,Empresa_Aditivo,Num_Aditivo)

			' Only the key fields are set on the info passed on. Its other members keep their
			' default values.
			Dim objAditivoContratoInfo As New AditivoContratoInfo()

			objAditivoContratoInfo.Contrato_Aditivo = Contrato_Aditivo
			objAditivoContratoInfo.Empresa_Aditivo = Empresa_Aditivo
			objAditivoContratoInfo.Num_Aditivo = Num_Aditivo
			Delete(objAditivoContratoInfo)
		Catch ex  As Exception
			Throw 
		End Try
	End Sub
	 ''' <summary>
	''' Deleta o registro
	''' </summary>
	Public Sub Delete(objAditivoContratoInfo As AditivoContratoInfo) 
		Dim AditivoContratoDAO As New AditivoContrato()  
		Try
			ValidaDELETE(objAditivoContratoInfo.Contrato_Aditivo, objAditivoContratoInfo.Empresa_Aditivo, objAditivoContratoInfo.Num_Aditivo)			

			' The base Delete runs first. The local removal below happens only if it returns
			' normally, because an exception jumps straight to the rethrow.
			MyBase.Delete(objAditivoContratoInfo)
		
			' With no rows loaded there is nothing to keep in step, so the local search is
			' skipped.
			If	me.RowCount <> 0 Then

				' Position and filter are saved because FindByPrimaryKey repositions the view, and
				' RestaurarPosicaoFiltro puts them back afterwards. An exception between these
				' calls goes to the Catch and skips the restore.
				me.ArmazenarPosicaoEFiltro()

				Dim infoExclusao	As New AditivoContratoInfo()

				infoExclusao.Contrato_Aditivo = objAditivoContratoInfo.Contrato_Aditivo
				infoExclusao.Empresa_Aditivo = objAditivoContratoInfo.Empresa_Aditivo
				infoExclusao.Num_Aditivo = objAditivoContratoInfo.Num_Aditivo
				Me.FindByPrimaryKey(infoExclusao)
				' Deletes only the current row from the view and accepts just that change, so the
				' removed key disappears from the local rows. A key that is not loaded leaves the
				' view as it was.
				If Not Me.DefaultView.EOF Then
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()

			 End If 
		
		Catch ex  As Exception
			Throw 
		End Try
	End Sub

  Public Function GetInfoData() As AditivoContratoInfo
	Dim objAditivoContratoInfo As New AditivoContratoInfo() 
	' Values are copied only when the view is neither EOF nor BOF. Otherwise no row is current,
	' and the returned info keeps its default values.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		objAditivoContratoInfo.Empresa_Aditivo = Me.Empresa_Aditivo
		objAditivoContratoInfo.Contrato_Aditivo = Me.Contrato_Aditivo
		objAditivoContratoInfo.Num_Aditivo = Me.Num_Aditivo
		' Nullable columns are copied only when not NULL, so a NULL leaves the info's own default
		' in place. Key and required columns are copied without a check.
		If Not Me.IsColumnNull("Obs_Aditivo") Then
			objAditivoContratoInfo.Obs_Aditivo = Me.Obs_Aditivo
		End If
		objAditivoContratoInfo.Status_Aditivo = Me.Status_Aditivo
		objAditivoContratoInfo.UsrAlt_Aditivo = Me.UsrAlt_Aditivo
		If Not Me.IsColumnNull("DataAlt_Aditivo") Then
			objAditivoContratoInfo.DataAlt_Aditivo = Me.DataAlt_Aditivo
		End If
		If Not Me.IsColumnNull("UsrAprovou_Aditivo") Then
			objAditivoContratoInfo.UsrAprovou_Aditivo = Me.UsrAprovou_Aditivo
		End If
		If Not Me.IsColumnNull("DataAprovou_Aditivo") Then
			objAditivoContratoInfo.DataAprovou_Aditivo = Me.DataAprovou_Aditivo
		End If
		If Not Me.IsColumnNull("Anexos_Aditivo") Then
			objAditivoContratoInfo.Anexos_Aditivo = Me.Anexos_Aditivo
		End If
		If Not Me.IsColumnNull("ValorContrato_Aditivo") Then
			objAditivoContratoInfo.ValorContrato_Aditivo = Me.ValorContrato_Aditivo
		End If
		objAditivoContratoInfo.DataCad_Aditivo = Me.DataCad_Aditivo
	End if
	Return objAditivoContratoInfo	
  End Function


End Class
