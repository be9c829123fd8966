' Maps the AsoMonitBiologica table, keyed by NumAso_mbAso, NumCapRH_mbAso and NumSeq_mbAso, onto a
' SqlClientEntity row set with typed and string-typed column accessors. Rows come in through
' LoadAll or LoadByPrimaryKey. Writes take AsoMonitBiologicaInfo objects through AddNew, Insert,
' Alter and Delete. The Protected Overrides command builders create ADO commands from one shared
' set of Parameters factories. Where, Aggregate and Joins are created on first read and register
' column conditions on the base Query. ColumnNames, AsoMonitBiologicaColumnNames and Parameters
' spell each column identically, and the SQL builders depend on that.
Imports System
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Abstract base for the entity. The row set, cursor, DefaultView and Query all belong to
''' SqlClientEntity; this class supplies the table name, the column accessors, the command builders
''' and the clause helpers on top of them.
''' </summary>
Public MustInherit Class _AsoMonitBiologica

	Inherits SqlClientEntity


	''' <summary>
	''' Holds one Field slot per column. Every typed accessor passes its slot to MyBase.GetField
	''' together with the column name, so a new column needs a matching MyFields property as well as
	''' entries in ColumnNames and Parameters.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Backing store for the Where property. It stays Nothing until the first read, so an entity
	''' that never filters never creates a WhereClause.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Backing store for Aggregate. It is created on first read and stays bound to this entity from
	''' then on.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Backing store for Joins. Its first read also hands the proxy to MyBase.Query.SetJoins, so
	''' the instance kept here is the one the query holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing


   ''' <summary>
   ''' Every piece of SQL text written in this class, and every where registration, reads the table
   ''' name from QuerySource. Setting it in the constructor means it is in place before any load,
   ''' command or clause can use it.
   ''' </summary>
   Public Sub New() 
       Me.QuerySource = "AsoMonitBiologica"
   End Sub

   ''' <summary>
   ''' Only forwards to the base. The overload taking AsoMonitBiologicaInfo calls MyBase.AddNew
   ''' directly, so anything added to this override, or to an override of it in a subclass, is
   ''' skipped on that path.
   ''' </summary>
   Public Overrides Sub AddNew()
       MyBase.AddNew()
       
   End Sub
		
   ''' <summary>
   ''' Reads every column of every row with a SELECT that has no parameters. Here the table name is
   ''' used without brackets, whereas LoadByPrimaryKey and the command builders wrap it in square
   ''' brackets.
   ''' </summary>
   Public Function LoadAll() As Boolean
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
   End Function

   ''' <summary>
   ''' Loads the rows matching the three-part key. The key values travel in listParams, keyed by the
   ''' Parameter objects from the Parameters class, and the predicate text comes from
   ''' MyBase.GetWherePrimaryKey. The Boolean returned is whatever MyBase.LoadFromSql returns for
   ''' that text and those parameters.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(NumAso_mbAso as Integer, NumCapRH_mbAso as Integer, NumSeq_mbAso as Integer) As Boolean

	' Keys are the Parameter objects and values are the caller's integers. They are added in
	' NumAso, NumCapRH, NumSeq order, which is the order GetDeleteCommand appends them and
	' GetPrimaryKeyFields lists them.
	Dim listParams As New ListDictionary()
	Dim sqlWhere As String = ""
       listParams.Add(_AsoMonitBiologica.Parameters.NumAso_mbAso, NumAso_mbAso)
       listParams.Add(_AsoMonitBiologica.Parameters.NumCapRH_mbAso, NumCapRH_mbAso)
       listParams.Add(_AsoMonitBiologica.Parameters.NumSeq_mbAso, NumSeq_mbAso)

	' The statement starts with whatever CriaDeclaracaoParametros produces from listParams, and
	' the SELECT is appended after it, so the declarations come before the query in a single
	' string.
	Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
	' sqlWhere is still empty at this point, so the text ends with the bare WHERE keyword. The
	' predicate is fetched on the next line and joined on at the call. For example, the final text
	' is the declarations, then SELECT * FROM [AsoMonitBiologica] WHERE, then the key predicate.
	sqlAccess += "SELECT * FROM " & "[" & Me.QuerySource & "] WHERE " & sqlWhere
	sqlWhere = MyBase.GetWherePrimaryKey()

       ' listParams is passed alongside the text so that LoadFromSql can bind the three key values
       ' to the declared parameters.
       Return MyBase.LoadFromSql(sqlAccess & sqlWhere, listParams)
   End Function

   ''' <summary>
   ''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
   ''' </summary>
   Private bq As AsoMonitBiologicaColumnNames = Nothing
