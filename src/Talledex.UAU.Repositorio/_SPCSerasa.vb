' Maps the SPCSerasa table onto a UAU.DAL SqlClientEntity. Typed and string properties read and
' write the current row of the loaded recordset, and nested classes supply parameter definitions,
' column names and query builders. Loads go through LoadFromSql. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build the commands the base class asks for. Where,
' Aggregate and Joins each lazily create one builder per entity, and that builder registers
' conditions on the shared Query object. AddNew, Insert and Alter first check an SPCSerasaInfo
' through ValidaDados, Delete works from the key, and GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so it is only used through a derived class. The current row's values live in the
''' base recordset. The fields below hold lazily created helpers and the MyFields slots handed to
''' GetField.
''' </summary>
Public MustInherit Class _SPCSerasa
	Inherits UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields per entity. Each typed property passes its slot here to GetField together with
	''' the column name, so both arguments must name the same column when a property is added or
	''' renamed.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on first use of Where and then reused, so every condition added through it goes to
	''' the same Query of this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Same lazy pattern as _whereClause, backing the Aggregate property.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first use of Joins, which also hands it to Query.SetJoins; that registration
	''' happens once per entity.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New() 
		' QuerySource is the table name embedded by LoadAll, LoadByPrimaryKey, the insert and
		' delete commands and the where tear-offs, so it is set here before any of them can run.
		Me.QuerySource = "SPCSerasa"
	End Sub


	''' <summary>
	''' Pass-through to the base row creation. The overload taking an SPCSerasaInfo further down
	''' decides between a new row and an existing one before filling the columns.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


   ''' <summary>
   ''' Reads the whole table into the entity and returns whatever LoadFromSql reports. The table
   ''' name is not bracketed here, while the other statements in this class wrap it in square
   ''' brackets.
   ''' </summary>
   Public Function LoadAll() As Boolean

       ' No parameters are needed because the statement has no placeholders.
       Dim parms As System.Collections.Specialized.ListDictionary = Nothing
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

   End Function

   ''' <summary>
   ''' Loads the row whose Num_spc equals the argument. The text is built in three parts: the
   ''' declaration text from UAUADODBUtil, the SELECT ending in WHERE, and the key condition from
   ''' GetWherePrimaryKey, which is joined on at the LoadFromSql call.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(ByVal Num_spc As Int32) As Boolean

     Dim parms As New System.Collections.Specialized.ListDictionary()
     Dim criarParameters As String = ""
     ' Parameters.Num_spc supplies the definition for the key value. The same list goes both to
     ' the declaration builder and to LoadFromSql.
     parms.Add(_SPCSerasa.Parameters.Num_spc, Num_spc)

     Dim strSQLParameters As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
     ' criarParameters is still empty at this point, so the text ends with " WHERE ". The
     ' condition is fetched on the next line and joined at the return. Example: with QuerySource
     ' SPCSerasa, the text ends in "SELECT * FROM [SPCSerasa] WHERE ".
     strSQLParameters += "SELECT * FROM " + "[" + Me.QuerySource + "]" + " WHERE " + criarParameters
     ' The key condition text comes from the base class. GetPrimaryKeyFields in this class names
     ' Num_spc as the only key column.
     criarParameters = MyBase.GetWherePrimaryKey()

     Return MyBase.LoadFromSql(strSQLParameters + criarParameters, parms, UAUADODB.CommandTypeEnum.adCmdText)

   End Function


   ''' <summary>
   ''' Returns a SPCSerasaColumnNames created on the first call. A Static local in an instance
   ''' method is kept per instance in VB, so later calls on the same entity return the object stored
   ''' by the first call.
   ''' </summary>
   Public Function ColumnNamesCOM() As SPCSerasaColumnNames

       Static arg As SPCSerasaColumnNames

       If arg Is Nothing Then
           arg = New SPCSerasaColumnNames()
       End If

       Return arg

   End Function

''' <summary>
''' Key column (see GetPrimaryKeyFields). Like every typed property here, it reads and writes the
''' current row through GetField with its MyFields slot and the column name. Int32 pairs with the
''' Int parameter in Parameters.
''' </summary>
Public Overridable Property Num_spc As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_spc, "Num_spc"))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(Me.fields.Num_spc, "Num_spc"), Value)
	End Set
End Property

''' <summary>
''' Int16 on this side pairs with the SmallInt parameter; s_Empresa_spc converts through the short
''' helpers.
''' </summary>
Public Overridable Property Empresa_spc As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_spc, "Empresa_spc"))
	End Get
	Set(ByVal Value As Int16)
		MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_spc, "Empresa_spc"), Value)
	End Set
End Property

''' <summary>
''' String column whose insert and update parameter is declared VarChar with length 5.
''' ValidaDadosNotNull rejects an info whose Obra_spc is Nothing.
''' </summary>
Public Overridable Property Obra_spc As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_spc, "Obra_spc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.Obra_spc, "Obra_spc"), Value)
	End Set
End Property

''' <summary>
''' Int32 with an Int parameter, copied without a null check in AddNew and GetInfoData.
''' </summary>
Public Overridable Property NumVen_spc As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVen_spc, "NumVen_spc"))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(Me.fields.NumVen_spc, "NumVen_spc"), Value)
	End Set
End Property

''' <summary>
''' The parameter is VarChar with length 3. AddNew and GetInfoData treat this column as nullable and
''' copy it only when it is not null.
''' </summary>
Public Overridable Property TipoPar_spc As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_spc, "TipoPar_spc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_spc, "TipoPar_spc"), Value)
	End Set
End Property

''' <summary>
''' Int32 with an Int parameter, copied unconditionally in both directions like NumParcGer_spc.
''' </summary>
Public Overridable Property NumParc_spc As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_spc, "NumParc_spc"))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_spc, "NumParc_spc"), Value)
	End Set
End Property

Public Overridable Property NumParcGer_spc As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_spc, "NumParcGer_spc"))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_spc, "NumParcGer_spc"), Value)
	End Set
End Property

''' <summary>
''' Double on both sides. Its parameter is the only one built from an ADO DataTypeEnum value instead
''' of a SqlDbType.
''' </summary>
Public Overridable Property ValParc_spc As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValParc_spc, "ValParc_spc"))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(Me.fields.ValParc_spc, "ValParc_spc"), Value)
	End Set
End Property

''' <summary>
''' VarChar parameter with length 8. ValidaDadosNotNull rejects an info whose UsrCad_spc is Nothing.
''' </summary>
Public Overridable Property UsrCad_spc As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_spc, "UsrCad_spc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_spc, "UsrCad_spc"), Value)
	End Set
End Property

''' <summary>
''' Int parameter; copied in AddNew and GetInfoData without a null check.
''' </summary>
Public Overridable Property CodPes_spc As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_spc, "CodPes_spc"))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_spc, "CodPes_spc"), Value)
	End Set
End Property

''' <summary>
''' Required DateTime. ValidaDadosNotNull rejects an info whose DataCad_spc still holds the default
''' date.
''' </summary>
Public Overridable Property DataCad_spc As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_spc, "DataCad_spc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_spc, "DataCad_spc"), Value)
	End Set
End Property

''' <summary>
''' Byte pairs with the TinyInt parameter, so the type itself limits values to 0 through 255.
''' </summary>
Public Overridable Property Status_spc As [Byte]
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_spc, "Status_spc"))
	End Get
	Set(ByVal Value As [Byte])
		MyBase.SetByte(MyBase.GetField(Me.fields.Status_spc, "Status_spc"), Value)
	End Set
End Property

''' <summary>
''' VarChar with length 8. It is nullable in AddNew and GetInfoData, like DataBaixa_spc.
''' </summary>
Public Overridable Property UsrBaixa_spc As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.UsrBaixa_spc, "UsrBaixa_spc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.UsrBaixa_spc, "UsrBaixa_spc"), Value)
	End Set
End Property

''' <summary>
''' Nullable DateTime. AddNew writes a database null when the info marks it null, and GetInfoData
''' leaves the info field untouched when the row holds null.
''' </summary>
Public Overridable Property DataBaixa_spc As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataBaixa_spc, "DataBaixa_spc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataBaixa_spc, "DataBaixa_spc"), Value)
	End Set
End Property

''' <summary>
''' Required date checked in ValidaDadosNotNull, and copied without a null check in both directions.
''' </summary>
Public Overridable Property DataVenc_spc As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVenc_spc, "DataVenc_spc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVenc_spc, "DataVenc_spc"), Value)
	End Set
End Property