''' <summary>
''' After the first call, every call returns the same AsoMonitBiologicaColumnNames instance. Callers
''' get the column strings through properties, which the ComVisible(False) ColumnNames constants do
''' not offer them.
''' </summary>
Public Function ColumnNamesCOM() As AsoMonitBiologicaColumnNames
	If bq Is Nothing Then
		bq = New AsoMonitBiologicaColumnNames()
	End If
	Return bq
End Function

   
   ''' <summary>
   ''' Typed accessors read and write the current row. Each one passes its MyFields slot plus the
   ''' literal column name to MyBase.GetField and converts the value through the matching GetX or
   ''' SetX helper. The literal repeats the ColumnNames constant, so both must change together when
   ''' a column is renamed.
   ''' </summary>
   Public Overridable Property NumAso_mbAso As Integer
       Get
           Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAso_mbAso, "NumAso_mbAso"))
       End Get
       Set(ByVal value As Integer)
           MyBase.SetInteger(MyBase.GetField(Me.fields.NumAso_mbAso, "NumAso_mbAso"), value)
       End Set
   End Property

   Public Overridable Property NumCapRH_mbAso As Integer
       Get
           Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_mbAso, "NumCapRH_mbAso"))
       End Get
       Set(ByVal value As Integer)
           MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_mbAso, "NumCapRH_mbAso"), value)
       End Set
   End Property

   Public Overridable Property NumSeq_mbAso As Integer
       Get
           Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSeq_mbAso, "NumSeq_mbAso"))
       End Get
       Set(ByVal value As Integer)
           MyBase.SetInteger(MyBase.GetField(Me.fields.NumSeq_mbAso, "NumSeq_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' String columns go through GetString and SetString. The Parameters entry for this column is
   ''' VarChar of size 20, the same size used for CodAnalise_mbAso and CRMRespMonitoracao_mbAso.
   ''' </summary>
   Public Overridable Property CodAgenteQuimico_mbAso As String
       Get
           Return MyBase.GetString(MyBase.GetField(Me.fields.CodAgenteQuimico_mbAso, "CodAgenteQuimico_mbAso"))
       End Get
       Set(ByVal value As String)
           MyBase.SetString(MyBase.GetField(Me.fields.CodAgenteQuimico_mbAso, "CodAgenteQuimico_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' Short properties map to SmallInt parameters. TipoAgenteQuimico_mbAso and TipoTabCodAnal_mbAso
   ''' are the two columns of this kind.
   ''' </summary>
   Public Overridable Property TipoAgenteQuimico_mbAso As Short
       Get
           Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoAgenteQuimico_mbAso, "TipoAgenteQuimico_mbAso"))
       End Get
       Set(ByVal value As Short)
           MyBase.SetShort(MyBase.GetField(Me.fields.TipoAgenteQuimico_mbAso, "TipoAgenteQuimico_mbAso"), value)
       End Set
   End Property

   Public Overridable Property CodAnalise_mbAso As String
       Get
           Return MyBase.GetString(MyBase.GetField(Me.fields.CodAnalise_mbAso, "CodAnalise_mbAso"))
       End Get
       Set(ByVal value As String)
           MyBase.SetString(MyBase.GetField(Me.fields.CodAnalise_mbAso, "CodAnalise_mbAso"), value)
       End Set
   End Property

   Public Overridable Property TipoTabCodAnal_mbAso As Short
       Get
           Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoTabCodAnal_mbAso, "TipoTabCodAnal_mbAso"))
       End Get
       Set(ByVal value As Short)
           MyBase.SetShort(MyBase.GetField(Me.fields.TipoTabCodAnal_mbAso, "TipoTabCodAnal_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' Byte properties map to TinyInt parameters. The four byte columns (MaterialBiologico_mbAso,
   ''' ExpExcessiva_mbAso, OrdemExame_mbAso and IndResultado_mbAso) are copied by AddNew and
   ''' GetInfoData with no null check, unlike every other non-key column.
   ''' </summary>
   Public Overridable Property MaterialBiologico_mbAso As Byte
       Get
           Return MyBase.GetByte(MyBase.GetField(Me.fields.MaterialBiologico_mbAso, "MaterialBiologico_mbAso"))
       End Get
       Set(ByVal value As Byte)
           MyBase.SetByte(MyBase.GetField(Me.fields.MaterialBiologico_mbAso, "MaterialBiologico_mbAso"), value)
       End Set
   End Property

   Public Overridable Property ExpExcessiva_mbAso As Byte
       Get
           Return MyBase.GetByte(MyBase.GetField(Me.fields.ExpExcessiva_mbAso, "ExpExcessiva_mbAso"))
       End Get
       Set(ByVal value As Byte)
           MyBase.SetByte(MyBase.GetField(Me.fields.ExpExcessiva_mbAso, "ExpExcessiva_mbAso"), value)
       End Set
   End Property

   Public Overridable Property OrdemExame_mbAso As Byte
       Get
           Return MyBase.GetByte(MyBase.GetField(Me.fields.OrdemExame_mbAso, "OrdemExame_mbAso"))
       End Get
       Set(ByVal value As Byte)
           MyBase.SetByte(MyBase.GetField(Me.fields.OrdemExame_mbAso, "OrdemExame_mbAso"), value)
       End Set
   End Property

   Public Overridable Property IndResultado_mbAso As Byte
       Get
           Return MyBase.GetByte(MyBase.GetField(Me.fields.IndResultado_mbAso, "IndResultado_mbAso"))
       End Get
       Set(ByVal value As Byte)
           MyBase.SetByte(MyBase.GetField(Me.fields.IndResultado_mbAso, "IndResultado_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' DateTime columns map to DateTime parameters. In AddNew and GetInfoData,
   ''' DataIniMonitoracao_mbAso and DataFimMonitoracao_mbAso are treated as nullable and copied only
   ''' when the source column is not NULL.
   ''' </summary>
   Public Overridable Property DataIniMonitoracao_mbAso As DateTime
       Get
           Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIniMonitoracao_mbAso, "DataIniMonitoracao_mbAso"))
       End Get
       Set(ByVal value As DateTime)
           MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIniMonitoracao_mbAso, "DataIniMonitoracao_mbAso"), value)
       End Set
   End Property

   Public Overridable Property DataFimMonitoracao_mbAso As DateTime
       Get
           Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFimMonitoracao_mbAso, "DataFimMonitoracao_mbAso"))
       End Get
       Set(ByVal value As DateTime)
           MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFimMonitoracao_mbAso, "DataFimMonitoracao_mbAso"), value)
       End Set
   End Property

   Public Overridable Property CRMRespMonitoracao_mbAso As String
       Get
           Return MyBase.GetString(MyBase.GetField(Me.fields.CRMRespMonitoracao_mbAso, "CRMRespMonitoracao_mbAso"))
       End Get
       Set(ByVal value As String)
           MyBase.SetString(MyBase.GetField(Me.fields.CRMRespMonitoracao_mbAso, "CRMRespMonitoracao_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' Its parameter is VarChar of size 5, the shortest string column in this table.
   ''' </summary>
   Public Overridable Property UFRespMonitoracao_mbAso As String
       Get
           Return MyBase.GetString(MyBase.GetField(Me.fields.UFRespMonitoracao_mbAso, "UFRespMonitoracao_mbAso"))
       End Get
       Set(ByVal value As String)
           MyBase.SetString(MyBase.GetField(Me.fields.UFRespMonitoracao_mbAso, "UFRespMonitoracao_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' DataAlt_mbAso and UsrAlt_mbAso are set from the caller's info object like any other column.
   ''' Nothing in this class fills them on its own.
   ''' </summary>
   Public Overridable Property DataAlt_mbAso As DateTime
       Get
           Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_mbAso, "DataAlt_mbAso"))
       End Get
       Set(ByVal value As DateTime)
           MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_mbAso, "DataAlt_mbAso"), value)
       End Set
   End Property

   ''' <summary>
   ''' Its parameter is VarChar of size 8. AddNew and GetInfoData treat it as nullable.
   ''' </summary>
   Public Overridable Property UsrAlt_mbAso As String
       Get
           Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_mbAso, "UsrAlt_mbAso"))
       End Get
       Set(ByVal value As String)
           MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_mbAso, "UsrAlt_mbAso"), value)
       End Set
   End Property


   ''' <summary>
   ''' String views of each column. A NULL column reads as String.Empty, and assigning String.Empty
   ''' writes NULL through SetColumnNull instead of storing a value. Any other text is converted by
   ''' the base SetXAsString helper and stored through the typed property. For example,
   ''' s_NumSeq_mbAso = "3" calls the NumSeq_mbAso setter with the converted value.
   ''' </summary>
   Public Overridable Property s_NumAso_mbAso As String
       Get
           ' The null test runs first, so GetIntegerAsString is only reached when the column holds
           ' a value.
           If Me.IsColumnNull("NumAso_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAso_mbAso, "NumAso_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           ' The = comparison uses VB string equality, under which Nothing also equals
           ' String.Empty, so assigning Nothing writes NULL as well.
           If value = String.Empty Then
               Me.SetColumnNull("NumAso_mbAso")
           Else
		' The value goes through the typed setter rather than SetInteger directly, so an override
		' of NumAso_mbAso in a subclass also sees values assigned as text.
		NumAso_mbAso = MyBase.SetIntegerAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_NumCapRH_mbAso As String
       Get
           If Me.IsColumnNull("NumCapRH_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_mbAso, "NumCapRH_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("NumCapRH_mbAso")
           Else
		NumCapRH_mbAso = MyBase.SetIntegerAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_NumSeq_mbAso As String
       Get
           If Me.IsColumnNull("NumSeq_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSeq_mbAso, "NumSeq_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("NumSeq_mbAso")
           Else
		NumSeq_mbAso = MyBase.SetIntegerAsString(value)
           End If
       End Set
   End Property

   ''' <summary>
   ''' Writing String.Empty always stores NULL, so an empty string value cannot be written through
   ''' this property. The typed CodAgenteQuimico_mbAso property is the route for that.
   ''' </summary>
   Public Overridable Property s_CodAgenteQuimico_mbAso As String
       Get
           If Me.IsColumnNull("CodAgenteQuimico_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodAgenteQuimico_mbAso, "CodAgenteQuimico_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("CodAgenteQuimico_mbAso")
           Else
		CodAgenteQuimico_mbAso = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_TipoAgenteQuimico_mbAso As String
       Get
           If Me.IsColumnNull("TipoAgenteQuimico_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.TipoAgenteQuimico_mbAso, "TipoAgenteQuimico_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("TipoAgenteQuimico_mbAso")
           Else
		TipoAgenteQuimico_mbAso = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_CodAnalise_mbAso As String
       Get
           If Me.IsColumnNull("CodAnalise_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodAnalise_mbAso, "CodAnalise_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("CodAnalise_mbAso")
           Else
		CodAnalise_mbAso = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_TipoTabCodAnal_mbAso As String
       Get
           If Me.IsColumnNull("TipoTabCodAnal_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.TipoTabCodAnal_mbAso, "TipoTabCodAnal_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("TipoTabCodAnal_mbAso")
           Else
		TipoTabCodAnal_mbAso = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_MaterialBiologico_mbAso As String
       Get
           If Me.IsColumnNull("MaterialBiologico_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.MaterialBiologico_mbAso, "MaterialBiologico_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("MaterialBiologico_mbAso")
           Else
		MaterialBiologico_mbAso = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_ExpExcessiva_mbAso As String
       Get
           If Me.IsColumnNull("ExpExcessiva_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ExpExcessiva_mbAso, "ExpExcessiva_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("ExpExcessiva_mbAso")
           Else
		ExpExcessiva_mbAso = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_OrdemExame_mbAso As String
       Get
           If Me.IsColumnNull("OrdemExame_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.OrdemExame_mbAso, "OrdemExame_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("OrdemExame_mbAso")
           Else
		OrdemExame_mbAso = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_IndResultado_mbAso As String
       Get
           If Me.IsColumnNull("IndResultado_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndResultado_mbAso, "IndResultado_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("IndResultado_mbAso")
           Else
		IndResultado_mbAso = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property

   ''' <summary>
   ''' The date text is parsed by SetDateTimeAsString and formatted by GetDateTimeAsString. Both
   ''' formats are decided in the base class, not here.
   ''' </summary>
   Public Overridable Property s_DataIniMonitoracao_mbAso As String
       Get
           If Me.IsColumnNull("DataIniMonitoracao_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataIniMonitoracao_mbAso, "DataIniMonitoracao_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("DataIniMonitoracao_mbAso")
           Else
		DataIniMonitoracao_mbAso = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_DataFimMonitoracao_mbAso As String
       Get
           If Me.IsColumnNull("DataFimMonitoracao_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFimMonitoracao_mbAso, "DataFimMonitoracao_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("DataFimMonitoracao_mbAso")
           Else
		DataFimMonitoracao_mbAso = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_CRMRespMonitoracao_mbAso As String
       Get
           If Me.IsColumnNull("CRMRespMonitoracao_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CRMRespMonitoracao_mbAso, "CRMRespMonitoracao_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("CRMRespMonitoracao_mbAso")
           Else
		CRMRespMonitoracao_mbAso = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_UFRespMonitoracao_mbAso As String
       Get
           If Me.IsColumnNull("UFRespMonitoracao_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UFRespMonitoracao_mbAso, "UFRespMonitoracao_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("UFRespMonitoracao_mbAso")
           Else
		UFRespMonitoracao_mbAso = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_DataAlt_mbAso As String
       Get
           If Me.IsColumnNull("DataAlt_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_mbAso, "DataAlt_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("DataAlt_mbAso")
           Else
		DataAlt_mbAso = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property

   Public Overridable Property s_UsrAlt_mbAso As String
       Get
           If Me.IsColumnNull("UsrAlt_mbAso") Then
               Return String.Empty
           Else
               Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_mbAso, "UsrAlt_mbAso"))
           End If
       End Get
       Set(ByVal value As String)
           If value = String.Empty Then
               Me.SetColumnNull("UsrAlt_mbAso")
           Else
		UsrAlt_mbAso = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property


   ''' <summary>
   ''' Created on first read and bound to this entity. The same WhereClause, with its cached
   ''' parameters, is returned from then on. Because the property is read-only, conditions are
   ''' cleared through WhereClauseReset rather than by replacing the clause.
   ''' </summary>
   Public ReadOnly Property Where As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return _whereClause
       End Get
   End Property

   ''' <summary>
   ''' Uses the same lazy pattern as Where. AggregateClauseReset clears both this clause's cached
   ''' parameters and the query's aggregate list.
   ''' </summary>
   Public ReadOnly Property Aggregate As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
           End If  
           Return _aggregateClause
       End Get
   End Property

   ''' <summary>
   ''' Builds the INSERT from the parameter list itself. Each parameter name minus its @ becomes a
   ''' bracketed column, and each parameter adds one ? placeholder. With all 17 parameters the text
   ''' reads INSERT INTO [AsoMonitBiologica] ([NumAso_mbAso],[NumCapRH_mbAso],...,[UsrAlt_mbAso])
   ''' VALUES (?,?,...,?), so the i-th placeholder is bound to the i-th appended parameter.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As Command
   	Dim cmd As Command = New CommandClass() 
	Dim cols As New StringBuilder
	Dim values As New StringBuilder
	
	' adCmdText makes ADO treat CommandText as literal SQL rather than as a table or stored
	' procedure name.
	cmd.CommandType = CommandTypeEnum.adCmdText

	' CreateParameters always appends 17 parameters, so the loop below always runs and the
	' trailing-comma trim never sees an empty builder.
	CreateParameters(cmd)
	
       For Each p As Parameter In cmd.Parameters
           cols.Append("[")
           ' Only the @ is removed. A parameter name must therefore equal its column name with a
           ' leading @ for the generated column list to name real columns.
           cols.Append(p.Name.Replace("@", ""))
           cols.Append("],")
           values.Append("?,")
       Next
       
       ' ToString(0, Length - 1) drops the final comma from each list. For example, [A],[B],
       ' becomes [A],[B] and ?,?, becomes ?,?.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
               Me.QuerySource, cols.ToString(0, cols.Length - 1), values.ToString(0, values.Length - 1))

       Return cmd
   End Function

   ''' <summary>
   ''' Uses the same 17 parameters as the insert. The UPDATE text itself comes from
   ''' MyBase.GetSQLUpdate, which is given the filled parameter collection.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As Command
   
       Dim cmd As Command = New CommandClass() 
	
	cmd.CommandType = CommandTypeEnum.adCmdText

	' This call must come before GetSQLUpdate. The command is new, so until this runs
	' cmd.Parameters is empty and GetSQLUpdate would receive no columns.
	CreateParameters(cmd)

       cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
           
       Return cmd
   End Function

   ''' <summary>
   ''' The delete command carries only the three key parameters, in GetPrimaryKeyFields order, and
   ''' puts the parameter declarations that CriaDeclaracaoParametros builds from them before the
   ''' DELETE.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As Command

   	Dim sql As New StringBuilder()
   	
       Dim cmd As Command = New CommandClass() 
	
	cmd.CommandType = CommandTypeEnum.adCmdText

       cmd.Parameters.Append(Parameters.NumAso_mbAso)
       cmd.Parameters.Append(Parameters.NumCapRH_mbAso)
       cmd.Parameters.Append(Parameters.NumSeq_mbAso)

	' This assigns rather than appends, so the declarations start the text and the DELETE follows
	' them on the next line.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
       ' The predicate comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
       ' loading by key and deleting by key select rows with the same condition text.
       cmd.CommandText += "DELETE FROM " & "[" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
	
       Return (cmd)
   End Function


   ''' <summary>
   ''' Appends one parameter per column, in table order. GetInsertCommand depends on this order
   ''' because its ? placeholders are positional, and any column left out here is left out of the
   ''' insert and of the collection given to GetSQLUpdate. Every Parameters property read calls
   ''' CriaADODBAParameter again, so each command gets its own call per column.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command) 

       cmd.Parameters.Append(Parameters.NumAso_mbAso)
       cmd.Parameters.Append(Parameters.NumCapRH_mbAso)
       cmd.Parameters.Append(Parameters.NumSeq_mbAso)
       cmd.Parameters.Append(Parameters.CodAgenteQuimico_mbAso)
       cmd.Parameters.Append(Parameters.TipoAgenteQuimico_mbAso)
       cmd.Parameters.Append(Parameters.CodAnalise_mbAso)
       cmd.Parameters.Append(Parameters.TipoTabCodAnal_mbAso)
       cmd.Parameters.Append(Parameters.MaterialBiologico_mbAso)
       cmd.Parameters.Append(Parameters.ExpExcessiva_mbAso)
       cmd.Parameters.Append(Parameters.OrdemExame_mbAso)
       cmd.Parameters.Append(Parameters.IndResultado_mbAso)
       cmd.Parameters.Append(Parameters.DataIniMonitoracao_mbAso)
       cmd.Parameters.Append(Parameters.DataFimMonitoracao_mbAso)
       cmd.Parameters.Append(Parameters.CRMRespMonitoracao_mbAso)
       cmd.Parameters.Append(Parameters.UFRespMonitoracao_mbAso)
       cmd.Parameters.Append(Parameters.DataAlt_mbAso)
       cmd.Parameters.Append(Parameters.UsrAlt_mbAso)

   End Sub

    ''' <summary>
    ''' Lists the key columns in the same NumAso, NumCapRH, NumSeq order used by LoadByPrimaryKey,
    ''' GetDeleteCommand and both Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String(){	ColumnNames.NumAso_mbAso, 	ColumnNames.NumCapRH_mbAso, 	ColumnNames.NumSeq_mbAso	}
   End Function	

   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. For
   ''' example, Index 2 with five rows rewinds and calls MoveNext twice, landing on the third row.
   ''' An Index of zero or less lands on the first row. On an empty set, Index 0 takes the first
   ''' branch, where 0 To -2 runs no steps, so only Rewind happens.
   ''' </summary>
   Public Sub Item(ByVal Index as integer)
       Dim i as integer
       ' An index at or past the end steps RowCount - 1 times from the first row, which leaves
       ' the cursor on the last row. For example, RowCount 3 and Index 5 give two MoveNext calls
       ' and end on the last row.
       If Index >= Me.RowCount Then
           Me.Rewind()
           For i = 0 To (Me.RowCount - 2)
               Me.MoveNext()
           Next
       Else If Index <= 0 Then
           Me.Rewind()
       Else 
           ' Using Index - 1 as the upper bound gives exactly Index MoveNext calls, because the
           ' loop counts from 0.
           Me.Rewind()
           For i = 0 To (Index - 1)
               Me.MoveNext()
           Next
       End If
   End Sub
		
   ''' <summary>
   ''' Creates the proxy once and registers it with the base query, so joins added through it later
   ''' are part of that query. The DirectCast always succeeds because JoinsProxy inherits
   ''' ListJoinsParameter.
   ''' </summary>
   Public ReadOnly Property Joins As JoinsProxy 
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy
               ' SetJoins runs only here, once per entity, on the first read. Assigning _joins in
               ' any other way would leave the query holding the earlier proxy.
               MyBase.Query.SetJoins(DirectCast(_joins, DynamicQuery.ListJoinsParameter))
           End If
           
           Return _joins
       End Get
   End Property


   ''' <summary>
   ''' Shared validation step for AddNew(info), Insert and Alter, each of which calls it before
   ''' changing any data. The bare Throw rethrows the caught exception with its original stack
   ''' trace.
   ''' </summary>
   Private Sub ValidaDados(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)
       Try
           ValidaDadosNotNull(objAsoMonitBiologicaInfo)
       Catch ex As Exception
           Throw 
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal NumAso_mbAso as Integer, ByVal NumCapRH_mbAso as Integer, ByVal NumSeq_mbAso as Integer)
       Try

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Throws ExceptionValoresInvalidos only when mensagem is not empty, so validation passes
   ''' whenever no text has been put into mensagem.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)
       Dim mensagem As String = ""
       Try

           If mensagem <> "" Then
               Throw New ExceptionValoresInvalidos("", mensagem)
           End If

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Writes an info object into the in-memory row set. When rows are loaded, it first searches for
   ''' the same key and adds a row only if none matches, so a key already present among the loaded
   ''' rows does not get a second row from this method. Keys and the four byte columns are copied as
   ''' they stand; every other column is copied, or set to NULL, according to IsColumnNull on the
   ''' info object.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)

       Try
           
           ValidaDados(objAsoMonitBiologicaInfo)

           ' The search is skipped on an empty row set, where no row could match and a new row is
           ' added straight away.
           If (Me.RowCount <> 0) Then

               ' The search takes the whole info object, and the EOF test below is how this method
               ' reads its outcome.
               MyBase.FindByPrimaryKey(objAsoMonitBiologicaInfo)

               ' EOF after the search means no loaded row has this key, so a new row is added.
               ' Otherwise the assignments below go to the row the search left current.
               If DefaultView.EOF Then

                   MyBase.AddNew()

               End If

           Else

               MyBase.AddNew()

           End If

	    ' Key columns are copied without a null check. The info object's key properties are
	    ' Integer values, so each one always provides a value for the new or matched row.
	    Me.NumAso_mbAso = objAsoMonitBiologicaInfo.NumAso_mbAso
	    Me.NumCapRH_mbAso = objAsoMonitBiologicaInfo.NumCapRH_mbAso
	    Me.NumSeq_mbAso = objAsoMonitBiologicaInfo.NumSeq_mbAso
	    ' For nullable columns, the null state is read from the info object rather than inferred
	    ' from the value. An info column marked NULL therefore clears the target column even if
	    ' the row held data before.
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CodAgenteQuimico_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CodAgenteQuimico_mbAso)
	    Else
	        Me.CodAgenteQuimico_mbAso = objAsoMonitBiologicaInfo.CodAgenteQuimico_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().TipoAgenteQuimico_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().TipoAgenteQuimico_mbAso)
	    Else
	        Me.TipoAgenteQuimico_mbAso = objAsoMonitBiologicaInfo.TipoAgenteQuimico_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CodAnalise_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CodAnalise_mbAso)
	    Else
	        Me.CodAnalise_mbAso = objAsoMonitBiologicaInfo.CodAnalise_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().TipoTabCodAnal_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().TipoTabCodAnal_mbAso)
	    Else
	        Me.TipoTabCodAnal_mbAso = objAsoMonitBiologicaInfo.TipoTabCodAnal_mbAso
	    End If
	    ' These four byte columns skip the IsColumnNull check, so whatever the info object returns
	    ' for them is written as a value.
	    Me.MaterialBiologico_mbAso = objAsoMonitBiologicaInfo.MaterialBiologico_mbAso
	    Me.ExpExcessiva_mbAso = objAsoMonitBiologicaInfo.ExpExcessiva_mbAso
	    Me.OrdemExame_mbAso = objAsoMonitBiologicaInfo.OrdemExame_mbAso
	    Me.IndResultado_mbAso = objAsoMonitBiologicaInfo.IndResultado_mbAso
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataIniMonitoracao_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataIniMonitoracao_mbAso)
	    Else
	        Me.DataIniMonitoracao_mbAso = objAsoMonitBiologicaInfo.DataIniMonitoracao_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataFimMonitoracao_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataFimMonitoracao_mbAso)
	    Else
	        Me.DataFimMonitoracao_mbAso = objAsoMonitBiologicaInfo.DataFimMonitoracao_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CRMRespMonitoracao_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().CRMRespMonitoracao_mbAso)
	    Else
	        Me.CRMRespMonitoracao_mbAso = objAsoMonitBiologicaInfo.CRMRespMonitoracao_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().UFRespMonitoracao_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().UFRespMonitoracao_mbAso)
	    Else
	        Me.UFRespMonitoracao_mbAso = objAsoMonitBiologicaInfo.UFRespMonitoracao_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataAlt_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().DataAlt_mbAso)
	    Else
	        Me.DataAlt_mbAso = objAsoMonitBiologicaInfo.DataAlt_mbAso
	    End If
	    If objAsoMonitBiologicaInfo.IsColumnNull(objAsoMonitBiologicaInfo.ColumnNames().UsrAlt_mbAso) Then
	        MyBase.SetColumnNull(objAsoMonitBiologicaInfo.ColumnNames().UsrAlt_mbAso)
	    Else
	        Me.UsrAlt_mbAso = objAsoMonitBiologicaInfo.UsrAlt_mbAso
	    End If

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Validates the info object, then hands it unchanged to MyBase.Insert. Unlike AddNew, this
   ''' method does not touch the loaded rows itself.
   ''' </summary>
   Public Sub Insert(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)
       Try
           
           ValidaDados(objAsoMonitBiologicaInfo)

           MyBase.Insert(objAsoMonitBiologicaInfo)

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Follows the same pattern as Insert: validation first, then MyBase.Alter with the caller's
   ''' info object.
   ''' </summary>
   Public Sub Alter(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)
       Try
           
           ValidaDados(objAsoMonitBiologicaInfo)

           MyBase.Alter(objAsoMonitBiologicaInfo)

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Builds an info object holding only the three key values and passes it to Delete(info). That
   ''' overload calls ValidaDELETE again, so the key validation runs twice on this path.
   ''' </summary>
   Public Sub Delete(ByVal NumAso_mbAso as Integer, ByVal NumCapRH_mbAso as Integer, ByVal NumSeq_mbAso as Integer)
       Try
           
           ValidaDELETE(NumAso_mbAso, NumCapRH_mbAso, NumSeq_mbAso)

           Dim objAsoMonitBiologicaInfo As New AsoMonitBiologicaInfo

           objAsoMonitBiologicaInfo.NumAso_mbAso = NumAso_mbAso
           objAsoMonitBiologicaInfo.NumCapRH_mbAso = NumCapRH_mbAso
           objAsoMonitBiologicaInfo.NumSeq_mbAso = NumSeq_mbAso
           ' Only the key properties are set on the object passed on, so the delete depends on
           ' nothing but the three integers given here.
           Delete(objAsoMonitBiologicaInfo)

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Deletes by key through the base class, then removes the same row from the loaded view if it
   ''' is there. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search, because the
   ''' search moves the cursor.
   ''' </summary>
   Public Sub Delete(ByVal objAsoMonitBiologicaInfo As AsoMonitBiologicaInfo)

       Dim objAsoMonitBiologica As New AsoMonitBiologica()

       Try
           ValidaDELETE(objAsoMonitBiologicaInfo.NumAso_mbAso, objAsoMonitBiologicaInfo.NumCapRH_mbAso, objAsoMonitBiologicaInfo.NumSeq_mbAso)

           ' MyBase.Delete runs before the view is touched, so if it throws, the loaded rows are
           ' left exactly as they were.
           MyBase.Delete(objAsoMonitBiologicaInfo)

           ' With no rows loaded there is nothing to remove locally, so the save and restore pair
           ' is skipped as well.
           If (Me.RowCount <> 0) Then

               MyBase.ArmazenarPosicaoEFiltro()

               ' The search uses a fresh info object with only the key set, so the other values in
               ' the caller's object play no part in it.
               Dim findInfo As New AsoMonitBiologicaInfo()

               findInfo.NumAso_mbAso = objAsoMonitBiologicaInfo.NumAso_mbAso
               findInfo.NumCapRH_mbAso = objAsoMonitBiologicaInfo.NumCapRH_mbAso
               findInfo.NumSeq_mbAso = objAsoMonitBiologicaInfo.NumSeq_mbAso

               MyBase.FindByPrimaryKey(findInfo)

                    ' Not EOF means the search found the row. It is deleted from DefaultView, and
                    ' AcceptChanges is applied to that current row only.
                    If (Not DefaultView.EOF) Then
                  DefaultView.Delete(AffectEnum.adAffectCurrent)
                     AcceptChanges(AffectEnum.adAffectCurrent)
                   End If

               ' There is no Finally block, so this call is reached only when the search and the
               ' row delete finish without an exception.
               MyBase.RestaurarPosicaoFiltro()
               
           End If

       Catch ex As Exception
           Throw 
       End Try
   End Sub

   ''' <summary>
   ''' Returns an info object filled from the current row. With no current row, where BOF or EOF
   ''' is true, it returns an info object with nothing set.
   ''' </summary>
   Public Function GetInfoData() As AsoMonitBiologicaInfo

       Dim objInfo As New AsoMonitBiologicaInfo()
       
       If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
	    objInfo.NumAso_mbAso = NumAso_mbAso
	    objInfo.NumCapRH_mbAso = NumCapRH_mbAso
	    objInfo.NumSeq_mbAso = NumSeq_mbAso
	    ' Nullable columns are copied only when they are not NULL, so a NULL column leaves the
	    ' matching info property unset instead of passing on a value.
	    If Not MyBase.IsColumnNull("CodAgenteQuimico_mbAso") Then
	        objInfo.CodAgenteQuimico_mbAso = CodAgenteQuimico_mbAso
	    End If
	    If Not MyBase.IsColumnNull("TipoAgenteQuimico_mbAso") Then
	        objInfo.TipoAgenteQuimico_mbAso = TipoAgenteQuimico_mbAso
	    End If
	    If Not MyBase.IsColumnNull("CodAnalise_mbAso") Then
	        objInfo.CodAnalise_mbAso = CodAnalise_mbAso
	    End If
	    If Not MyBase.IsColumnNull("TipoTabCodAnal_mbAso") Then
	        objInfo.TipoTabCodAnal_mbAso = TipoTabCodAnal_mbAso
	    End If
	    ' The four byte columns are copied unconditionally, mirroring the way AddNew writes them.
	    objInfo.MaterialBiologico_mbAso = MaterialBiologico_mbAso
	    objInfo.ExpExcessiva_mbAso = ExpExcessiva_mbAso
	    objInfo.OrdemExame_mbAso = OrdemExame_mbAso
	    objInfo.IndResultado_mbAso = IndResultado_mbAso
	    If Not MyBase.IsColumnNull("DataIniMonitoracao_mbAso") Then
	        objInfo.DataIniMonitoracao_mbAso = DataIniMonitoracao_mbAso
	    End If
	    If Not MyBase.IsColumnNull("DataFimMonitoracao_mbAso") Then
	        objInfo.DataFimMonitoracao_mbAso = DataFimMonitoracao_mbAso
	    End If
	    If Not MyBase.IsColumnNull("CRMRespMonitoracao_mbAso") Then
	        objInfo.CRMRespMonitoracao_mbAso = CRMRespMonitoracao_mbAso
	    End If
	    If Not MyBase.IsColumnNull("UFRespMonitoracao_mbAso") Then
	        objInfo.UFRespMonitoracao_mbAso = UFRespMonitoracao_mbAso
	    End If
	    If Not MyBase.IsColumnNull("DataAlt_mbAso") Then
	        objInfo.DataAlt_mbAso = DataAlt_mbAso
	    End If
	    If Not MyBase.IsColumnNull("UsrAlt_mbAso") Then
	        objInfo.UsrAlt_mbAso = UsrAlt_mbAso
	    End If

       End If

       Return objInfo
   End Function

#Region "Parameters"
   ''' <summary>
   ''' Each property calls CriaADODBAParameter on every read with the column name prefixed by @, a
   ''' SqlDbType and a size; nothing is cached, so each command or clause gets the result of its own
   ''' call. The size is 0 for the numeric and date types, and the declared length for VarChar
   ''' columns.
   ''' </summary>
   <ComVisible(False)>Public class Parameters 
       
	Public Shared ReadOnly Property NumAso_mbAso As Parameter
           Get
               ' The name after @ must equal the column name, because GetInsertCommand and
               ' JoinClause.AddJoinCondition recover the column name by removing the @.
               Return UAUADODBUtil.CriaADODBAParameter("@NumAso_mbAso", SqlDbType.Int, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property NumCapRH_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_mbAso", SqlDbType.Int, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property NumSeq_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_mbAso", SqlDbType.Int, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property CodAgenteQuimico_mbAso As Parameter
           Get
               ' VarChar with size 20. CodAnalise_mbAso and CRMRespMonitoracao_mbAso use the same
               ' size.
               Return UAUADODBUtil.CriaADODBAParameter("@CodAgenteQuimico_mbAso", SqlDbType.VarChar, 20)
           End Get
       End Property
	
	Public Shared ReadOnly Property TipoAgenteQuimico_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@TipoAgenteQuimico_mbAso", SqlDbType.SmallInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property CodAnalise_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@CodAnalise_mbAso", SqlDbType.VarChar, 20)
           End Get
       End Property
	
	Public Shared ReadOnly Property TipoTabCodAnal_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@TipoTabCodAnal_mbAso", SqlDbType.SmallInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property MaterialBiologico_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@MaterialBiologico_mbAso", SqlDbType.TinyInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property ExpExcessiva_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@ExpExcessiva_mbAso", SqlDbType.TinyInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property OrdemExame_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@OrdemExame_mbAso", SqlDbType.TinyInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property IndResultado_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@IndResultado_mbAso", SqlDbType.TinyInt, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property DataIniMonitoracao_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataIniMonitoracao_mbAso", SqlDbType.DateTime, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property DataFimMonitoracao_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataFimMonitoracao_mbAso", SqlDbType.DateTime, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property CRMRespMonitoracao_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@CRMRespMonitoracao_mbAso", SqlDbType.VarChar, 20)
           End Get
       End Property
	
	Public Shared ReadOnly Property UFRespMonitoracao_mbAso As Parameter
           Get
               ' Size 5 is the shortest VarChar among these parameters.
               Return UAUADODBUtil.CriaADODBAParameter("@UFRespMonitoracao_mbAso", SqlDbType.VarChar, 5)
           End Get
       End Property
	
	Public Shared ReadOnly Property DataAlt_mbAso As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_mbAso", SqlDbType.DateTime, 0)
           End Get
       End Property
	
	Public Shared ReadOnly Property UsrAlt_mbAso As Parameter
           Get
               ' Size 8 applies wherever this parameter is used: insert and update commands, and
               ' where, aggregate and join conditions on UsrAlt_mbAso.
               Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_mbAso", SqlDbType.VarChar, 8)
           End Get
       End Property