''' <summary>
''' Byte with a TinyInt parameter, copied unconditionally like Status_spc and NovoIdContrato_spc.
''' </summary>
Public Overridable Property EnviadoPara_spc As [Byte]
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.EnviadoPara_spc, "EnviadoPara_spc"))
	End Get
	Set(ByVal Value As [Byte])
		MyBase.SetByte(MyBase.GetField(Me.fields.EnviadoPara_spc, "EnviadoPara_spc"), Value)
	End Set
End Property

Public Overridable Property NovoIdContrato_spc As [Byte]
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.NovoIdContrato_spc, "NovoIdContrato_spc"))
	End Get
	Set(ByVal Value As [Byte])
		MyBase.SetByte(MyBase.GetField(Me.fields.NovoIdContrato_spc, "NovoIdContrato_spc"), Value)
	End Set
End Property

''' <summary>
''' The parameter is SqlDbType.Text with size Integer.MaxValue. This column is nullable in AddNew
''' and GetInfoData.
''' </summary>
Public Overridable Property RastreioEnvio_spc As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.RastreioEnvio_spc, "RastreioEnvio_spc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.RastreioEnvio_spc, "RastreioEnvio_spc"), Value)
	End Set
End Property

''' <summary>
''' String view of Num_spc for text input and binding. A null column reads as String.Empty, and the
''' setter maps String.Empty back to null, so the two directions round-trip. Any other text goes
''' through SetIntegerAsString and then the typed property.
''' </summary>
Public Overridable Property s_Num_spc As String
	Get
		If Me.IsColumnNull("Num_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_spc, "Num_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		' VB's = on strings treats Nothing as equal to String.Empty. Assigning Nothing therefore
		' also sets the column to null instead of reaching the conversion.
		If String.Empty = value Then
			Me.SetColumnNull("Num_spc")
		Else
			' The converted value is written through Num_spc, so it takes the same GetField path
			' as a direct typed assignment.
			Me.Num_spc = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_Empresa_spc As String
	Get
		If Me.IsColumnNull("Empresa_spc") Then
			Return String.Empty
		Else
			' Same null-to-empty rule as s_Num_spc, using the short conversion helpers.
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_spc, "Empresa_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("Empresa_spc")
		Else
			Me.Empresa_spc = MyBase.SetShortAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_Obra_spc As String
	Get
		If Me.IsColumnNull("Obra_spc") Then
			Return String.Empty
		Else
			' For string columns the AsString helpers still run to keep the pattern uniform.
			' Writing "" through the setter stores null, never an empty string.
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_spc, "Obra_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("Obra_spc")
		Else
			Me.Obra_spc = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_NumVen_spc As String
	Get
		If Me.IsColumnNull("NumVen_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVen_spc, "NumVen_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("NumVen_spc")
		Else
			Me.NumVen_spc = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_TipoPar_spc As String
	Get
		If Me.IsColumnNull("TipoPar_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPar_spc, "TipoPar_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("TipoPar_spc")
		Else
			Me.TipoPar_spc = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_NumParc_spc As String
	Get
		If Me.IsColumnNull("NumParc_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_spc, "NumParc_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("NumParc_spc")
		Else
			Me.NumParc_spc = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_NumParcGer_spc As String
	Get
		If Me.IsColumnNull("NumParcGer_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_spc, "NumParcGer_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("NumParcGer_spc")
		Else
			Me.NumParcGer_spc = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_ValParc_spc As String
	Get
		If Me.IsColumnNull("ValParc_spc") Then
			Return String.Empty
		Else
			' Double text goes through GetDoubleAsString and SetDoubleAsString, so formatting and
			' parsing follow those base helpers.
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValParc_spc, "ValParc_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("ValParc_spc")
		Else
			Me.ValParc_spc = MyBase.SetDoubleAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_UsrCad_spc As String
	Get
		If Me.IsColumnNull("UsrCad_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_spc, "UsrCad_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("UsrCad_spc")
		Else
			Me.UsrCad_spc = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_CodPes_spc As String
	Get
		If Me.IsColumnNull("CodPes_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_spc, "CodPes_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("CodPes_spc")
		Else
			Me.CodPes_spc = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_DataCad_spc As String
	Get
		If Me.IsColumnNull("DataCad_spc") Then
			Return String.Empty
		Else
			' Date text is produced and parsed by the base DateTime helpers. An empty string here
			' means the column is null, not DateTime.MinValue.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_spc, "DataCad_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("DataCad_spc")
		Else
			Me.DataCad_spc = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_Status_spc As String
	Get
		If Me.IsColumnNull("Status_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_spc, "Status_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("Status_spc")
		Else
			Me.Status_spc = MyBase.SetByteAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_UsrBaixa_spc As String
	Get
		If Me.IsColumnNull("UsrBaixa_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrBaixa_spc, "UsrBaixa_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("UsrBaixa_spc")
		Else
			Me.UsrBaixa_spc = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_DataBaixa_spc As String
	Get
		If Me.IsColumnNull("DataBaixa_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataBaixa_spc, "DataBaixa_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			' Assigning "" is how a caller clears DataBaixa_spc back to null through the string
			' view.
			Me.SetColumnNull("DataBaixa_spc")
		Else
			Me.DataBaixa_spc = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_DataVenc_spc As String
	Get
		If Me.IsColumnNull("DataVenc_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataVenc_spc, "DataVenc_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("DataVenc_spc")
		Else
			' Setting "" makes DataVenc_spc null in the row. The required-date check in
			' ValidaDadosNotNull applies only to SPCSerasaInfo objects, not to these setters.
			Me.DataVenc_spc = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_EnviadoPara_spc As String
	Get
		If Me.IsColumnNull("EnviadoPara_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.EnviadoPara_spc, "EnviadoPara_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("EnviadoPara_spc")
		Else
			Me.EnviadoPara_spc = MyBase.SetByteAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_NovoIdContrato_spc As String
	Get
		If Me.IsColumnNull("NovoIdContrato_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.NovoIdContrato_spc, "NovoIdContrato_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("NovoIdContrato_spc")
		Else
			Me.NovoIdContrato_spc = MyBase.SetByteAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_RastreioEnvio_spc As String
	Get
		If Me.IsColumnNull("RastreioEnvio_spc") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.RastreioEnvio_spc, "RastreioEnvio_spc"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("RastreioEnvio_spc")
		Else
			Me.RastreioEnvio_spc = MyBase.SetStringAsString(value)
		End If
	End Set
End Property


''' <summary>
''' The first access creates a WhereClause bound to this entity, and every later access returns it.
''' Its cached per-column parameters therefore persist until WhereClauseReset.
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
''' Same lazy creation for AggregateClause; its cached parameters persist until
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

   ''' <summary>
   ''' Builds a positional INSERT that covers every parameter from CreateParameters. Column names
   ''' come from the parameter names with the @ removed, and one ? is emitted per parameter, so
   ''' column order and placeholder order cannot drift apart.
   ''' </summary>
   Protected Overrides Function GetInsertCommand () As UAUADODB.Command

       Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
       Dim columns As New System.Text.StringBuilder()
       Dim values As New System.Text.StringBuilder()

       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
       ' CreateParameters always appends eighteen definitions, so the loop below never sees an
       ' empty collection.
       Me.CreateParameters(cmd)

       Dim p As UAUADODB.Parameter
       For Each p In cmd.Parameters

         columns.Append("[")
         ' Example: @Num_spc becomes [Num_spc], building "[Num_spc],[Empresa_spc],..." with a
         ' trailing comma that is trimmed below.
         columns.Append(p.Name.Replace("@", ""))
         columns.Append("],")
         values.Append("?,")

       Next

       ' ToString(0, Length - 1) drops the final comma from each list. Example with two
       ' parameters: "[Num_spc],[Empresa_spc]," becomes "[Num_spc],[Empresa_spc]" and "?,?,"
       ' becomes "?,?". An empty builder would give a length of -1, which the fixed parameter set
       ' rules out.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
             columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

       Return cmd

   End Function


   ''' <summary>
   ''' Uses the same eighteen parameters as the insert. The SQL text comes from the base
   ''' GetSQLUpdate, which is given that parameter collection.
   ''' </summary>
   Protected Overrides function GetUpdateCommand() as UAUADODB.Command

	    dim cmd as UAUADODB.Command =  new UAUADODB.CommandClass()

	    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    Me.CreateParameters(cmd)

	    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	    return cmd

   End Function


   ''' <summary>
   ''' Deletes by key alone. Only the Num_spc parameter is appended, and the declaration text built
   ''' from the command comes before the DELETE.
   ''' </summary>
   Protected Overrides function GetDeleteCommand() as UAUADODB.Command

	    Dim where as new System.Text.StringBuilder()
	    Dim cmd as UAUADODB.Command =  new UAUADODB.CommandClass()

	    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    cmd.Parameters.Append(_SPCSerasa.Parameters.Num_spc)
	    ' The declaration is built after the key parameter is appended, so it sees a collection
	    ' that holds only that parameter.
	    cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	    ' += keeps the declaration text in front. The WHERE condition again comes from
	    ' GetWherePrimaryKey.
	    cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

	    Return cmd

   End Function


  ''' <summary>
  ''' Appends all eighteen column parameters in a fixed order. GetInsertCommand derives both the
  ''' column list and the ? list from this order. A new column needs a line here, a Parameters
  ''' property, a MyFields slot and a typed property.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.Num_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.Empresa_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.Obra_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.NumVen_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.TipoPar_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.NumParc_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.NumParcGer_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.ValParc_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.UsrCad_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.CodPes_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.DataCad_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.Status_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.UsrBaixa_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.DataBaixa_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.DataVenc_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.EnviadoPara_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.NovoIdContrato_spc)
	  cmd.Parameters.Append(_SPCSerasa.Parameters.RastreioEnvio_spc)
  End Sub

  ''' <summary>
  ''' Names Num_spc as the single key column. LoadByPrimaryKey, GetDeleteCommand and the key-only
  ''' SPCSerasaInfo in Delete all work with this one-column key.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
     Dim primaryKey As New List(Of String)
	  primaryKey.Add("Num_spc")

     Return primaryKey.ToArray()
  End Function


   ''' <summary>
   ''' Moves the cursor to row Index, counted from zero. Rewind goes to the first row and each
   ''' MoveNext advances one. A zero or negative Index stays on the first row.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)

       ' Any Index at or beyond RowCount behaves like Index = RowCount. With 5 rows, both Index 5
       ' and Index 7 run four MoveNext calls from the first row.
       If Index >= RowCount Then
         Rewind()
         ' With RowCount 0 and Index 0 this branch runs. 0 To -2 gives no iterations, so only
         ' Rewind happens.
         For i As Integer = 0 To RowCount -2
           MoveNext()
         Next


       ElseIf Index <= 0 Then
         Rewind()
       Else
         Rewind()
         ' Example: Index 3 runs MoveNext for i = 0, 1 and 2, leaving the cursor on the fourth
         ' row.
         For i As Integer = 0 To Index -1
           MoveNext()
         Next
       End If

   End Sub

   ''' <summary>
   ''' Created on first access and registered with Query.SetJoins in the same step. Later calls
   ''' return the same proxy, so joins added earlier stay registered.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
     Get
       if _joins Is Nothing Then
         _joins = new JoinsProxy()
         Query.SetJoins(_joins)
       End if
       Return _joins
     End Get
   End Property

	''' <summary>
	''' Single entry point for the checks run before AddNew, Insert and Alter. The rethrow passes
	''' any exception from the null check to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objSPCSerasaInfo As SPCSerasaInfo)
		Try
			ValidaDadosNotNull(objSPCSerasaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_spc As Int32)
	End Sub

	''' <summary>
	''' Collects the names of all missing required values before throwing, so one exception reports
	''' every problem. Example: Obra_spc Nothing and DataVenc_spc never set give
	''' "Obra_spc,DataVenc_spc," as the second argument of ExceptionValoresInvalidos, trailing comma
	''' included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSPCSerasaInfo As SPCSerasaInfo)
		Dim ColumnName As String = ""
		Try
			If objSPCSerasaInfo.Obra_spc Is Nothing Then
				ColumnName  = ColumnName + "Obra_spc,"
			End If
			If objSPCSerasaInfo.UsrCad_spc Is Nothing Then
				ColumnName  = ColumnName + "UsrCad_spc,"
			End If
			' #12:00:00 AM# has no date part, so it equals DateTime.MinValue, the value of a
			' DateTime that was never assigned. An explicit midnight on any real date passes.
			If objSPCSerasaInfo.DataCad_spc = #12:00:00 AM# Then
				ColumnName  = ColumnName + "DataCad_spc,"
			End If
			If objSPCSerasaInfo.DataVenc_spc = #12:00:00 AM# Then
				ColumnName  = ColumnName + "DataVenc_spc,"
			End If

			' Throws only when at least one name was collected; an info with all four values
			' present returns normally.
			If ColumnName <> "" Then
				Throw (New ExceptionValoresInvalidos("", ColumnName))
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes an SPCSerasaInfo into the loaded rows. After validation, if rows are loaded it looks
	''' up the key, and a new row is created only when that lookup ends at EOF; otherwise the found
	''' row is overwritten. With no rows loaded it always creates a row. The columns are then
	''' assigned to whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objSPCSerasaInfo As SPCSerasaInfo)
		Try
			ValidaDados(objSPCSerasaInfo)

			'Verifica se existe algum registro
			If RowCount <> 0 Then
				'Verifica se o registro é inserido ou alterado
				FindByPrimaryKey(objSPCSerasaInfo)

				' EOF after FindByPrimaryKey means no loaded row has this Num_spc, so a new row is
				' added. When a row matches, the cursor stays on it and the assignments below
				' update it.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_spc is assigned even on an existing row, where it already equals the key just
			' found.
			Me.Num_spc = objSPCSerasaInfo.Num_spc
			Me.Empresa_spc = objSPCSerasaInfo.Empresa_spc
			Me.Obra_spc = objSPCSerasaInfo.Obra_spc
			Me.NumVen_spc = objSPCSerasaInfo.NumVen_spc
			' Nullable columns check the info's null state and write a database null instead of
			' its value. The other columns are copied unconditionally.
			If objSPCSerasaInfo.IsColumnNull(objSPCSerasaInfo.ColumnNames().TipoPar_spc) Then
				Me.SetColumnNull(objSPCSerasaInfo.ColumnNames().TipoPar_spc)
			Else
				Me.TipoPar_spc = objSPCSerasaInfo.TipoPar_spc
			End If
			Me.NumParc_spc = objSPCSerasaInfo.NumParc_spc
			Me.NumParcGer_spc = objSPCSerasaInfo.NumParcGer_spc
			Me.ValParc_spc = objSPCSerasaInfo.ValParc_spc
			Me.UsrCad_spc = objSPCSerasaInfo.UsrCad_spc
			Me.CodPes_spc = objSPCSerasaInfo.CodPes_spc
			Me.DataCad_spc = objSPCSerasaInfo.DataCad_spc
			Me.Status_spc = objSPCSerasaInfo.Status_spc
			If objSPCSerasaInfo.IsColumnNull(objSPCSerasaInfo.ColumnNames().UsrBaixa_spc) Then
				Me.SetColumnNull(objSPCSerasaInfo.ColumnNames().UsrBaixa_spc)
			Else
				Me.UsrBaixa_spc = objSPCSerasaInfo.UsrBaixa_spc
			End If
			If objSPCSerasaInfo.IsColumnNull(objSPCSerasaInfo.ColumnNames().DataBaixa_spc) Then
				Me.SetColumnNull(objSPCSerasaInfo.ColumnNames().DataBaixa_spc)
			Else
				Me.DataBaixa_spc = objSPCSerasaInfo.DataBaixa_spc
			End If
			Me.DataVenc_spc = objSPCSerasaInfo.DataVenc_spc
			Me.EnviadoPara_spc = objSPCSerasaInfo.EnviadoPara_spc
			Me.NovoIdContrato_spc = objSPCSerasaInfo.NovoIdContrato_spc
			If objSPCSerasaInfo.IsColumnNull(objSPCSerasaInfo.ColumnNames().RastreioEnvio_spc) Then
				Me.SetColumnNull(objSPCSerasaInfo.ColumnNames().RastreioEnvio_spc)
			Else
				Me.RastreioEnvio_spc = objSPCSerasaInfo.RastreioEnvio_spc
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then lets the base Insert handle the SPCSerasaInfo; any exception reaches the
	''' caller unchanged.
	''' </summary>
	Public Sub Insert(ByVal objSPCSerasaInfo As SPCSerasaInfo)
		Try
			ValidaDados(objSPCSerasaInfo)
			MyBase.Insert(objSPCSerasaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert: after validation the info goes to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objSPCSerasaInfo As SPCSerasaInfo)
		Try
			ValidaDados(objSPCSerasaInfo)
			MyBase.Alter(objSPCSerasaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Convenience overload. It wraps the key in a fresh SPCSerasaInfo carrying only Num_spc and
	''' forwards it to the other Delete.
	''' </summary>
	Public Sub Delete(ByVal Num_spc As Int32)
		Try
			ValidaDELETE(Num_spc)
			Dim objSPCSerasaInfo As new SPCSerasaInfo()
				objSPCSerasaInfo.Num_spc = Num_spc

			Delete(objSPCSerasaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then also removes the matching row from the loaded rows so
	''' they no longer contain it. The caller's cursor position and filter are kept.
	''' </summary>
	Public Sub Delete(ByVal objSPCSerasaInfo As SPCSerasaInfo)

		Dim objSPCSerasa As New SPCSerasa()

		Try
			ValidaDELETE(objSPCSerasaInfo.Num_spc)
			MyBase.Delete(objSPCSerasaInfo)


			If RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so position and filter are saved first and
				' restored afterwards.
				ArmazenarPosicaoEFiltro()

				' The lookup uses a key-only info, the same shape Delete(Int32) passes in.
				Dim objSPCSerasaInfoKey As New SPCSerasaInfo()
				objSPCSerasaInfoKey.Num_spc = objSPCSerasaInfo.Num_spc
				FindByPrimaryKey(objSPCSerasaInfoKey)
				' If the key is not among the loaded rows, nothing is removed locally.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Delete and AcceptChanges both use adAffectCurrent, so only the matched row
					' is touched.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs only when rows were loaded, pairing with ArmazenarPosicaoEFiltro above.
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

   ''' <summary>
   ''' Copies the current row into a new SPCSerasaInfo. At EOF or BOF the info comes back with no
   ''' values set, so callers get an object, not Nothing, even for an empty set.
   ''' </summary>
   Public Function GetInfoData() As SPCSerasaInfo

       Dim objSPCSerasaInfo As SPCSerasaInfo = New SPCSerasaInfo()

'Objeto pode estar sem dados inicialização completa dos dados
If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
       ' Nullable columns below are copied only when not null, leaving the info's own default
       ' otherwise. This mirrors the null handling in AddNew.
       objSPCSerasaInfo.Num_spc = Me.Num_spc
       objSPCSerasaInfo.Empresa_spc = Me.Empresa_spc
       objSPCSerasaInfo.Obra_spc = Me.Obra_spc
       objSPCSerasaInfo.NumVen_spc = Me.NumVen_spc
       If Not Me.IsColumnNull("TipoPar_spc") Then
         objSPCSerasaInfo.TipoPar_spc = Me.TipoPar_spc
       End If
       objSPCSerasaInfo.NumParc_spc = Me.NumParc_spc
       objSPCSerasaInfo.NumParcGer_spc = Me.NumParcGer_spc
       objSPCSerasaInfo.ValParc_spc = Me.ValParc_spc
       objSPCSerasaInfo.UsrCad_spc = Me.UsrCad_spc
       objSPCSerasaInfo.CodPes_spc = Me.CodPes_spc
       objSPCSerasaInfo.DataCad_spc = Me.DataCad_spc
       objSPCSerasaInfo.Status_spc = Me.Status_spc
       If Not Me.IsColumnNull("UsrBaixa_spc") Then
         objSPCSerasaInfo.UsrBaixa_spc = Me.UsrBaixa_spc
       End If
       If Not Me.IsColumnNull("DataBaixa_spc") Then
         objSPCSerasaInfo.DataBaixa_spc = Me.DataBaixa_spc
       End If
       objSPCSerasaInfo.DataVenc_spc = Me.DataVenc_spc
       objSPCSerasaInfo.EnviadoPara_spc = Me.EnviadoPara_spc
       objSPCSerasaInfo.NovoIdContrato_spc = Me.NovoIdContrato_spc
       If Not Me.IsColumnNull("RastreioEnvio_spc") Then
         objSPCSerasaInfo.RastreioEnvio_spc = Me.RastreioEnvio_spc
       End If
End If
       Return objSPCSerasaInfo

   End Function

   ''' <summary>
   ''' Column parameter definitions shared by the insert, update and delete commands, the where and
   ''' aggregate builders and the join conditions. Each getter calls CriaADODBAParameter on every
   ''' access instead of storing a result.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public class Parameters 

	Public Shared ReadOnly Property Num_spc As UAUADODB.Parameter
		Get
			' The name carries the @ prefix that GetInsertCommand strips to get the column name.
			' This class passes size 0 for every Int, SmallInt, TinyInt and DateTime parameter.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_spc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_spc", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_spc As UAUADODB.Parameter
		Get
			' String parameters carry their lengths: 5 here, 3 for TipoPar_spc, and 8 for both
			' UsrCad_spc and UsrBaixa_spc.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_spc", SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property NumVen_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVen_spc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property TipoPar_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPar_spc", SqlDbType.VarChar, 3)
		End Get
	End Property

	Public Shared ReadOnly Property NumParc_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_spc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumParcGer_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_spc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property ValParc_spc As UAUADODB.Parameter
		Get
			' Uses the overload that takes an ADO DataTypeEnum and two numbers instead of a
			' SqlDbType and a size.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValParc_spc", UAUADODB.DataTypeEnum.adDouble, 18, 2)
		End Get
	End Property

	Public Shared ReadOnly Property UsrCad_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_spc", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property CodPes_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_spc", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_spc As UAUADODB.Parameter
		Get
			' DateTime with size 0, the same definition as the other two date columns.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_spc", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Status_spc As UAUADODB.Parameter
		Get
			' TinyInt is used for Status_spc, EnviadoPara_spc and NovoIdContrato_spc, matching
			' their Byte properties.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_spc", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property UsrBaixa_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrBaixa_spc", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property DataBaixa_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataBaixa_spc", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property DataVenc_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenc_spc", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property EnviadoPara_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviadoPara_spc", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NovoIdContrato_spc As UAUADODB.Parameter
		Get
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NovoIdContrato_spc", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property RastreioEnvio_spc As UAUADODB.Parameter
		Get
			' SqlDbType.Text with Integer.MaxValue as its size, the largest length passed in this
			' class.
			Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RastreioEnvio_spc", SqlDbType.Text, Integer.MaxValue)
		End Get
	End Property

End Class

   ''' <summary>
   ''' COM-exposed column names as instance properties; ColumnNamesCOM hands one of these out per
   ''' entity. The strings match the ColumnNames constants and the names passed to GetField and
   ''' IsColumnNull.
   ''' </summary>
   <Microsoft.VisualBasic.ComClass()>
   Public class SPCSerasaColumnNames 

	Public ReadOnly Property Num_spc As String
		Get
			Return "Num_spc"
		End Get
	End Property

	Public ReadOnly Property Empresa_spc As String
		Get
			Return "Empresa_spc"
		End Get
	End Property

	Public ReadOnly Property Obra_spc As String
		Get
			Return "Obra_spc"
		End Get
	End Property

	Public ReadOnly Property NumVen_spc As String
		Get
			Return "NumVen_spc"
		End Get
	End Property

	Public ReadOnly Property TipoPar_spc As String
		Get
			Return "TipoPar_spc"
		End Get
	End Property

	Public ReadOnly Property NumParc_spc As String
		Get
			Return "NumParc_spc"
		End Get
	End Property

	Public ReadOnly Property NumParcGer_spc As String
		Get
			Return "NumParcGer_spc"
		End Get
	End Property

	Public ReadOnly Property ValParc_spc As String
		Get
			Return "ValParc_spc"
		End Get
	End Property

	Public ReadOnly Property UsrCad_spc As String
		Get
			Return "UsrCad_spc"
		End Get
	End Property

	Public ReadOnly Property CodPes_spc As String
		Get
			Return "CodPes_spc"
		End Get
	End Property

	Public ReadOnly Property DataCad_spc As String
		Get
			Return "DataCad_spc"
		End Get
	End Property

	Public ReadOnly Property Status_spc As String
		Get
			Return "Status_spc"
		End Get
	End Property

	Public ReadOnly Property UsrBaixa_spc As String
		Get
			Return "UsrBaixa_spc"
		End Get
	End Property

	Public ReadOnly Property DataBaixa_spc As String
		Get
			Return "DataBaixa_spc"
		End Get
	End Property

	Public ReadOnly Property DataVenc_spc As String
		Get
			Return "DataVenc_spc"
		End Get
	End Property

	Public ReadOnly Property EnviadoPara_spc As String
		Get
			Return "EnviadoPara_spc"
		End Get
	End Property

	Public ReadOnly Property NovoIdContrato_spc As String
		Get
			Return "NovoIdContrato_spc"
		End Get
	End Property

	Public ReadOnly Property RastreioEnvio_spc As String
		Get
			' Must stay in step with ColumnNames.RastreioEnvio_spc and the name used in the typed
			' and string properties.
			Return "RastreioEnvio_spc"
		End Get
	End Property


   End Class

   ''' <summary>
   ''' Compile-time constants for the same names, used by the where, aggregate and join tear-offs.
   ''' Unlike SPCSerasaColumnNames, this class is marked not COM-visible.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public class ColumnNames

	''' <summary>
	''' Passed as the column of the WhereParameter, AggregateParameter and JoinCondition built for
	''' Num_spc.
	''' </summary>
	Public const Num_spc As String = "Num_spc"
	Public const Empresa_spc As String = "Empresa_spc"
	Public const Obra_spc As String = "Obra_spc"
	Public const NumVen_spc As String = "NumVen_spc"
	Public const TipoPar_spc As String = "TipoPar_spc"
	Public const NumParc_spc As String = "NumParc_spc"
	Public const NumParcGer_spc As String = "NumParcGer_spc"
	Public const ValParc_spc As String = "ValParc_spc"
	Public const UsrCad_spc As String = "UsrCad_spc"
	Public const CodPes_spc As String = "CodPes_spc"
	Public const DataCad_spc As String = "DataCad_spc"
	Public const Status_spc As String = "Status_spc"
	Public const UsrBaixa_spc As String = "UsrBaixa_spc"
	Public const DataBaixa_spc As String = "DataBaixa_spc"
	Public const DataVenc_spc As String = "DataVenc_spc"
	Public const EnviadoPara_spc As String = "EnviadoPara_spc"
	Public const NovoIdContrato_spc As String = "NovoIdContrato_spc"
	Public const RastreioEnvio_spc As String = "RastreioEnvio_spc"

   End Class


   ''' <summary>
   ''' Holds one Field reference per column, all Nothing at first. The typed properties pass these
   ''' slots to GetField together with the column name.
   ''' </summary>
   Private Class MyFields

	Public Property Num_spc As UAUADODB.Field
	Public Property Empresa_spc As UAUADODB.Field
	Public Property Obra_spc As UAUADODB.Field
	Public Property NumVen_spc As UAUADODB.Field
	Public Property TipoPar_spc As UAUADODB.Field
	Public Property NumParc_spc As UAUADODB.Field
	Public Property NumParcGer_spc As UAUADODB.Field
	Public Property ValParc_spc As UAUADODB.Field
	Public Property UsrCad_spc As UAUADODB.Field
	Public Property CodPes_spc As UAUADODB.Field
	Public Property DataCad_spc As UAUADODB.Field
	Public Property Status_spc As UAUADODB.Field
	Public Property UsrBaixa_spc As UAUADODB.Field
	Public Property DataBaixa_spc As UAUADODB.Field
	Public Property DataVenc_spc As UAUADODB.Field
	Public Property EnviadoPara_spc As UAUADODB.Field
	Public Property NovoIdContrato_spc As UAUADODB.Field
	Public Property RastreioEnvio_spc As UAUADODB.Field

   End Class

   ''' <summary>
   ''' Per-entity where builder. Each column property caches the WhereParameter it gets from TearOff
   ''' on first access, so reading Where.Num_spc twice registers one condition. Reading TearOff
   ''' directly registers a new condition on every read, which is how a column can get two
   ''' conditions.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public class WhereClause

       ''' <summary>
       ''' The entity is stored so the tear-off can reach its Query and QuerySource.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' Created once per clause and shared by all column properties.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               if _tearOff Is Nothing then
                   _tearOff = new TearOffWhereParameter(Me)
               End if

               return _tearOff
           End Get
       End Property

       Private  _tearOff  As TearOffWhereParameter

     ''' <summary>
     ''' Caches the first tear-off result. WhereClauseReset clears it so the next read registers a
     ''' fresh condition.
     ''' </summary>
     Public ReadOnly Property Num_spc() As WhereParameter
       Get
           If _Num_spc_W Is Nothing Then
               _Num_spc_W = TearOff.Num_spc
           End If
           Return _Num_spc_W
       End Get
     End Property

     Public ReadOnly Property Empresa_spc() As WhereParameter
       Get
           If _Empresa_spc_W Is Nothing Then
               _Empresa_spc_W = TearOff.Empresa_spc
           End If
           Return _Empresa_spc_W
       End Get
     End Property

     Public ReadOnly Property Obra_spc() As WhereParameter
       Get
           If _Obra_spc_W Is Nothing Then
               _Obra_spc_W = TearOff.Obra_spc
           End If
           Return _Obra_spc_W
       End Get
     End Property

     Public ReadOnly Property NumVen_spc() As WhereParameter
       Get
           If _NumVen_spc_W Is Nothing Then
               _NumVen_spc_W = TearOff.NumVen_spc
           End If
           Return _NumVen_spc_W
       End Get
     End Property

     Public ReadOnly Property TipoPar_spc() As WhereParameter
       Get
           If _TipoPar_spc_W Is Nothing Then
               _TipoPar_spc_W = TearOff.TipoPar_spc
           End If
           Return _TipoPar_spc_W
       End Get
     End Property

     Public ReadOnly Property NumParc_spc() As WhereParameter
       Get
           If _NumParc_spc_W Is Nothing Then
               _NumParc_spc_W = TearOff.NumParc_spc
           End If
           Return _NumParc_spc_W
       End Get
     End Property

     Public ReadOnly Property NumParcGer_spc() As WhereParameter
       Get
           If _NumParcGer_spc_W Is Nothing Then
               _NumParcGer_spc_W = TearOff.NumParcGer_spc
           End If
           Return _NumParcGer_spc_W
       End Get
     End Property

     Public ReadOnly Property ValParc_spc() As WhereParameter
       Get
           If _ValParc_spc_W Is Nothing Then
               _ValParc_spc_W = TearOff.ValParc_spc
           End If
           Return _ValParc_spc_W
       End Get
     End Property

     Public ReadOnly Property UsrCad_spc() As WhereParameter
       Get
           If _UsrCad_spc_W Is Nothing Then
               _UsrCad_spc_W = TearOff.UsrCad_spc
           End If
           Return _UsrCad_spc_W
       End Get
     End Property

     Public ReadOnly Property CodPes_spc() As WhereParameter
       Get
           If _CodPes_spc_W Is Nothing Then
               _CodPes_spc_W = TearOff.CodPes_spc
           End If
           Return _CodPes_spc_W
       End Get
     End Property

     Public ReadOnly Property DataCad_spc() As WhereParameter
       Get
           If _DataCad_spc_W Is Nothing Then
               _DataCad_spc_W = TearOff.DataCad_spc
           End If
           Return _DataCad_spc_W
       End Get
     End Property

     Public ReadOnly Property Status_spc() As WhereParameter
       Get
           If _Status_spc_W Is Nothing Then
               _Status_spc_W = TearOff.Status_spc
           End If
           Return _Status_spc_W
       End Get
     End Property

     Public ReadOnly Property UsrBaixa_spc() As WhereParameter
       Get
           If _UsrBaixa_spc_W Is Nothing Then
               _UsrBaixa_spc_W = TearOff.UsrBaixa_spc
           End If
           Return _UsrBaixa_spc_W
       End Get
     End Property

     Public ReadOnly Property DataBaixa_spc() As WhereParameter
       Get
           If _DataBaixa_spc_W Is Nothing Then
               _DataBaixa_spc_W = TearOff.DataBaixa_spc
           End If
           Return _DataBaixa_spc_W
       End Get
     End Property

     Public ReadOnly Property DataVenc_spc() As WhereParameter
       Get
           If _DataVenc_spc_W Is Nothing Then
               _DataVenc_spc_W = TearOff.DataVenc_spc
           End If
           Return _DataVenc_spc_W
       End Get
     End Property

     Public ReadOnly Property EnviadoPara_spc() As WhereParameter
       Get
           If _EnviadoPara_spc_W Is Nothing Then
               _EnviadoPara_spc_W = TearOff.EnviadoPara_spc
           End If
           Return _EnviadoPara_spc_W
       End Get
     End Property

     Public ReadOnly Property NovoIdContrato_spc() As WhereParameter
       Get
           If _NovoIdContrato_spc_W Is Nothing Then
               _NovoIdContrato_spc_W = TearOff.NovoIdContrato_spc
           End If
           Return _NovoIdContrato_spc_W
       End Get
     End Property

     Public ReadOnly Property RastreioEnvio_spc() As WhereParameter
       Get
           If _RastreioEnvio_spc_W Is Nothing Then
               _RastreioEnvio_spc_W = TearOff.RastreioEnvio_spc
           End If
           Return _RastreioEnvio_spc_W
       End Get
     End Property


     ''' <summary>
     ''' One cached parameter per column, all cleared together by WhereClauseReset.
     ''' </summary>
     Private _Num_spc_W As WhereParameter = Nothing
     Private _Empresa_spc_W As WhereParameter = Nothing
     Private _Obra_spc_W As WhereParameter = Nothing
     Private _NumVen_spc_W As WhereParameter = Nothing
     Private _TipoPar_spc_W As WhereParameter = Nothing
     Private _NumParc_spc_W As WhereParameter = Nothing
     Private _NumParcGer_spc_W As WhereParameter = Nothing
     Private _ValParc_spc_W As WhereParameter = Nothing
     Private _UsrCad_spc_W As WhereParameter = Nothing
     Private _CodPes_spc_W As WhereParameter = Nothing
     Private _DataCad_spc_W As WhereParameter = Nothing
     Private _Status_spc_W As WhereParameter = Nothing
     Private _UsrBaixa_spc_W As WhereParameter = Nothing
     Private _DataBaixa_spc_W As WhereParameter = Nothing
     Private _DataVenc_spc_W As WhereParameter = Nothing
     Private _EnviadoPara_spc_W As WhereParameter = Nothing
     Private _NovoIdContrato_spc_W As WhereParameter = Nothing
     Private _RastreioEnvio_spc_W As WhereParameter = Nothing

     ''' <summary>
     ''' Clears the cache and flushes the Query's where parameters together. Flushing alone would
     ''' leave cached objects that later reads return without registering them again. Clearing alone
     ''' would leave old conditions in the Query.
     ''' </summary>
     Public Sub WhereClauseReset()

       _Num_spc_W = Nothing
       _Empresa_spc_W = Nothing
       _Obra_spc_W = Nothing
       _NumVen_spc_W = Nothing
       _TipoPar_spc_W = Nothing
       _NumParc_spc_W = Nothing
       _NumParcGer_spc_W = Nothing
       _ValParc_spc_W = Nothing
       _UsrCad_spc_W = Nothing
       _CodPes_spc_W = Nothing
       _DataCad_spc_W = Nothing
       _Status_spc_W = Nothing
       _UsrBaixa_spc_W = Nothing
       _DataBaixa_spc_W = Nothing
       _DataVenc_spc_W = Nothing
       _EnviadoPara_spc_W = Nothing
       _NovoIdContrato_spc_W = Nothing
       _RastreioEnvio_spc_W = Nothing
           Me._entity.Query.FlushWhereParameters()

     End Sub

     ''' <summary>
     ''' Read by the nested tear-off through _clause._entity; a nested class may use the private
     ''' members of its containing class.
     ''' </summary>
     Private _entity As BusinessEntity

     ''' <summary>
     ''' Each read builds a new WhereParameter and adds it to the entity's Query before returning
     ''' it. The returned object is the one already registered.
     ''' </summary>
     <System.Runtime.InteropServices.ComVisible(False)>
     Public Class TearOffWhereParameter

       Public Sub New(ByVal clause As WhereClause)
           Me._clause = clause
       End Sub

       Public ReadOnly Property Num_spc() As WhereParameter
           Get
               ' Every tear-off here uses Operand.equal and takes its type and size from the
               ' matching Parameters definition.
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_spc, Parameters.Num_spc, WhereParameter.Operand.equal)
               ' QuerySource is passed along with the parameter, so the condition is recorded
               ' against this entity's table name.
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Empresa_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_spc, Parameters.Empresa_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Obra_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_spc, Parameters.Obra_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumVen_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_spc, Parameters.NumVen_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property TipoPar_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_spc, Parameters.TipoPar_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParc_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_spc, Parameters.NumParc_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParcGer_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_spc, Parameters.NumParcGer_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property ValParc_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.ValParc_spc, Parameters.ValParc_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrCad_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_spc, Parameters.UsrCad_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property CodPes_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_spc, Parameters.CodPes_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataCad_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_spc, Parameters.DataCad_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Status_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_spc, Parameters.Status_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrBaixa_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrBaixa_spc, Parameters.UsrBaixa_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataBaixa_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DataBaixa_spc, Parameters.DataBaixa_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataVenc_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_spc, Parameters.DataVenc_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property EnviadoPara_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviadoPara_spc, Parameters.EnviadoPara_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NovoIdContrato_spc() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NovoIdContrato_spc, Parameters.NovoIdContrato_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property RastreioEnvio_spc() As WhereParameter
           Get
               ' RastreioEnvio_spc conditions use the Text parameter definition from Parameters.
               Dim where As WhereParameter = New WhereParameter(ColumnNames.RastreioEnvio_spc, Parameters.RastreioEnvio_spc, WhereParameter.Operand.equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property


       ''' <summary>
       ''' Back reference to the owning WhereClause, set once in the constructor.
       ''' </summary>
       Private _clause as WhereClause
     End Class

   End Class

   ''' <summary>
   ''' Aggregate counterpart of WhereClause, with the same cache-on-first-read rule. Its tear-off
   ''' adds an AggregateParameter to the Query without a table name.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       Public ReadOnly Property TearOff As TearOffAggregateParameter
           Get
               if _tearOff Is Nothing then
                   _tearOff = new TearOffAggregateParameter(Me)
               End if

               return _tearOff
           End Get
       End Property

       Private  _tearOff  As TearOffAggregateParameter

     ''' <summary>
     ''' Cached like the where properties; AggregateClauseReset clears it.
     ''' </summary>
     Public ReadOnly Property Num_spc() As AggregateParameter
       Get
           If _Num_spc_W Is Nothing Then
               _Num_spc_W = TearOff.Num_spc
           End If
           Return _Num_spc_W
       End Get
     End Property

     Public ReadOnly Property Empresa_spc() As AggregateParameter
       Get
           If _Empresa_spc_W Is Nothing Then
               _Empresa_spc_W = TearOff.Empresa_spc
           End If
           Return _Empresa_spc_W
       End Get
     End Property

     Public ReadOnly Property Obra_spc() As AggregateParameter
       Get
           If _Obra_spc_W Is Nothing Then
               _Obra_spc_W = TearOff.Obra_spc
           End If
           Return _Obra_spc_W
       End Get
     End Property

     Public ReadOnly Property NumVen_spc() As AggregateParameter
       Get
           If _NumVen_spc_W Is Nothing Then
               _NumVen_spc_W = TearOff.NumVen_spc
           End If
           Return _NumVen_spc_W
       End Get
     End Property

     Public ReadOnly Property TipoPar_spc() As AggregateParameter
       Get
           If _TipoPar_spc_W Is Nothing Then
               _TipoPar_spc_W = TearOff.TipoPar_spc
           End If
           Return _TipoPar_spc_W
       End Get
     End Property

     Public ReadOnly Property NumParc_spc() As AggregateParameter
       Get
           If _NumParc_spc_W Is Nothing Then
               _NumParc_spc_W = TearOff.NumParc_spc
           End If
           Return _NumParc_spc_W
       End Get
     End Property

     Public ReadOnly Property NumParcGer_spc() As AggregateParameter
       Get
           If _NumParcGer_spc_W Is Nothing Then
               _NumParcGer_spc_W = TearOff.NumParcGer_spc
           End If
           Return _NumParcGer_spc_W
       End Get
     End Property

     Public ReadOnly Property ValParc_spc() As AggregateParameter
       Get
           If _ValParc_spc_W Is Nothing Then
               _ValParc_spc_W = TearOff.ValParc_spc
           End If
           Return _ValParc_spc_W
       End Get
     End Property

     Public ReadOnly Property UsrCad_spc() As AggregateParameter
       Get
           If _UsrCad_spc_W Is Nothing Then
               _UsrCad_spc_W = TearOff.UsrCad_spc
           End If
           Return _UsrCad_spc_W
       End Get
     End Property

     Public ReadOnly Property CodPes_spc() As AggregateParameter
       Get
           If _CodPes_spc_W Is Nothing Then
               _CodPes_spc_W = TearOff.CodPes_spc
           End If
           Return _CodPes_spc_W
       End Get
     End Property

     Public ReadOnly Property DataCad_spc() As AggregateParameter
       Get
           If _DataCad_spc_W Is Nothing Then
               _DataCad_spc_W = TearOff.DataCad_spc
           End If
           Return _DataCad_spc_W
       End Get
     End Property

     Public ReadOnly Property Status_spc() As AggregateParameter
       Get
           If _Status_spc_W Is Nothing Then
               _Status_spc_W = TearOff.Status_spc
           End If
           Return _Status_spc_W
       End Get
     End Property

     Public ReadOnly Property UsrBaixa_spc() As AggregateParameter
       Get
           If _UsrBaixa_spc_W Is Nothing Then
               _UsrBaixa_spc_W = TearOff.UsrBaixa_spc
           End If
           Return _UsrBaixa_spc_W
       End Get
     End Property

     Public ReadOnly Property DataBaixa_spc() As AggregateParameter
       Get
           If _DataBaixa_spc_W Is Nothing Then
               _DataBaixa_spc_W = TearOff.DataBaixa_spc
           End If
           Return _DataBaixa_spc_W
       End Get
     End Property

     Public ReadOnly Property DataVenc_spc() As AggregateParameter
       Get
           If _DataVenc_spc_W Is Nothing Then
               _DataVenc_spc_W = TearOff.DataVenc_spc
           End If
           Return _DataVenc_spc_W
       End Get
     End Property

     Public ReadOnly Property EnviadoPara_spc() As AggregateParameter
       Get
           If _EnviadoPara_spc_W Is Nothing Then
               _EnviadoPara_spc_W = TearOff.EnviadoPara_spc
           End If
           Return _EnviadoPara_spc_W
       End Get
     End Property

     Public ReadOnly Property NovoIdContrato_spc() As AggregateParameter
       Get
           If _NovoIdContrato_spc_W Is Nothing Then
               _NovoIdContrato_spc_W = TearOff.NovoIdContrato_spc
           End If
           Return _NovoIdContrato_spc_W
       End Get
     End Property

     Public ReadOnly Property RastreioEnvio_spc() As AggregateParameter
       Get
           If _RastreioEnvio_spc_W Is Nothing Then
               _RastreioEnvio_spc_W = TearOff.RastreioEnvio_spc
           End If
           Return _RastreioEnvio_spc_W
       End Get
     End Property


     Private _Num_spc_W As AggregateParameter = Nothing
     Private _Empresa_spc_W As AggregateParameter = Nothing
     Private _Obra_spc_W As AggregateParameter = Nothing
     Private _NumVen_spc_W As AggregateParameter = Nothing
     Private _TipoPar_spc_W As AggregateParameter = Nothing
     Private _NumParc_spc_W As AggregateParameter = Nothing
     Private _NumParcGer_spc_W As AggregateParameter = Nothing
     Private _ValParc_spc_W As AggregateParameter = Nothing
     Private _UsrCad_spc_W As AggregateParameter = Nothing
     Private _CodPes_spc_W As AggregateParameter = Nothing
     Private _DataCad_spc_W As AggregateParameter = Nothing
     Private _Status_spc_W As AggregateParameter = Nothing
     Private _UsrBaixa_spc_W As AggregateParameter = Nothing
     Private _DataBaixa_spc_W As AggregateParameter = Nothing
     Private _DataVenc_spc_W As AggregateParameter = Nothing
     Private _EnviadoPara_spc_W As AggregateParameter = Nothing
     Private _NovoIdContrato_spc_W As AggregateParameter = Nothing
     Private _RastreioEnvio_spc_W As AggregateParameter = Nothing

     ''' <summary>
     ''' Clears all eighteen cached aggregate parameters and flushes the Query's aggregate list, for
     ''' the same reason as WhereClauseReset.
     ''' </summary>
     Public Sub AggregateClauseReset()

       _Num_spc_W = Nothing
       _Empresa_spc_W = Nothing
       _Obra_spc_W = Nothing
       _NumVen_spc_W = Nothing
       _TipoPar_spc_W = Nothing
       _NumParc_spc_W = Nothing
       _NumParcGer_spc_W = Nothing
       _ValParc_spc_W = Nothing
       _UsrCad_spc_W = Nothing
       _CodPes_spc_W = Nothing
       _DataCad_spc_W = Nothing
       _Status_spc_W = Nothing
       _UsrBaixa_spc_W = Nothing
       _DataBaixa_spc_W = Nothing
       _DataVenc_spc_W = Nothing
       _EnviadoPara_spc_W = Nothing
       _NovoIdContrato_spc_W = Nothing
       _RastreioEnvio_spc_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

     End Sub

     Private _entity As BusinessEntity

     ''' <summary>
     ''' Each read creates a new AggregateParameter from the column constant and its Parameters
     ''' definition and registers it with the Query.
     ''' </summary>
     <System.Runtime.InteropServices.ComVisible(False)>
     Public Class TearOffAggregateParameter

       Public Sub New(ByVal clause As AggregateClause)
           Me._clause = clause
       End Sub

       Public ReadOnly Property Num_spc() As AggregateParameter
           Get
               ' The local is named where but holds an aggregate parameter. AddAggregateParameter
               ' receives no QuerySource, unlike the where tear-off.
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_spc, Parameters.Num_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Empresa_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_spc, Parameters.Empresa_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Obra_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_spc, Parameters.Obra_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumVen_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_spc, Parameters.NumVen_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property TipoPar_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_spc, Parameters.TipoPar_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParc_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_spc, Parameters.NumParc_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParcGer_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_spc, Parameters.NumParcGer_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property ValParc_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValParc_spc, Parameters.ValParc_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrCad_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_spc, Parameters.UsrCad_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property CodPes_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_spc, Parameters.CodPes_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataCad_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_spc, Parameters.DataCad_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Status_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_spc, Parameters.Status_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrBaixa_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrBaixa_spc, Parameters.UsrBaixa_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataBaixa_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataBaixa_spc, Parameters.DataBaixa_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataVenc_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_spc, Parameters.DataVenc_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property EnviadoPara_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviadoPara_spc, Parameters.EnviadoPara_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NovoIdContrato_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NovoIdContrato_spc, Parameters.NovoIdContrato_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property RastreioEnvio_spc() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RastreioEnvio_spc, Parameters.RastreioEnvio_spc)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property


       Private _clause as AggregateClause
     End Class

   End Class

   ''' <summary>
   ''' Wraps one JoinParameter taken from JoinsProxy. Conditions live in that parameter's
   ''' JoinConditions dictionary and the private fields here only cache lookups, so two JoinClause
   ''' objects over the same JoinParameter see the same conditions.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public class JoinClause

       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

       ''' <summary>
       ''' The tear-off is built over the same JoinParameter, not over this JoinClause.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               if _tearOff Is Nothing then
                   _tearOff = new TearOffJoinParameter(Me._joinparameter)
               End if

               return _tearOff
           End Get
       End Property

       Private  _tearOff  As TearOffJoinParameter

       ''' <summary>
       ''' Result column handling is delegated entirely to the JoinParameter.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
           Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Empties the shared dictionary and resets every cache field. A cached field left set would
       ''' hand back a condition that is no longer in the dictionary.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._Num_spc_J = Nothing
           Me._Empresa_spc_J = Nothing
           Me._Obra_spc_J = Nothing
           Me._NumVen_spc_J = Nothing
           Me._TipoPar_spc_J = Nothing
           Me._NumParc_spc_J = Nothing
           Me._NumParcGer_spc_J = Nothing
           Me._ValParc_spc_J = Nothing
           Me._UsrCad_spc_J = Nothing
           Me._CodPes_spc_J = Nothing
           Me._DataCad_spc_J = Nothing
           Me._Status_spc_J = Nothing
           Me._UsrBaixa_spc_J = Nothing
           Me._DataBaixa_spc_J = Nothing
           Me._DataVenc_spc_J = Nothing
           Me._EnviadoPara_spc_J = Nothing
           Me._NovoIdContrato_spc_J = Nothing
           Me._RastreioEnvio_spc_J = Nothing
       End Sub

       ''' <summary>
       ''' Finds or creates a condition keyed by column name. Without FromJoinClause the key is the
       ''' bare name; with one, the name is qualified by that clause's alias. Example: alias T with
       ''' Parameters.Num_spc gives [T].[Num_spc], while Nothing gives Num_spc, the same key the
       ''' Num_spc tear-off checks.
       ''' </summary>
       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition
           Dim cond As JoinCondition
           Dim ColumnParameterName As String
           If FromJoinClause Is Nothing Then
               ColumnParameterName = ColumnParameter.Name.Replace("@", "")
           Else 
               ' Square brackets delimit both the alias and the column name as SQL Server
               ' identifiers.
               ColumnParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
           End If

           ' An existing entry is returned as it is, so the Operand argument only affects newly
           ' created conditions.
           If Me._joinparameter.JoinConditions.ContainsKey(ColumnParameterName) Then
               cond = Me._joinparameter.JoinConditions(ColumnParameterName)
           Else
               ' A new condition starts with the given operand, an empty value and no table name,
               ' and is added to the shared dictionary under the computed key.
               cond = New JoinCondition(ColumnParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
               Me._joinparameter.AddJoinCondition(cond)
           End If


           Return cond
       End Function

	''' <summary>
	''' Caches filled by the column properties below and cleared by ClearJoinConditions.
	''' </summary>
	Private _Num_spc_J As JoinCondition = Nothing
	Private _Empresa_spc_J As JoinCondition = Nothing
	Private _Obra_spc_J As JoinCondition = Nothing
	Private _NumVen_spc_J As JoinCondition = Nothing
	Private _TipoPar_spc_J As JoinCondition = Nothing
	Private _NumParc_spc_J As JoinCondition = Nothing
	Private _NumParcGer_spc_J As JoinCondition = Nothing
	Private _ValParc_spc_J As JoinCondition = Nothing
	Private _UsrCad_spc_J As JoinCondition = Nothing
	Private _CodPes_spc_J As JoinCondition = Nothing
	Private _DataCad_spc_J As JoinCondition = Nothing
	Private _Status_spc_J As JoinCondition = Nothing
	Private _UsrBaixa_spc_J As JoinCondition = Nothing
	Private _DataBaixa_spc_J As JoinCondition = Nothing
	Private _DataVenc_spc_J As JoinCondition = Nothing
	Private _EnviadoPara_spc_J As JoinCondition = Nothing
	Private _NovoIdContrato_spc_J As JoinCondition = Nothing
	Private _RastreioEnvio_spc_J As JoinCondition = Nothing

   ''' <summary>
   ''' The first read looks up or creates the condition through the tear-off and caches it. Later
   ''' reads on this JoinClause return the cached object.
   ''' </summary>
   Public ReadOnly Property Num_spc() As JoinCondition
   Get
     If Me._Num_spc_J Is Nothing Then
       Me._Num_spc_J =  TearOff.Num_spc
     End If
     Return Me._Num_spc_J
   End Get
 End Property

Public ReadOnly Property Empresa_spc() As JoinCondition
   Get
     If Me._Empresa_spc_J Is Nothing Then
       Me._Empresa_spc_J =  TearOff.Empresa_spc
     End If
     Return Me._Empresa_spc_J
   End Get
 End Property

Public ReadOnly Property Obra_spc() As JoinCondition
   Get
     If Me._Obra_spc_J Is Nothing Then
       Me._Obra_spc_J =  TearOff.Obra_spc
     End If
     Return Me._Obra_spc_J
   End Get
 End Property

Public ReadOnly Property NumVen_spc() As JoinCondition
   Get
     If Me._NumVen_spc_J Is Nothing Then
       Me._NumVen_spc_J =  TearOff.NumVen_spc
     End If
     Return Me._NumVen_spc_J
   End Get
 End Property

Public ReadOnly Property TipoPar_spc() As JoinCondition
   Get
     If Me._TipoPar_spc_J Is Nothing Then
       Me._TipoPar_spc_J =  TearOff.TipoPar_spc
     End If
     Return Me._TipoPar_spc_J
   End Get
 End Property

Public ReadOnly Property NumParc_spc() As JoinCondition
   Get
     If Me._NumParc_spc_J Is Nothing Then
       Me._NumParc_spc_J =  TearOff.NumParc_spc
     End If
     Return Me._NumParc_spc_J
   End Get
 End Property

Public ReadOnly Property NumParcGer_spc() As JoinCondition
   Get
     If Me._NumParcGer_spc_J Is Nothing Then
       Me._NumParcGer_spc_J =  TearOff.NumParcGer_spc
     End If
     Return Me._NumParcGer_spc_J
   End Get
 End Property

Public ReadOnly Property ValParc_spc() As JoinCondition
   Get
     If Me._ValParc_spc_J Is Nothing Then
       Me._ValParc_spc_J =  TearOff.ValParc_spc
     End If
     Return Me._ValParc_spc_J
   End Get
 End Property

Public ReadOnly Property UsrCad_spc() As JoinCondition
   Get
     If Me._UsrCad_spc_J Is Nothing Then
       Me._UsrCad_spc_J =  TearOff.UsrCad_spc
     End If
     Return Me._UsrCad_spc_J
   End Get
 End Property

Public ReadOnly Property CodPes_spc() As JoinCondition
   Get
     If Me._CodPes_spc_J Is Nothing Then
       Me._CodPes_spc_J =  TearOff.CodPes_spc
     End If
     Return Me._CodPes_spc_J
   End Get
 End Property

Public ReadOnly Property DataCad_spc() As JoinCondition
   Get
     If Me._DataCad_spc_J Is Nothing Then
       Me._DataCad_spc_J =  TearOff.DataCad_spc
     End If
     Return Me._DataCad_spc_J
   End Get
 End Property

Public ReadOnly Property Status_spc() As JoinCondition
   Get
     If Me._Status_spc_J Is Nothing Then
       Me._Status_spc_J =  TearOff.Status_spc
     End If
     Return Me._Status_spc_J
   End Get
 End Property

Public ReadOnly Property UsrBaixa_spc() As JoinCondition
   Get
     If Me._UsrBaixa_spc_J Is Nothing Then
       Me._UsrBaixa_spc_J =  TearOff.UsrBaixa_spc
     End If
     Return Me._UsrBaixa_spc_J
   End Get
 End Property

Public ReadOnly Property DataBaixa_spc() As JoinCondition
   Get
     If Me._DataBaixa_spc_J Is Nothing Then
       Me._DataBaixa_spc_J =  TearOff.DataBaixa_spc
     End If
     Return Me._DataBaixa_spc_J
   End Get
 End Property

Public ReadOnly Property DataVenc_spc() As JoinCondition
   Get
     If Me._DataVenc_spc_J Is Nothing Then
       Me._DataVenc_spc_J =  TearOff.DataVenc_spc
     End If
     Return Me._DataVenc_spc_J
   End Get
 End Property

Public ReadOnly Property EnviadoPara_spc() As JoinCondition
   Get
     If Me._EnviadoPara_spc_J Is Nothing Then
       Me._EnviadoPara_spc_J =  TearOff.EnviadoPara_spc
     End If
     Return Me._EnviadoPara_spc_J
   End Get
 End Property

Public ReadOnly Property NovoIdContrato_spc() As JoinCondition
   Get
     If Me._NovoIdContrato_spc_J Is Nothing Then
       Me._NovoIdContrato_spc_J =  TearOff.NovoIdContrato_spc
     End If
     Return Me._NovoIdContrato_spc_J
   End Get
 End Property

Public ReadOnly Property RastreioEnvio_spc() As JoinCondition
   Get
     If Me._RastreioEnvio_spc_J Is Nothing Then
       Me._RastreioEnvio_spc_J =  TearOff.RastreioEnvio_spc
     End If
     Return Me._RastreioEnvio_spc_J
   End Get
 End Property

     ''' <summary>
     ''' Shared with the tear-off and with any other JoinClause built over the same JoinParameter.
     ''' </summary>
     Private _joinparameter As JoinParameter

     ''' <summary>
     ''' Looks up or creates by column name, so repeated reads return the same condition. The where
     ''' tear-off, by contrast, adds a new one on each read.
     ''' </summary>
     <System.Runtime.InteropServices.ComVisible(False)>
     Public class TearOffJoinParameter
       Public Sub New(ByVal clause as JoinParameter)
           Me._clause = clause
       End Sub

       Private _clause as JoinParameter

       Public ReadOnly Property Num_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               ' This literal key must match the name the condition is stored under;
               ' ColumnNames.Num_spc holds the same text.
               If Me._clause.JoinConditions.ContainsKey("Num_spc") Then
                   where = Me._clause.JoinConditions("Num_spc")
               Else 
                   ' New conditions take Operand.equal, the same empty string and Nothing as in
                   ' AddJoinCondition, but pass SPCSerasa as the last argument instead of Nothing.
                   where = new JoinCondition(ColumnNames.Num_spc, Parameters.Num_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property Empresa_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("Empresa_spc") Then
                   where = Me._clause.JoinConditions("Empresa_spc")
               Else 
                   where = new JoinCondition(ColumnNames.Empresa_spc, Parameters.Empresa_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property Obra_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("Obra_spc") Then
                   where = Me._clause.JoinConditions("Obra_spc")
               Else 
                   where = new JoinCondition(ColumnNames.Obra_spc, Parameters.Obra_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property NumVen_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("NumVen_spc") Then
                   where = Me._clause.JoinConditions("NumVen_spc")
               Else 
                   where = new JoinCondition(ColumnNames.NumVen_spc, Parameters.NumVen_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property TipoPar_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("TipoPar_spc") Then
                   where = Me._clause.JoinConditions("TipoPar_spc")
               Else 
                   where = new JoinCondition(ColumnNames.TipoPar_spc, Parameters.TipoPar_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property NumParc_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("NumParc_spc") Then
                   where = Me._clause.JoinConditions("NumParc_spc")
               Else 
                   where = new JoinCondition(ColumnNames.NumParc_spc, Parameters.NumParc_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property NumParcGer_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("NumParcGer_spc") Then
                   where = Me._clause.JoinConditions("NumParcGer_spc")
               Else 
                   where = new JoinCondition(ColumnNames.NumParcGer_spc, Parameters.NumParcGer_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property ValParc_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("ValParc_spc") Then
                   where = Me._clause.JoinConditions("ValParc_spc")
               Else 
                   where = new JoinCondition(ColumnNames.ValParc_spc, Parameters.ValParc_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property UsrCad_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("UsrCad_spc") Then
                   where = Me._clause.JoinConditions("UsrCad_spc")
               Else 
                   where = new JoinCondition(ColumnNames.UsrCad_spc, Parameters.UsrCad_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property CodPes_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("CodPes_spc") Then
                   where = Me._clause.JoinConditions("CodPes_spc")
               Else 
                   where = new JoinCondition(ColumnNames.CodPes_spc, Parameters.CodPes_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property DataCad_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("DataCad_spc") Then
                   where = Me._clause.JoinConditions("DataCad_spc")
               Else 
                   where = new JoinCondition(ColumnNames.DataCad_spc, Parameters.DataCad_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property Status_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("Status_spc") Then
                   where = Me._clause.JoinConditions("Status_spc")
               Else 
                   where = new JoinCondition(ColumnNames.Status_spc, Parameters.Status_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property UsrBaixa_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("UsrBaixa_spc") Then
                   where = Me._clause.JoinConditions("UsrBaixa_spc")
               Else 
                   where = new JoinCondition(ColumnNames.UsrBaixa_spc, Parameters.UsrBaixa_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property DataBaixa_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("DataBaixa_spc") Then
                   where = Me._clause.JoinConditions("DataBaixa_spc")
               Else 
                   where = new JoinCondition(ColumnNames.DataBaixa_spc, Parameters.DataBaixa_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property DataVenc_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("DataVenc_spc") Then
                   where = Me._clause.JoinConditions("DataVenc_spc")
               Else 
                   where = new JoinCondition(ColumnNames.DataVenc_spc, Parameters.DataVenc_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property EnviadoPara_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("EnviadoPara_spc") Then
                   where = Me._clause.JoinConditions("EnviadoPara_spc")
               Else 
                   where = new JoinCondition(ColumnNames.EnviadoPara_spc, Parameters.EnviadoPara_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property NovoIdContrato_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("NovoIdContrato_spc") Then
                   where = Me._clause.JoinConditions("NovoIdContrato_spc")
               Else 
                   where = new JoinCondition(ColumnNames.NovoIdContrato_spc, Parameters.NovoIdContrato_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

       Public ReadOnly Property RastreioEnvio_spc() As JoinCondition
           Get
               Dim where as JoinCondition
               If Me._clause.JoinConditions.ContainsKey("RastreioEnvio_spc") Then
                   where = Me._clause.JoinConditions("RastreioEnvio_spc")
               Else 
                   ' The last column follows the same pattern, using the Text parameter
                   ' definition.
                   where = new JoinCondition(ColumnNames.RastreioEnvio_spc, Parameters.RastreioEnvio_spc, "", WhereParameter.Operand.equal, False, Nothing, "SPCSerasa")
                   Me._clause.AddJoinCondition(where)
               End If
               return where
           End Get
       End Property

     End Class

   End Class


   ''' <summary>
   ''' Joins list typed for this entity. Its indexer wraps the stored JoinParameter for an alias in
   ''' a JoinClause.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
   Public Class JoinsProxy
       Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


   ''' <summary>
   ''' Returns a new JoinClause on every call, so its cached condition fields do not carry over
   ''' between calls. The conditions themselves stay in the shared JoinParameter. An alias not in
   ''' the list yields Nothing.
   ''' </summary>
   Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
       Get
           If MyBase.Contains(JoinedAlias) Then
               Return New JoinClause(MyBase.Item(JoinedAlias))
           Else
               Return Nothing
           End If
       End Get
   End Property
   End Class

End Class