End Class
#End Region	

' Estrutura que mapeia para colunas
   <Microsoft.VisualBasic.ComClass()> Public Class AsoMonitBiologicaColumnNames
	
	''' <summary>
	''' Instance properties that return the same strings as the ColumnNames constants, exposed to
	''' COM callers through the ComClass attribute. ColumnNamesCOM hands out one shared instance,
	''' and each string must stay identical to its ColumnNames constant.
	''' </summary>
	Public ReadOnly Property NumAso_mbAso As String
           Get
               Return "NumAso_mbAso"
           End Get
       End Property

       Public ReadOnly Property NumCapRH_mbAso As String
           Get
               Return "NumCapRH_mbAso"
           End Get
       End Property

       Public ReadOnly Property NumSeq_mbAso As String
           Get
               Return "NumSeq_mbAso"
           End Get
       End Property

       Public ReadOnly Property CodAgenteQuimico_mbAso As String
           Get
               Return "CodAgenteQuimico_mbAso"
           End Get
       End Property

       Public ReadOnly Property TipoAgenteQuimico_mbAso As String
           Get
               Return "TipoAgenteQuimico_mbAso"
           End Get
       End Property

       Public ReadOnly Property CodAnalise_mbAso As String
           Get
               Return "CodAnalise_mbAso"
           End Get
       End Property

       Public ReadOnly Property TipoTabCodAnal_mbAso As String
           Get
               Return "TipoTabCodAnal_mbAso"
           End Get
       End Property

       Public ReadOnly Property MaterialBiologico_mbAso As String
           Get
               Return "MaterialBiologico_mbAso"
           End Get
       End Property

       Public ReadOnly Property ExpExcessiva_mbAso As String
           Get
               Return "ExpExcessiva_mbAso"
           End Get
       End Property

       Public ReadOnly Property OrdemExame_mbAso As String
           Get
               Return "OrdemExame_mbAso"
           End Get
       End Property

       Public ReadOnly Property IndResultado_mbAso As String
           Get
               Return "IndResultado_mbAso"
           End Get
       End Property

       Public ReadOnly Property DataIniMonitoracao_mbAso As String
           Get
               Return "DataIniMonitoracao_mbAso"
           End Get
       End Property

       Public ReadOnly Property DataFimMonitoracao_mbAso As String
           Get
               Return "DataFimMonitoracao_mbAso"
           End Get
       End Property

       Public ReadOnly Property CRMRespMonitoracao_mbAso As String
           Get
               Return "CRMRespMonitoracao_mbAso"
           End Get
       End Property

       Public ReadOnly Property UFRespMonitoracao_mbAso As String
           Get
               Return "UFRespMonitoracao_mbAso"
           End Get
       End Property

       Public ReadOnly Property DataAlt_mbAso As String
           Get
               Return "DataAlt_mbAso"
           End Get
       End Property

       Public ReadOnly Property UsrAlt_mbAso As String
           Get
               Return "UsrAlt_mbAso"
           End Get
       End Property

   End class

#Region "ColumnNames"
   ''' <summary>
   ''' Compile-time constants for the column names. GetPrimaryKeyFields uses them, and so does every
   ''' where, aggregate and join tear-off, to name the column it binds.
   ''' </summary>
   <ComVisible(False)>Public class ColumnNames
       
	
	''' <summary>
	''' Each constant must equal the matching AsoMonitBiologicaColumnNames property and the
	''' Parameters name without its @.
	''' </summary>
	Public Const NumAso_mbAso as String 		= "NumAso_mbAso"
	Public Const NumCapRH_mbAso as String 		= "NumCapRH_mbAso"
	Public Const NumSeq_mbAso as String 		= "NumSeq_mbAso"
	Public Const CodAgenteQuimico_mbAso as String 		= "CodAgenteQuimico_mbAso"
	Public Const TipoAgenteQuimico_mbAso as String 		= "TipoAgenteQuimico_mbAso"
	Public Const CodAnalise_mbAso as String 		= "CodAnalise_mbAso"
	Public Const TipoTabCodAnal_mbAso as String 		= "TipoTabCodAnal_mbAso"
	Public Const MaterialBiologico_mbAso as String 		= "MaterialBiologico_mbAso"
	Public Const ExpExcessiva_mbAso as String 		= "ExpExcessiva_mbAso"
	Public Const OrdemExame_mbAso as String 		= "OrdemExame_mbAso"
	Public Const IndResultado_mbAso as String 		= "IndResultado_mbAso"
	Public Const DataIniMonitoracao_mbAso as String 		= "DataIniMonitoracao_mbAso"
	Public Const DataFimMonitoracao_mbAso as String 		= "DataFimMonitoracao_mbAso"
	Public Const CRMRespMonitoracao_mbAso as String 		= "CRMRespMonitoracao_mbAso"
	Public Const UFRespMonitoracao_mbAso as String 		= "UFRespMonitoracao_mbAso"
	Public Const DataAlt_mbAso as String 		= "DataAlt_mbAso"
	Public Const UsrAlt_mbAso as String 		= "UsrAlt_mbAso"

   End Class
#End Region	

#Region "MyFields"
''' <summary>
''' One Field slot per column, all starting as Nothing. The typed accessors pass each slot to
''' MyBase.GetField alongside the column name. The class is private to the entity, so only the
''' entity reaches the slots.
''' </summary>
Private Class MyFields
	
	Public Property NumAso_mbAso As Field

	Public Property NumCapRH_mbAso As Field

	Public Property NumSeq_mbAso As Field

	Public Property CodAgenteQuimico_mbAso As Field

	Public Property TipoAgenteQuimico_mbAso As Field

	Public Property CodAnalise_mbAso As Field

	Public Property TipoTabCodAnal_mbAso As Field

	Public Property MaterialBiologico_mbAso As Field

	Public Property ExpExcessiva_mbAso As Field

	Public Property OrdemExame_mbAso As Field

	Public Property IndResultado_mbAso As Field

	Public Property DataIniMonitoracao_mbAso As Field

	Public Property DataFimMonitoracao_mbAso As Field

	Public Property CRMRespMonitoracao_mbAso As Field

	Public Property UFRespMonitoracao_mbAso As Field

	Public Property DataAlt_mbAso As Field

	Public Property UsrAlt_mbAso As Field

End Class
#End Region	

#Region "WhereClause"
   ''' <summary>
   ''' Builds WHERE conditions on the owning entity's Query. The first read of a column property
   ''' registers one WhereParameter and caches it, so repeated reads of that property describe one
   ''' condition. WhereClauseReset drops the caches and flushes the query's list.
   ''' </summary>
   <ComVisible(False)>Public class WhereClause

       ''' <summary>
       ''' Keeps the entity rather than its Query, so each registration reads entity.Query at the
       ''' moment it happens.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created once per WhereClause. Its properties register a fresh parameter on every read, which
	''' is why the caching properties further down go through it only on their first read.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffWhereParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

	#Region "TearOffWhereParameter class"

       ''' <summary>
       ''' Uncached factory. Each property read builds a new WhereParameter from the ColumnNames
       ''' constant and the Parameters factory and adds it to the query for the entity's
       ''' QuerySource. Reading the same property twice therefore adds two conditions on that
       ''' column.
       ''' </summary>
       <ComVisible(False)>Public class TearOffWhereParameter

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub
       
	
		Public ReadOnly Property NumAso_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAso_mbAso, Parameters.NumAso_mbAso)
                   ' Registers under QuerySource, the table name set in the _AsoMonitBiologica
                   ' constructor. It reaches the entity through the private _entity field of the
                   ' enclosing WhereClause, which a nested class is allowed to read.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property NumCapRH_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_mbAso, Parameters.NumCapRH_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property NumSeq_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_mbAso, Parameters.NumSeq_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CodAgenteQuimico_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAgenteQuimico_mbAso, Parameters.CodAgenteQuimico_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property TipoAgenteQuimico_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAgenteQuimico_mbAso, Parameters.TipoAgenteQuimico_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CodAnalise_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAnalise_mbAso, Parameters.CodAnalise_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property TipoTabCodAnal_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTabCodAnal_mbAso, Parameters.TipoTabCodAnal_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property MaterialBiologico_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.MaterialBiologico_mbAso, Parameters.MaterialBiologico_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property ExpExcessiva_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.ExpExcessiva_mbAso, Parameters.ExpExcessiva_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property OrdemExame_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.OrdemExame_mbAso, Parameters.OrdemExame_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property IndResultado_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.IndResultado_mbAso, Parameters.IndResultado_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataIniMonitoracao_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniMonitoracao_mbAso, Parameters.DataIniMonitoracao_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataFimMonitoracao_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimMonitoracao_mbAso, Parameters.DataFimMonitoracao_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CRMRespMonitoracao_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.CRMRespMonitoracao_mbAso, Parameters.CRMRespMonitoracao_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property UFRespMonitoracao_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.UFRespMonitoracao_mbAso, Parameters.UFRespMonitoracao_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataAlt_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_mbAso, Parameters.DataAlt_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property UsrAlt_mbAso() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_mbAso, Parameters.UsrAlt_mbAso)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property


		Private _clause as WhereClause
       End Class
	#End Region	
	
	''' <summary>
	''' Cached view of the tear-off. The first read registers one parameter and later reads return
	''' that same parameter until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property NumAso_mbAso() As WhereParameter 
           Get
               If _NumAso_mbAso_W Is Nothing Then
                   _NumAso_mbAso_W = TearOff.NumAso_mbAso
               End If
               Return _NumAso_mbAso_W
           End Get
       End Property

	Public ReadOnly Property NumCapRH_mbAso() As WhereParameter 
           Get
               If _NumCapRH_mbAso_W Is Nothing Then
                   _NumCapRH_mbAso_W = TearOff.NumCapRH_mbAso
               End If
               Return _NumCapRH_mbAso_W
           End Get
       End Property

	Public ReadOnly Property NumSeq_mbAso() As WhereParameter 
           Get
               If _NumSeq_mbAso_W Is Nothing Then
                   _NumSeq_mbAso_W = TearOff.NumSeq_mbAso
               End If
               Return _NumSeq_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CodAgenteQuimico_mbAso() As WhereParameter 
           Get
               If _CodAgenteQuimico_mbAso_W Is Nothing Then
                   _CodAgenteQuimico_mbAso_W = TearOff.CodAgenteQuimico_mbAso
               End If
               Return _CodAgenteQuimico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property TipoAgenteQuimico_mbAso() As WhereParameter 
           Get
               If _TipoAgenteQuimico_mbAso_W Is Nothing Then
                   _TipoAgenteQuimico_mbAso_W = TearOff.TipoAgenteQuimico_mbAso
               End If
               Return _TipoAgenteQuimico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CodAnalise_mbAso() As WhereParameter 
           Get
               If _CodAnalise_mbAso_W Is Nothing Then
                   _CodAnalise_mbAso_W = TearOff.CodAnalise_mbAso
               End If
               Return _CodAnalise_mbAso_W
           End Get
       End Property

	Public ReadOnly Property TipoTabCodAnal_mbAso() As WhereParameter 
           Get
               If _TipoTabCodAnal_mbAso_W Is Nothing Then
                   _TipoTabCodAnal_mbAso_W = TearOff.TipoTabCodAnal_mbAso
               End If
               Return _TipoTabCodAnal_mbAso_W
           End Get
       End Property

	Public ReadOnly Property MaterialBiologico_mbAso() As WhereParameter 
           Get
               If _MaterialBiologico_mbAso_W Is Nothing Then
                   _MaterialBiologico_mbAso_W = TearOff.MaterialBiologico_mbAso
               End If
               Return _MaterialBiologico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property ExpExcessiva_mbAso() As WhereParameter 
           Get
               If _ExpExcessiva_mbAso_W Is Nothing Then
                   _ExpExcessiva_mbAso_W = TearOff.ExpExcessiva_mbAso
               End If
               Return _ExpExcessiva_mbAso_W
           End Get
       End Property

	Public ReadOnly Property OrdemExame_mbAso() As WhereParameter 
           Get
               If _OrdemExame_mbAso_W Is Nothing Then
                   _OrdemExame_mbAso_W = TearOff.OrdemExame_mbAso
               End If
               Return _OrdemExame_mbAso_W
           End Get
       End Property

	Public ReadOnly Property IndResultado_mbAso() As WhereParameter 
           Get
               If _IndResultado_mbAso_W Is Nothing Then
                   _IndResultado_mbAso_W = TearOff.IndResultado_mbAso
               End If
               Return _IndResultado_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataIniMonitoracao_mbAso() As WhereParameter 
           Get
               If _DataIniMonitoracao_mbAso_W Is Nothing Then
                   _DataIniMonitoracao_mbAso_W = TearOff.DataIniMonitoracao_mbAso
               End If
               Return _DataIniMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataFimMonitoracao_mbAso() As WhereParameter 
           Get
               If _DataFimMonitoracao_mbAso_W Is Nothing Then
                   _DataFimMonitoracao_mbAso_W = TearOff.DataFimMonitoracao_mbAso
               End If
               Return _DataFimMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CRMRespMonitoracao_mbAso() As WhereParameter 
           Get
               If _CRMRespMonitoracao_mbAso_W Is Nothing Then
                   _CRMRespMonitoracao_mbAso_W = TearOff.CRMRespMonitoracao_mbAso
               End If
               Return _CRMRespMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property UFRespMonitoracao_mbAso() As WhereParameter 
           Get
               If _UFRespMonitoracao_mbAso_W Is Nothing Then
                   _UFRespMonitoracao_mbAso_W = TearOff.UFRespMonitoracao_mbAso
               End If
               Return _UFRespMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataAlt_mbAso() As WhereParameter 
           Get
               If _DataAlt_mbAso_W Is Nothing Then
                   _DataAlt_mbAso_W = TearOff.DataAlt_mbAso
               End If
               Return _DataAlt_mbAso_W
           End Get
       End Property

	Public ReadOnly Property UsrAlt_mbAso() As WhereParameter 
           Get
               If _UsrAlt_mbAso_W Is Nothing Then
                   _UsrAlt_mbAso_W = TearOff.UsrAlt_mbAso
               End If
               Return _UsrAlt_mbAso_W
           End Get
       End Property

	''' <summary>
	''' Cache fields for the properties above, one per column. Nothing means no condition on that
	''' column has been registered since the last reset.
	''' </summary>
	Private _NumAso_mbAso_W As WhereParameter = Nothing
	Private _NumCapRH_mbAso_W As WhereParameter = Nothing
	Private _NumSeq_mbAso_W As WhereParameter = Nothing
	Private _CodAgenteQuimico_mbAso_W As WhereParameter = Nothing
	Private _TipoAgenteQuimico_mbAso_W As WhereParameter = Nothing
	Private _CodAnalise_mbAso_W As WhereParameter = Nothing
	Private _TipoTabCodAnal_mbAso_W As WhereParameter = Nothing
	Private _MaterialBiologico_mbAso_W As WhereParameter = Nothing
	Private _ExpExcessiva_mbAso_W As WhereParameter = Nothing
	Private _OrdemExame_mbAso_W As WhereParameter = Nothing
	Private _IndResultado_mbAso_W As WhereParameter = Nothing
	Private _DataIniMonitoracao_mbAso_W As WhereParameter = Nothing
	Private _DataFimMonitoracao_mbAso_W As WhereParameter = Nothing
	Private _CRMRespMonitoracao_mbAso_W As WhereParameter = Nothing
	Private _UFRespMonitoracao_mbAso_W As WhereParameter = Nothing
	Private _DataAlt_mbAso_W As WhereParameter = Nothing
	Private _UsrAlt_mbAso_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached parameter and then flushes the query's where list, so both start empty
	''' together. Clearing only the caches would leave the old conditions in the query, and a new
	''' read would add another condition beside them.
	''' </summary>
	Public Sub WhereClauseReset()

	_NumAso_mbAso_W = Nothing
	_NumCapRH_mbAso_W = Nothing
	_NumSeq_mbAso_W = Nothing
	_CodAgenteQuimico_mbAso_W = Nothing
	_TipoAgenteQuimico_mbAso_W = Nothing
	_CodAnalise_mbAso_W = Nothing
	_TipoTabCodAnal_mbAso_W = Nothing
	_MaterialBiologico_mbAso_W = Nothing
	_ExpExcessiva_mbAso_W = Nothing
	_OrdemExame_mbAso_W = Nothing
	_IndResultado_mbAso_W = Nothing
	_DataIniMonitoracao_mbAso_W = Nothing
	_DataFimMonitoracao_mbAso_W = Nothing
	_CRMRespMonitoracao_mbAso_W = Nothing
	_UFRespMonitoracao_mbAso_W = Nothing
	_DataAlt_mbAso_W = Nothing
	_UsrAlt_mbAso_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

   ''' <summary>
   ''' The entity whose Query receives the conditions. It is set once in the constructor and read by
   ''' the nested tear-off.
   ''' </summary>
   Private _entity as BusinessEntity
   Private _tearOff As TearOffWhereParameter
   End Class
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Same structure as WhereClause, for aggregate columns. Tear-off properties add a new
   ''' AggregateParameter to the query on each read, while the cached properties add one per column
   ''' until AggregateClauseReset.
   ''' </summary>
   <ComVisible(False)>Public class AggregateClause

       ''' <summary>
       ''' Like WhereClause, it holds the entity so that each registration reads the entity's Query
       ''' when it happens.
       ''' </summary>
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
	<ComVisible(False)>Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property NumAso_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAso_mbAso, Parameters.NumAso_mbAso)
                   ' AddAggregateParameter takes no table name, unlike the AddWhereParemeter call
                   ' in the where tear-off.
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property NumCapRH_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_mbAso, Parameters.NumCapRH_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property NumSeq_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_mbAso, Parameters.NumSeq_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CodAgenteQuimico_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAgenteQuimico_mbAso, Parameters.CodAgenteQuimico_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property TipoAgenteQuimico_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAgenteQuimico_mbAso, Parameters.TipoAgenteQuimico_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CodAnalise_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAnalise_mbAso, Parameters.CodAnalise_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property TipoTabCodAnal_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabCodAnal_mbAso, Parameters.TipoTabCodAnal_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property MaterialBiologico_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MaterialBiologico_mbAso, Parameters.MaterialBiologico_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property ExpExcessiva_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ExpExcessiva_mbAso, Parameters.ExpExcessiva_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property OrdemExame_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrdemExame_mbAso, Parameters.OrdemExame_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property IndResultado_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndResultado_mbAso, Parameters.IndResultado_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataIniMonitoracao_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIniMonitoracao_mbAso, Parameters.DataIniMonitoracao_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataFimMonitoracao_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimMonitoracao_mbAso, Parameters.DataFimMonitoracao_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property CRMRespMonitoracao_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CRMRespMonitoracao_mbAso, Parameters.CRMRespMonitoracao_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property UFRespMonitoracao_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UFRespMonitoracao_mbAso, Parameters.UFRespMonitoracao_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property DataAlt_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_mbAso, Parameters.DataAlt_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Public ReadOnly Property UsrAlt_mbAso() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_mbAso, Parameters.UsrAlt_mbAso)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

		Private _clause as AggregateClause
       End Class
	#End Region	

	''' <summary>
	''' The first read registers through the tear-off, and later reads return the cached parameter.
	''' </summary>
	Public ReadOnly Property NumAso_mbAso() As AggregateParameter 
           Get
               If _NumAso_mbAso_W Is Nothing Then
                   _NumAso_mbAso_W = TearOff.NumAso_mbAso
               End If
               Return _NumAso_mbAso_W
           End Get
       End Property

	Public ReadOnly Property NumCapRH_mbAso() As AggregateParameter 
           Get
               If _NumCapRH_mbAso_W Is Nothing Then
                   _NumCapRH_mbAso_W = TearOff.NumCapRH_mbAso
               End If
               Return _NumCapRH_mbAso_W
           End Get
       End Property

	Public ReadOnly Property NumSeq_mbAso() As AggregateParameter 
           Get
               If _NumSeq_mbAso_W Is Nothing Then
                   _NumSeq_mbAso_W = TearOff.NumSeq_mbAso
               End If
               Return _NumSeq_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CodAgenteQuimico_mbAso() As AggregateParameter 
           Get
               If _CodAgenteQuimico_mbAso_W Is Nothing Then
                   _CodAgenteQuimico_mbAso_W = TearOff.CodAgenteQuimico_mbAso
               End If
               Return _CodAgenteQuimico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property TipoAgenteQuimico_mbAso() As AggregateParameter 
           Get
               If _TipoAgenteQuimico_mbAso_W Is Nothing Then
                   _TipoAgenteQuimico_mbAso_W = TearOff.TipoAgenteQuimico_mbAso
               End If
               Return _TipoAgenteQuimico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CodAnalise_mbAso() As AggregateParameter 
           Get
               If _CodAnalise_mbAso_W Is Nothing Then
                   _CodAnalise_mbAso_W = TearOff.CodAnalise_mbAso
               End If
               Return _CodAnalise_mbAso_W
           End Get
       End Property

	Public ReadOnly Property TipoTabCodAnal_mbAso() As AggregateParameter 
           Get
               If _TipoTabCodAnal_mbAso_W Is Nothing Then
                   _TipoTabCodAnal_mbAso_W = TearOff.TipoTabCodAnal_mbAso
               End If
               Return _TipoTabCodAnal_mbAso_W
           End Get
       End Property

	Public ReadOnly Property MaterialBiologico_mbAso() As AggregateParameter 
           Get
               If _MaterialBiologico_mbAso_W Is Nothing Then
                   _MaterialBiologico_mbAso_W = TearOff.MaterialBiologico_mbAso
               End If
               Return _MaterialBiologico_mbAso_W
           End Get
       End Property

	Public ReadOnly Property ExpExcessiva_mbAso() As AggregateParameter 
           Get
               If _ExpExcessiva_mbAso_W Is Nothing Then
                   _ExpExcessiva_mbAso_W = TearOff.ExpExcessiva_mbAso
               End If
               Return _ExpExcessiva_mbAso_W
           End Get
       End Property

	Public ReadOnly Property OrdemExame_mbAso() As AggregateParameter 
           Get
               If _OrdemExame_mbAso_W Is Nothing Then
                   _OrdemExame_mbAso_W = TearOff.OrdemExame_mbAso
               End If
               Return _OrdemExame_mbAso_W
           End Get
       End Property

	Public ReadOnly Property IndResultado_mbAso() As AggregateParameter 
           Get
               If _IndResultado_mbAso_W Is Nothing Then
                   _IndResultado_mbAso_W = TearOff.IndResultado_mbAso
               End If
               Return _IndResultado_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataIniMonitoracao_mbAso() As AggregateParameter 
           Get
               If _DataIniMonitoracao_mbAso_W Is Nothing Then
                   _DataIniMonitoracao_mbAso_W = TearOff.DataIniMonitoracao_mbAso
               End If
               Return _DataIniMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataFimMonitoracao_mbAso() As AggregateParameter 
           Get
               If _DataFimMonitoracao_mbAso_W Is Nothing Then
                   _DataFimMonitoracao_mbAso_W = TearOff.DataFimMonitoracao_mbAso
               End If
               Return _DataFimMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property CRMRespMonitoracao_mbAso() As AggregateParameter 
           Get
               If _CRMRespMonitoracao_mbAso_W Is Nothing Then
                   _CRMRespMonitoracao_mbAso_W = TearOff.CRMRespMonitoracao_mbAso
               End If
               Return _CRMRespMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property UFRespMonitoracao_mbAso() As AggregateParameter 
           Get
               If _UFRespMonitoracao_mbAso_W Is Nothing Then
                   _UFRespMonitoracao_mbAso_W = TearOff.UFRespMonitoracao_mbAso
               End If
               Return _UFRespMonitoracao_mbAso_W
           End Get
       End Property

	Public ReadOnly Property DataAlt_mbAso() As AggregateParameter 
           Get
               If _DataAlt_mbAso_W Is Nothing Then
                   _DataAlt_mbAso_W = TearOff.DataAlt_mbAso
               End If
               Return _DataAlt_mbAso_W
           End Get
       End Property

	Public ReadOnly Property UsrAlt_mbAso() As AggregateParameter 
           Get
               If _UsrAlt_mbAso_W Is Nothing Then
                   _UsrAlt_mbAso_W = TearOff.UsrAlt_mbAso
               End If
               Return _UsrAlt_mbAso_W
           End Get
       End Property

	''' <summary>
	''' Cache fields typed AggregateParameter. Nothing means no aggregate on that column has been
	''' registered since the last reset.
	''' </summary>
	Private _NumAso_mbAso_W As AggregateParameter = Nothing
	Private _NumCapRH_mbAso_W As AggregateParameter = Nothing
	Private _NumSeq_mbAso_W As AggregateParameter = Nothing
	Private _CodAgenteQuimico_mbAso_W As AggregateParameter = Nothing
	Private _TipoAgenteQuimico_mbAso_W As AggregateParameter = Nothing
	Private _CodAnalise_mbAso_W As AggregateParameter = Nothing
	Private _TipoTabCodAnal_mbAso_W As AggregateParameter = Nothing
	Private _MaterialBiologico_mbAso_W As AggregateParameter = Nothing
	Private _ExpExcessiva_mbAso_W As AggregateParameter = Nothing
	Private _OrdemExame_mbAso_W As AggregateParameter = Nothing
	Private _IndResultado_mbAso_W As AggregateParameter = Nothing
	Private _DataIniMonitoracao_mbAso_W As AggregateParameter = Nothing
	Private _DataFimMonitoracao_mbAso_W As AggregateParameter = Nothing
	Private _CRMRespMonitoracao_mbAso_W As AggregateParameter = Nothing
	Private _UFRespMonitoracao_mbAso_W As AggregateParameter = Nothing
	Private _DataAlt_mbAso_W As AggregateParameter = Nothing
	Private _UsrAlt_mbAso_W As AggregateParameter = Nothing

	''' <summary>
	''' Empties the caches and the query's aggregate list together, in the same way WhereClauseReset
	''' does for where conditions.
	''' </summary>
	Public Sub AggregateClauseReset()

	_NumAso_mbAso_W = Nothing
	_NumCapRH_mbAso_W = Nothing
	_NumSeq_mbAso_W = Nothing
	_CodAgenteQuimico_mbAso_W = Nothing
	_TipoAgenteQuimico_mbAso_W = Nothing
	_CodAnalise_mbAso_W = Nothing
	_TipoTabCodAnal_mbAso_W = Nothing
	_MaterialBiologico_mbAso_W = Nothing
	_ExpExcessiva_mbAso_W = Nothing
	_OrdemExame_mbAso_W = Nothing
	_IndResultado_mbAso_W = Nothing
	_DataIniMonitoracao_mbAso_W = Nothing
	_DataFimMonitoracao_mbAso_W = Nothing
	_CRMRespMonitoracao_mbAso_W = Nothing
	_UFRespMonitoracao_mbAso_W = Nothing
	_DataAlt_mbAso_W = Nothing
	_UsrAlt_mbAso_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity as BusinessEntity
	Private _tearOff As TearOffAggregateParameter

   End Class
#End Region	

#Region "JoinClause"
   ''' <summary>
   ''' Wraps one JoinParameter from JoinsProxy and adds join conditions to it. Conditions live in
   ''' the JoinParameter's JoinConditions dictionary, keyed by column text, so asking twice for the
   ''' same column returns the same condition instead of adding another. A JoinClause built again
   ''' for the same alias therefore sees the conditions added earlier.
   ''' </summary>
   <ComVisible(False)>Public Class JoinClause

       ''' <summary>
       ''' Keeps only the JoinParameter. Nothing ties a JoinClause to the entity that owns the
       ''' proxy.
       ''' </summary>
       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter 
       End Sub

       ''' <summary>
       ''' Created once per JoinClause and bound to the same JoinParameter.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property

       ''' <summary>
       ''' Delegates straight to the JoinParameter. This wrapper keeps no copy of the result
       ''' columns, so any JoinClause for the same alias sees the same list.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
           _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub
	
       Public Sub ClearResultColumn()
           _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Clears the JoinParameter's dictionary and every cached condition together, so later reads
       ''' create fresh conditions. Clearing only the dictionary would leave the cached properties
       ''' returning conditions the dictionary no longer holds. It is Protected, so only a subclass
       ''' of JoinClause can call it.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear()
           _NumAso_mbAso_J = Nothing
           _NumCapRH_mbAso_J = Nothing
           _NumSeq_mbAso_J = Nothing
           _CodAgenteQuimico_mbAso_J = Nothing
           _TipoAgenteQuimico_mbAso_J = Nothing
           _CodAnalise_mbAso_J = Nothing
           _TipoTabCodAnal_mbAso_J = Nothing
           _MaterialBiologico_mbAso_J = Nothing
           _ExpExcessiva_mbAso_J = Nothing
           _OrdemExame_mbAso_J = Nothing
           _IndResultado_mbAso_J = Nothing
           _DataIniMonitoracao_mbAso_J = Nothing
           _DataFimMonitoracao_mbAso_J = Nothing
           _CRMRespMonitoracao_mbAso_J = Nothing
           _UFRespMonitoracao_mbAso_J = Nothing
           _DataAlt_mbAso_J = Nothing
           _UsrAlt_mbAso_J = Nothing
       End Sub

       ''' <summary>
       ''' Returns the condition for ColumnParameter's column, creating it only if the key is new.
       ''' With FromJoinClause Nothing the key is the bare column name, for example NumSeq_mbAso;
       ''' with a clause whose JoinedAlias is A it becomes [A].[NumSeq_mbAso]. When the key already
       ''' exists, the stored condition comes back unchanged and Operand is ignored.
       ''' </summary>
       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                          Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim joinCond As JoinCondition
           Dim IdCol As String
           If FromJoinClause is Nothing Then
               ' The bare-name key is the same key the tear-off properties use.
               ' AddJoinCondition(Nothing, Parameters.NumAso_mbAso) and TearOff.NumAso_mbAso
               ' therefore share one condition.
               IdCol = ColumnParameter.Name.Replace("@", "")
           Else
               IdCol = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
           End If
           If Me._joinparameter.JoinConditions.ContainsKey(IdCol) Then
               joinCond = Me._joinparameter.JoinConditions(IdCol)
           Else
               ' The third argument is Nothing here, whereas the tear-offs pass an empty string
               ' and more arguments, so conditions created by this method and by the tear-offs go
               ' through different JoinCondition constructor calls.
               joinCond = New JoinCondition(IdCol, ColumnParameter, Nothing, Operand)
               Me._joinparameter.AddJoinCondition(joinCond)
           End If    
           Return joinCond
       End Function
       
	#Region "JoinCondition TearOff's"
	
       ''' <summary>
       ''' Works as get-or-create per column on the JoinParameter's dictionary, keyed by the
       ''' ColumnNames constant. Unlike the where tear-off, repeated reads return the stored
       ''' condition and add nothing.
       ''' </summary>
       <ComVisible(False)>Public class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub
		
           Public ReadOnly Property NumAso_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.NumAso_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.NumAso_mbAso)
                   Else
                       ' New conditions use the EQ operand and the table name written out as
                       ' AsoMonitBiologica, rather than read from QuerySource.
                       where = New JoinCondition(ColumnNames.NumAso_mbAso, Parameters.NumAso_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumCapRH_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.NumCapRH_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.NumCapRH_mbAso, Parameters.NumCapRH_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumSeq_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.NumSeq_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.NumSeq_mbAso, Parameters.NumSeq_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property CodAgenteQuimico_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.CodAgenteQuimico_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.CodAgenteQuimico_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.CodAgenteQuimico_mbAso, Parameters.CodAgenteQuimico_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipoAgenteQuimico_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAgenteQuimico_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.TipoAgenteQuimico_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.TipoAgenteQuimico_mbAso, Parameters.TipoAgenteQuimico_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property CodAnalise_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.CodAnalise_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.CodAnalise_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.CodAnalise_mbAso, Parameters.CodAnalise_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipoTabCodAnal_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.TipoTabCodAnal_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.TipoTabCodAnal_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.TipoTabCodAnal_mbAso, Parameters.TipoTabCodAnal_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property MaterialBiologico_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.MaterialBiologico_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.MaterialBiologico_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.MaterialBiologico_mbAso, Parameters.MaterialBiologico_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property ExpExcessiva_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.ExpExcessiva_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.ExpExcessiva_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.ExpExcessiva_mbAso, Parameters.ExpExcessiva_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property OrdemExame_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.OrdemExame_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.OrdemExame_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.OrdemExame_mbAso, Parameters.OrdemExame_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property IndResultado_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.IndResultado_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.IndResultado_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.IndResultado_mbAso, Parameters.IndResultado_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataIniMonitoracao_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.DataIniMonitoracao_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.DataIniMonitoracao_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.DataIniMonitoracao_mbAso, Parameters.DataIniMonitoracao_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataFimMonitoracao_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.DataFimMonitoracao_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.DataFimMonitoracao_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.DataFimMonitoracao_mbAso, Parameters.DataFimMonitoracao_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property CRMRespMonitoracao_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.CRMRespMonitoracao_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.CRMRespMonitoracao_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.CRMRespMonitoracao_mbAso, Parameters.CRMRespMonitoracao_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property UFRespMonitoracao_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.UFRespMonitoracao_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.UFRespMonitoracao_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.UFRespMonitoracao_mbAso, Parameters.UFRespMonitoracao_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataAlt_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.DataAlt_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.DataAlt_mbAso, Parameters.DataAlt_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

           Public ReadOnly Property UsrAlt_mbAso() As JoinCondition
               Get
                   Dim where As JoinCondition 
                   If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_mbAso) Then
                       where = _clause.JoinConditions(ColumnNames.UsrAlt_mbAso)
                   Else
                       where = New JoinCondition(ColumnNames.UsrAlt_mbAso, Parameters.UsrAlt_mbAso, "", WhereParameter.Operand.EQ, False, Nothing, "AsoMonitBiologica")
                       _clause.AddJoinCondition(where)
                   End If        
                   
                   Return where
               End Get
           End Property

		
           Private _clause as JoinParameter
       End Class
	#End Region	

	''' <summary>
	''' Caches the tear-off result for this JoinClause. JoinsProxy builds a new JoinClause on each
	''' lookup, so this cache lasts only as long as the caller keeps that JoinClause, while the
	''' dictionary entry behind it persists.
	''' </summary>
	Public ReadOnly Property NumAso_mbAso() As JoinCondition 
           Get
               If Me._NumAso_mbAso_J Is Nothing Then
                   _NumAso_mbAso_J = TearOff.NumAso_mbAso
               End If
               Return _NumAso_mbAso_J
           End Get
       End Property

       Public ReadOnly Property NumCapRH_mbAso() As JoinCondition 
           Get
               If Me._NumCapRH_mbAso_J Is Nothing Then
                   _NumCapRH_mbAso_J = TearOff.NumCapRH_mbAso
               End If
               Return _NumCapRH_mbAso_J
           End Get
       End Property

       Public ReadOnly Property NumSeq_mbAso() As JoinCondition 
           Get
               If Me._NumSeq_mbAso_J Is Nothing Then
                   _NumSeq_mbAso_J = TearOff.NumSeq_mbAso
               End If
               Return _NumSeq_mbAso_J
           End Get
       End Property

       Public ReadOnly Property CodAgenteQuimico_mbAso() As JoinCondition 
           Get
               If Me._CodAgenteQuimico_mbAso_J Is Nothing Then
                   _CodAgenteQuimico_mbAso_J = TearOff.CodAgenteQuimico_mbAso
               End If
               Return _CodAgenteQuimico_mbAso_J
           End Get
       End Property

       Public ReadOnly Property TipoAgenteQuimico_mbAso() As JoinCondition 
           Get
               If Me._TipoAgenteQuimico_mbAso_J Is Nothing Then
                   _TipoAgenteQuimico_mbAso_J = TearOff.TipoAgenteQuimico_mbAso
               End If
               Return _TipoAgenteQuimico_mbAso_J
           End Get
       End Property

       Public ReadOnly Property CodAnalise_mbAso() As JoinCondition 
           Get
               If Me._CodAnalise_mbAso_J Is Nothing Then
                   _CodAnalise_mbAso_J = TearOff.CodAnalise_mbAso
               End If
               Return _CodAnalise_mbAso_J
           End Get
       End Property

       Public ReadOnly Property TipoTabCodAnal_mbAso() As JoinCondition 
           Get
               If Me._TipoTabCodAnal_mbAso_J Is Nothing Then
                   _TipoTabCodAnal_mbAso_J = TearOff.TipoTabCodAnal_mbAso
               End If
               Return _TipoTabCodAnal_mbAso_J
           End Get
       End Property

       Public ReadOnly Property MaterialBiologico_mbAso() As JoinCondition 
           Get
               If Me._MaterialBiologico_mbAso_J Is Nothing Then
                   _MaterialBiologico_mbAso_J = TearOff.MaterialBiologico_mbAso
               End If
               Return _MaterialBiologico_mbAso_J
           End Get
       End Property

       Public ReadOnly Property ExpExcessiva_mbAso() As JoinCondition 
           Get
               If Me._ExpExcessiva_mbAso_J Is Nothing Then
                   _ExpExcessiva_mbAso_J = TearOff.ExpExcessiva_mbAso
               End If
               Return _ExpExcessiva_mbAso_J
           End Get
       End Property

       Public ReadOnly Property OrdemExame_mbAso() As JoinCondition 
           Get
               If Me._OrdemExame_mbAso_J Is Nothing Then
                   _OrdemExame_mbAso_J = TearOff.OrdemExame_mbAso
               End If
               Return _OrdemExame_mbAso_J
           End Get
       End Property

       Public ReadOnly Property IndResultado_mbAso() As JoinCondition 
           Get
               If Me._IndResultado_mbAso_J Is Nothing Then
                   _IndResultado_mbAso_J = TearOff.IndResultado_mbAso
               End If
               Return _IndResultado_mbAso_J
           End Get
       End Property

       Public ReadOnly Property DataIniMonitoracao_mbAso() As JoinCondition 
           Get
               If Me._DataIniMonitoracao_mbAso_J Is Nothing Then
                   _DataIniMonitoracao_mbAso_J = TearOff.DataIniMonitoracao_mbAso
               End If
               Return _DataIniMonitoracao_mbAso_J
           End Get
       End Property

       Public ReadOnly Property DataFimMonitoracao_mbAso() As JoinCondition 
           Get
               If Me._DataFimMonitoracao_mbAso_J Is Nothing Then
                   _DataFimMonitoracao_mbAso_J = TearOff.DataFimMonitoracao_mbAso
               End If
               Return _DataFimMonitoracao_mbAso_J
           End Get
       End Property

       Public ReadOnly Property CRMRespMonitoracao_mbAso() As JoinCondition 
           Get
               If Me._CRMRespMonitoracao_mbAso_J Is Nothing Then
                   _CRMRespMonitoracao_mbAso_J = TearOff.CRMRespMonitoracao_mbAso
               End If
               Return _CRMRespMonitoracao_mbAso_J
           End Get
       End Property

       Public ReadOnly Property UFRespMonitoracao_mbAso() As JoinCondition 
           Get
               If Me._UFRespMonitoracao_mbAso_J Is Nothing Then
                   _UFRespMonitoracao_mbAso_J = TearOff.UFRespMonitoracao_mbAso
               End If
               Return _UFRespMonitoracao_mbAso_J
           End Get
       End Property

       Public ReadOnly Property DataAlt_mbAso() As JoinCondition 
           Get
               If Me._DataAlt_mbAso_J Is Nothing Then
                   _DataAlt_mbAso_J = TearOff.DataAlt_mbAso
               End If
               Return _DataAlt_mbAso_J
           End Get
       End Property

       Public ReadOnly Property UsrAlt_mbAso() As JoinCondition 
           Get
               If Me._UsrAlt_mbAso_J Is Nothing Then
                   _UsrAlt_mbAso_J = TearOff.UsrAlt_mbAso
               End If
               Return _UsrAlt_mbAso_J
           End Get
       End Property

	''' <summary>
	''' Each field is Nothing until the first read of its property, or again after
	''' ClearJoinConditions.
	''' </summary>
	Private _NumAso_mbAso_J As JoinCondition = Nothing
	Private _NumCapRH_mbAso_J As JoinCondition = Nothing
	Private _NumSeq_mbAso_J As JoinCondition = Nothing
	Private _CodAgenteQuimico_mbAso_J As JoinCondition = Nothing
	Private _TipoAgenteQuimico_mbAso_J As JoinCondition = Nothing
	Private _CodAnalise_mbAso_J As JoinCondition = Nothing
	Private _TipoTabCodAnal_mbAso_J As JoinCondition = Nothing
	Private _MaterialBiologico_mbAso_J As JoinCondition = Nothing
	Private _ExpExcessiva_mbAso_J As JoinCondition = Nothing
	Private _OrdemExame_mbAso_J As JoinCondition = Nothing
	Private _IndResultado_mbAso_J As JoinCondition = Nothing
	Private _DataIniMonitoracao_mbAso_J As JoinCondition = Nothing
	Private _DataFimMonitoracao_mbAso_J As JoinCondition = Nothing
	Private _CRMRespMonitoracao_mbAso_J As JoinCondition = Nothing
	Private _UFRespMonitoracao_mbAso_J As JoinCondition = Nothing
	Private _DataAlt_mbAso_J As JoinCondition = Nothing
	Private _UsrAlt_mbAso_J As JoinCondition = Nothing

       ''' <summary>
       ''' The JoinParameter held by JoinsProxy for this alias. Every change made through this
       ''' clause lands there.
       ''' </summary>
       Private _joinparameter As JoinParameter
       Private _tearOff As TearOffJoinParameter
       
   End Class
#End Region

#Region "JoinsProxy"
   ''' <summary>
   ''' The list of joins handed to the base query by the entity's Joins property. Indexing it by
   ''' alias wraps the stored JoinParameter in a JoinClause.
   ''' </summary>
   <ComVisible(False)>Public class JoinsProxy
       Inherits ListJoinsParameter

       Default Public ReadOnly Property Item(JoinedAlias as String) As JoinClause
           Get
               If MyBase.Contains(JoinedAlias) Then
                   ' A new JoinClause is built on every lookup, so its cached conditions and
                   ' tear-off start empty each time. Conditions already in the JoinParameter are
                   ' still found through its dictionary.
                   Return new JoinClause(MyBase.Item(JoinedAlias))
               Else
                   ' An unknown alias yields Nothing rather than an exception, so the result must
                   ' be checked before use.
                   Return Nothing
               End If
           End Get
       End Property

   End Class
#End Region

End Class
