' Maps the ModeloContratoWeb table onto a SqlClientEntity. Typed properties and their string-form
' s_ twins read and write the four columns of the current row. Loads, inserts, updates and deletes
' are built as ADODB text commands with positional parameters, and Num_mcw serves as both key and
' identity: inserts leave it out and read it back through SCOPE_IDENTITY. WhereClause,
' AggregateClause and JoinsProxy/JoinClause register filter, aggregate and join parameters on the
' entity's Query, caching one per column until reset. The Info-based methods check required
' columns before handing off to the base Insert, Alter and Delete, and Delete also drops the
' matching row from the loaded set.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Declared MustInherit, so instances come from a derived class, which inherits the column
''' properties, query builders and Info-based operations below.
''' </summary>
Public MustInherit Class _ModeloContratoWeb
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name spliced into every SQL text built here and the source
		' under which where parameters are registered, so it must be set before any load or
		' command is built.
		Me.QuerySource = "ModeloContratoWeb"
	End Sub


       Public Overrides Sub AddNew()
           MyBase.AddNew()

       End Sub

       Public Function LoadAll() As Boolean

           Dim parms As ListDictionary = Nothing


           ' No parameters and no WHERE are passed, so every row of the table is loaded; the
           ' Boolean is whatever LoadFromSql reports.
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

       End Function

       ''' <summary>
       ''' Loads the rows matching one key: the key goes into a parameter list, a declaration prefix
       ''' is built from that list, and the SELECT text plus the base key predicate follow it.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(Num_mcw As Int32) As Boolean
           Dim parms As ListDictionary = New ListDictionary()
           Dim extraWhere As String = ""

           parms.Add(_ModeloContratoWeb.Parameters.Num_mcw, Num_mcw)

           ' CriaDeclaracaoParametros turns the parameter list into a declaration prefix, so the
           ' final text is that prefix followed by the SELECT.
           Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)


           ' extraWhere is still empty at this point, so this writes the SELECT only up to the
           ' WHERE keyword. The key predicate is fetched from GetWherePrimaryKey next and appended
           ' when the text is passed to LoadFromSql.
           sql = sql & "SELECT * FROM [" & Me.QuerySource + "] WHERE " & extraWhere


           extraWhere = MyBase.GetWherePrimaryKey()


           Return MyBase.LoadFromSql(sql & extraWhere, parms)
       End Function

       ''' <summary>
       ''' Backing field for ColumnNamesCOM; it stays Nothing until the first call creates it.
       ''' </summary>
       Private adc As ModeloContratoWebColumnNames


       ''' <summary>
       ''' Returns one ModeloContratoWebColumnNames per entity, created on first call and reused
       ''' after that.
       ''' </summary>
       Public Function ColumnNamesCOM() As ModeloContratoWebColumnNames
           If adc Is Nothing Then adc = New ModeloContratoWebColumnNames()
           Return adc
       End Function



       ''' <summary>
       ''' Each typed accessor passes the column's slot from m_fields and the column name to
       ''' GetField, then converts with the base Get/Set helper for the column's type.
       ''' </summary>
       Public Overridable Property Num_mcw As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(Me.m_fields.Num_mcw, "Num_mcw"))

           End Get
           Set(value As Int32)
               MyBase.SetInteger(MyBase.GetField(Me.m_fields.Num_mcw, "Num_mcw"), value)
           End Set
       End Property


       Public Overridable Property NomeDoc_mcw As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.m_fields.NomeDoc_mcw, "NomeDoc_mcw"))

           End Get
           Set(value As String)
               MyBase.SetString(MyBase.GetField(Me.m_fields.NomeDoc_mcw, "NomeDoc_mcw"), value)
           End Set
       End Property


       Public Overridable Property UsrCad_mcw As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.m_fields.UsrCad_mcw, "UsrCad_mcw"))

           End Get
           Set(value As String)
               MyBase.SetString(MyBase.GetField(Me.m_fields.UsrCad_mcw, "UsrCad_mcw"), value)
           End Set
       End Property


       Public Overridable Property DataCad_mcw As DateTime
           Get
               Return MyBase.GetDateTime(MyBase.GetField(Me.m_fields.DataCad_mcw, "DataCad_mcw"))

           End Get
           Set(value As DateTime)
               MyBase.SetDateTime(MyBase.GetField(Me.m_fields.DataCad_mcw, "DataCad_mcw"), value)
           End Set
       End Property


       ''' <summary>
       ''' The s_ properties give a string view that also carries null. A null column reads as
       ''' String.Empty, and assigning String.Empty stores null instead of a value.
       ''' </summary>
       Public Overridable Property s_Num_mcw As String
           Get
               If Me.IsColumnNull(ColumnNames.Num_mcw) Then
                   Return String.Empty
               End If

               Return MyBase.GetIntegerAsString(MyBase.GetField(Me.m_fields.Num_mcw, "Num_mcw"))

           End Get
           Set(value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Num_mcw)
               Else
                   ' Non-empty text is parsed by SetIntegerAsString and then stored through the
                   ' typed Num_mcw setter, so both views write the same column.
                   Me.Num_mcw = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property


       Public Overridable Property s_NomeDoc_mcw As String
           Get
               If Me.IsColumnNull(ColumnNames.NomeDoc_mcw) Then
                   Return String.Empty
               End If

               Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.NomeDoc_mcw, "NomeDoc_mcw"))

           End Get
           Set(value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NomeDoc_mcw)
               Else
                   ' Non-empty text goes through SetStringAsString and the typed setter, so an
                   ' empty string can never be stored here, only null.
                   Me.NomeDoc_mcw = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property


       Public Overridable Property s_UsrCad_mcw As String
           Get
               If Me.IsColumnNull(ColumnNames.UsrCad_mcw) Then
                   Return String.Empty
               End If

               Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.UsrCad_mcw, "UsrCad_mcw"))

           End Get
           Set(value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.UsrCad_mcw)
               Else
                   Me.UsrCad_mcw = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property


       Public Overridable Property s_DataCad_mcw As String
           Get
               If Me.IsColumnNull(ColumnNames.DataCad_mcw) Then
                   Return String.Empty
               End If

               Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.m_fields.DataCad_mcw, "DataCad_mcw"))

           End Get
           Set(value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.DataCad_mcw)
               Else
                   ' Non-empty text is converted by SetDateTimeAsString before going through the
                   ' typed DataCad_mcw setter.
                   Me.DataCad_mcw = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Per-entity holder of one Field slot per column. Every typed property hands its slot to
       ''' GetField together with the column name.
       ''' </summary>
       Private m_fields As New MyFields()

       Private _whereClause As WhereClause = Nothing


       ''' <summary>
       ''' One WhereClause per entity, created on first access, so cached column parameters persist
       ''' between reads until WhereClauseReset.
       ''' </summary>
       Public ReadOnly Property Where As WhereClause
           Get
               If _whereClause Is Nothing Then
                   _whereClause = New WhereClause(Me)
               End If
               Return _whereClause
           End Get
       End Property

       Private _aggregateClause As AggregateClause = Nothing


       ''' <summary>
       ''' One AggregateClause per entity, created lazily like Where, so its cached aggregate
       ''' parameters persist until AggregateClauseReset.
       ''' </summary>
       Public ReadOnly Property Aggregate As AggregateClause
           Get
               If _aggregateClause Is Nothing Then
                   _aggregateClause = New AggregateClause(Me)
               End If
               Return _aggregateClause
           End Get
       End Property


#Region "Where Clause"
       <ComVisible(False)>
       Public Class WhereClause

           ''' <summary>
           ''' Keeps the entity whose Query receives the parameters; the nested TearOff reaches it
           ''' through this private field.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity

           End Sub


           Private _tearOff As TearOffWhereParameter = Nothing


           ''' <summary>
           ''' Created once per WhereClause and reused, so every cached column property goes through
           ''' the same tear-off.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _Num_mcw_W As WhereParameter = Nothing
           ''' <summary>
           ''' Repeated reads return the same WhereParameter. Only the first read goes through
           ''' TearOff, which registers a new parameter, so reading this twice adds one condition,
           ''' not two.
           ''' </summary>
           Public ReadOnly Property Num_mcw() As WhereParameter

               Get
                   If _Num_mcw_W Is Nothing Then
                       _Num_mcw_W = TearOff.Num_mcw
                   End If

                   Return _Num_mcw_W
               End Get
           End Property

           Private _NomeDoc_mcw_W As WhereParameter = Nothing
           Public ReadOnly Property NomeDoc_mcw() As WhereParameter

               Get
                   If _NomeDoc_mcw_W Is Nothing Then
                       _NomeDoc_mcw_W = TearOff.NomeDoc_mcw
                   End If

                   Return _NomeDoc_mcw_W
               End Get
           End Property

           Private _UsrCad_mcw_W As WhereParameter = Nothing
           Public ReadOnly Property UsrCad_mcw() As WhereParameter

               Get
                   If _UsrCad_mcw_W Is Nothing Then
                       _UsrCad_mcw_W = TearOff.UsrCad_mcw
                   End If

                   Return _UsrCad_mcw_W
               End Get
           End Property

           Private _DataCad_mcw_W As WhereParameter = Nothing
           Public ReadOnly Property DataCad_mcw() As WhereParameter

               Get
                   If _DataCad_mcw_W Is Nothing Then
                       _DataCad_mcw_W = TearOff.DataCad_mcw
                   End If

                   Return _DataCad_mcw_W
               End Get
           End Property

           ''' <summary>
           ''' Drops the cached parameters and flushes the query's where parameters together.
           ''' Clearing only one side would leave either cached objects no longer in the query or
           ''' conditions still applied that no property returns.
           ''' </summary>
           Public Sub WhereClauseReset()

               _Num_mcw_W = Nothing
               _NomeDoc_mcw_W = Nothing
               _UsrCad_mcw_W = Nothing
               _DataCad_mcw_W = Nothing
               Me._entity.Query.FlushWhereParameters()

           End Sub

           Private _entity As BusinessEntity


           <ComVisible(False)>
           Public Class TearOffWhereParameter

               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause

               End Sub


               ''' <summary>
               ''' Unlike WhereClause.Num_mcw, every read here creates and registers a fresh
               ''' WhereParameter under QuerySource. This is the route for placing more than one
               ''' condition on the same column.
               ''' </summary>
               Public ReadOnly Property Num_mcw() As WhereParameter

                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mcw, Parameters.Num_mcw)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property NomeDoc_mcw() As WhereParameter

                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeDoc_mcw, Parameters.NomeDoc_mcw)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property UsrCad_mcw() As WhereParameter

                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mcw, Parameters.UsrCad_mcw)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property DataCad_mcw() As WhereParameter

                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_mcw, Parameters.DataCad_mcw)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get

               End Property

               Private _clause as WhereClause
           End Class
       End Class
#End Region

#Region "Aggregate Clause"
       <ComVisible(False)>
       Public Class AggregateClause

           ''' <summary>
           ''' Keeps the entity whose Query collects aggregate parameters, mirroring WhereClause.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity

           End Sub


           Private _tearOff As TearOffAggregateParameter = Nothing


           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _Num_mcw_W As AggregateParameter = Nothing
           ''' <summary>
           ''' Cached like the where properties: only the first read registers an
           ''' AggregateParameter, and later reads return that same object.
           ''' </summary>
           Public ReadOnly Property Num_mcw() As AggregateParameter

               Get
                   If _Num_mcw_W Is Nothing Then
                       _Num_mcw_W = TearOff.Num_mcw
                   End If

                   Return _Num_mcw_W
               End Get
           End Property

           Private _NomeDoc_mcw_W As AggregateParameter = Nothing
           Public ReadOnly Property NomeDoc_mcw() As AggregateParameter

               Get
                   If _NomeDoc_mcw_W Is Nothing Then
                       _NomeDoc_mcw_W = TearOff.NomeDoc_mcw
                   End If

                   Return _NomeDoc_mcw_W
               End Get
           End Property

           Private _UsrCad_mcw_W As AggregateParameter = Nothing
           Public ReadOnly Property UsrCad_mcw() As AggregateParameter

               Get
                   If _UsrCad_mcw_W Is Nothing Then
                       _UsrCad_mcw_W = TearOff.UsrCad_mcw
                   End If

                   Return _UsrCad_mcw_W
               End Get
           End Property

           Private _DataCad_mcw_W As AggregateParameter = Nothing
           Public ReadOnly Property DataCad_mcw() As AggregateParameter

               Get
                   If _DataCad_mcw_W Is Nothing Then
                       _DataCad_mcw_W = TearOff.DataCad_mcw
                   End If

                   Return _DataCad_mcw_W
               End Get
           End Property

           ''' <summary>
           ''' Clears the cached aggregate parameters and flushes them from the query in one step,
           ''' keeping both sides consistent.
           ''' </summary>
           Public Sub AggregateClauseReset()

               _Num_mcw_W = Nothing
               _NomeDoc_mcw_W = Nothing
               _UsrCad_mcw_W = Nothing
               _DataCad_mcw_W = Nothing
               Me._entity.Query.FlushAggregateParameters()

           End Sub

           Private _entity As BusinessEntity


           <ComVisible(False)>
           Public Class TearOffAggregateParameter

               Public Sub New(ByVal clause As AggregateClause)
                   Me._clause = clause

               End Sub


               ''' <summary>
               ''' Each read builds a new AggregateParameter and adds it to the query; unlike the
               ''' where tear-off, no QuerySource is passed.
               ''' </summary>
               Public ReadOnly Property Num_mcw() As AggregateParameter

                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mcw, Parameters.Num_mcw)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property NomeDoc_mcw() As AggregateParameter

                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeDoc_mcw, Parameters.NomeDoc_mcw)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property UsrCad_mcw() As AggregateParameter

                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mcw, Parameters.UsrCad_mcw)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get

               End Property


               Public ReadOnly Property DataCad_mcw() As AggregateParameter

                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mcw, Parameters.DataCad_mcw)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get

               End Property

               Private _clause as AggregateClause
           End Class
       End Class
#End Region	

       ''' <summary>
       ''' Builds the INSERT from the parameter collection itself, so column list and placeholders
       ''' follow the order CreateParameters appends in.
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As UAUADODB.Command
           Dim cmd As UAUADODB.Command = New CommandClass()
           Dim columns As StringBuilder = New StringBuilder
           Dim vals As StringBuilder = New StringBuilder


           cmd.CommandType = CommandTypeEnum.adCmdText
           ' CreateParameters appends the three data columns and then Num_mcw, so the key
           ' parameter is fourth.
           Me.CreateParameters(cmd)

           For Each objParameter As UAUADODB.Parameter In cmd.Parameters
               ' The identity key is left out of the column and value lists because the server
               ' assigns it.
               If objParameter.Name <> Parameters.Num_mcw.Name Then

                   columns.Append("[")
                   columns.Append(objParameter.Name.Replace("@", ""))
                   columns.Append("],")
                   vals.Append("?,")

               End If
           Next

           Dim p As UAUADODB.Parameter = New ParameterClass


           ' Marking the key parameter as output lets the command hand back the new identity
           ' through it.
           cmd.Parameters(Parameters.Num_mcw.Name).Direction = ParameterDirectionEnum.adParamOutput
           ' ToString(0, Length - 1) trims the trailing comma, giving INSERT INTO
           ' [ModeloContratoWeb] ([NomeDoc_mcw],[UsrCad_mcw],[DataCad_mcw]) VALUES (?,?,?) SELECT
           ' ? = SCOPE_IDENTITY(). ADODB binds ? by position, so the fourth ? meets the output
           ' Num_mcw parameter.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                               Me.QuerySource, _
                                               columns.ToString(0, columns.Length - 1), _
                                               vals.ToString(0, vals.Length - 1), _
                                               "?")

           Return cmd

       End Function

       ''' <summary>
       ''' Appends all four parameters, key last, and lets GetSQLUpdate derive the text from that
       ''' collection.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
           Dim cmd As UAUADODB.Command = New CommandClass()

           cmd.CommandType = CommandTypeEnum.adCmdText
           Me.CreateParameters(cmd)
           cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters())

           Return cmd

       End Function

       ''' <summary>
       ''' Only the key parameter is appended. Its declaration from CriaDeclaracaoParametros comes
       ''' first, then DELETE with the WHERE from GetWherePrimaryKey.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
           Dim where As StringBuilder = New StringBuilder
           Dim cmd As UAUADODB.Command = New CommandClass()

           cmd.CommandType = CommandTypeEnum.adCmdText


           cmd.Parameters.Append(Parameters.Num_mcw)
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)



           cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

           Return cmd

       End Function

       ''' <summary>
       ''' The order here fixes the positional binding used by the insert and update texts: data
       ''' columns first, Num_mcw last. Reordering it would shift which value lands in which column.
       ''' </summary>
       Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

           cmd.Parameters.Append(Parameters.NomeDoc_mcw)
           cmd.Parameters.Append(Parameters.UsrCad_mcw)
           cmd.Parameters.Append(Parameters.DataCad_mcw)
           cmd.Parameters.Append(Parameters.Num_mcw)

       End Sub

       ''' <summary>
       ''' Num_mcw is both the single primary key and the identity column, which matches the insert
       ''' leaving it out and the delete and load keying on it.
       ''' </summary>
       Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String() {"Num_mcw"}
       End Function

       Protected Overrides Function GetIdentityField() As String
           Return "Num_mcw"
       End Function

       ''' <summary>
       ''' This positions the cursor by zero-based index from the first row. Index 2 rewinds and
       ''' moves twice, landing on the third row. Zero or negative rewinds to the first row. An
       ''' index of RowCount or more moves RowCount - 1 times, so with 3 rows and Index 5 it
       ''' moves twice.
       ''' </summary>
       Public Sub Item(Index As Integer)
           ' With no rows loaded, every non-negative index takes this branch; the loop then runs
           ' to -2, which means not at all, so it only rewinds.
           If Index >= MyBase.RowCount Then
               MyBase.Rewind()

               ' 0 To RowCount - 2 runs RowCount - 1 times, landing on the last row.
               For c As Integer = 0 To MyBase.RowCount - 2
                   MyBase.MoveNext()
               Next


           ElseIf Index <= 0 Then
               MyBase.Rewind()
           Else
               MyBase.Rewind()

               ' 0 To Index - 1 runs Index times after the rewind.
               For c As Integer = 0 To Index - 1
                   MyBase.MoveNext()
               Next
           End If


       End Sub

#Region "Parameters"
       <ComVisibleAttribute(False)>
       Public Class Parameters

           ''' <summary>
           ''' Each property calls CriaADODBAParameter on every access instead of holding one
           ''' instance. Names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip
           ''' to get column names.
           ''' </summary>
           Public Shared ReadOnly Property Num_mcw As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Num_mcw", SqlDbType.Int, 0)
               End Get
           End Property
           Public Shared ReadOnly Property NomeDoc_mcw As UAUADODB.Parameter
               Get
                   ' The VarChar sizes are 200 here and 8 for UsrCad_mcw; the Int and DateTime
                   ' parameters pass 0 as size.
                   Return UAUADODBUtil.CriaADODBAParameter("@NomeDoc_mcw", SqlDbType.VarChar, 200)
               End Get
           End Property
           Public Shared ReadOnly Property UsrCad_mcw As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mcw", SqlDbType.VarChar, 8)
               End Get
           End Property
           Public Shared ReadOnly Property DataCad_mcw As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mcw", SqlDbType.DateTime, 0)
               End Get
           End Property

       End Class
#End Region

#Region "ModeloContratoWebColumnNames"
       ''' <summary>
       ''' COM-visible set of column names as instance properties, reached through ColumnNamesCOM;
       ''' ColumnNames below is marked ComVisible(False).
       ''' </summary>
       <ComClass()>
       Public Class ModeloContratoWebColumnNames

           Public ReadOnly Property Num_mcw As String
               Get
                   Return "Num_mcw"
               End Get
           End Property

           Public ReadOnly Property NomeDoc_mcw As String
               Get
                   Return "NomeDoc_mcw"
               End Get
           End Property

           Public ReadOnly Property UsrCad_mcw As String
               Get
                   Return "UsrCad_mcw"
               End Get
           End Property

           Public ReadOnly Property DataCad_mcw As String
               Get
                   Return "DataCad_mcw"
               End Get
           End Property

       End Class
#End Region

#Region "ColumnNames"
       ''' <summary>
       ''' Constants used for null checks, SetColumnNull and the column side of where and aggregate
       ''' parameters.
       ''' </summary>
       <ComVisible(False)>
       Public Class ColumnNames

           Public Const Num_mcw As String = "Num_mcw"

           Public Const NomeDoc_mcw As String = "NomeDoc_mcw"

           Public Const UsrCad_mcw As String = "UsrCad_mcw"

           Public Const DataCad_mcw As String = "DataCad_mcw"

       End Class
#End Region

#Region "MyFields"
       ''' <summary>
       ''' Each slot starts as Nothing and is only read or set here, through GetField calls in the
       ''' column properties.
       ''' </summary>
       Private Class MyFields

           Private _Num_mcw As UAUADODB.Field
           Private _NomeDoc_mcw As UAUADODB.Field
           Private _UsrCad_mcw As UAUADODB.Field
           Private _DataCad_mcw As UAUADODB.Field

           Public Property Num_mcw As UAUADODB.Field
               Get
                   Return _Num_mcw
               End Get
               Set(value As UAUADODB.Field)
                   _Num_mcw = value
               End Set
           End Property

           Public Property NomeDoc_mcw As UAUADODB.Field
               Get
                   Return _NomeDoc_mcw
               End Get
               Set(value As UAUADODB.Field)
                   _NomeDoc_mcw = value
               End Set
           End Property

           Public Property UsrCad_mcw As UAUADODB.Field
               Get
                   Return _UsrCad_mcw
               End Get
               Set(value As UAUADODB.Field)
                   _UsrCad_mcw = value
               End Set
           End Property

           Public Property DataCad_mcw As UAUADODB.Field
               Get
                   Return _DataCad_mcw
               End Get
               Set(value As UAUADODB.Field)
                   _DataCad_mcw = value
               End Set
           End Property

       End Class
#End Region

#Region "Join Clause"

       ''' <summary>
       ''' Wraps one JoinParameter, adding conditions and result columns to it. It caches one
       ''' condition per column of this table, like WhereClause.
       ''' </summary>
       <ComVisible(False)>
       Public Class JoinClause

           Public Sub New(ByVal JParameter As JoinParameter)
               Me._joinparameter = JParameter
           End Sub

           ''' <summary>
           ''' Created once per JoinClause over the same JoinParameter.
           ''' </summary>
           Private _tearOff As TearOffJoinParameter = Nothing
           'Tipada abaixo

           Public ReadOnly Property TearOff As TearOffJoinParameter

               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffJoinParameter(_joinparameter)
                   End If

                   Return _tearOff
               End Get
           End Property

           ''' <summary>
           ''' Adds a column of the joined table to the result set through the wrapped
           ''' JoinParameter.
           ''' </summary>
           Public Sub AddResultColumn(ColumnName As String)
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

           End Sub

           Public Sub ClearResultColumn()
               Me._joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

           ''' <summary>
           ''' Clears the shared conditions and the cached per-column fields together, so no
           ''' property keeps returning a condition that was removed.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               Me._joinparameter.JoinConditions.Clear()
               Me._Num_mcw_J = Nothing
               Me._NomeDoc_mcw_J = Nothing
               Me._UsrCad_mcw_J = Nothing
               Me._DataCad_mcw_J = Nothing
           End Sub


           Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

               Dim strColumnParameter As String

               If FromJoinClause Is Nothing Then
                   strColumnParameter = ColumnParameter.Name.Replace("@","")
               Else
                   strColumnParameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
               End If

               Dim joincond As JoinCondition

               ' On a duplicate key the existing condition is returned unchanged, so the Operand
               ' passed in this call is ignored.
               If _joinparameter.JoinConditions.ContainsKey(strColumnParameter) Then
                   joincond = _joinparameter.JoinConditions(strColumnParameter)


               Else 
                   joincond = new JoinCondition(strColumnParameter, ColumnParameter, , Operand)
                   _joinparameter.AddJoinCondition(joincond)

               End If

               Return joincond
           End Function

           Private _Num_mcw_J As JoinCondition = Nothing
           ''' <summary>
           ''' Cached on first read; TearOff returns the existing condition if the key is already
           ''' present, so duplicates are not added.
           ''' </summary>
           Public ReadOnly Property Num_mcw As JoinCondition

               Get
                   If _Num_mcw_J Is Nothing Then
                       _Num_mcw_J = TearOff.Num_mcw
                   End If

                   Return _Num_mcw_J
               End Get
           End Property

           Private _NomeDoc_mcw_J As JoinCondition = Nothing
           Public ReadOnly Property NomeDoc_mcw As JoinCondition

               Get
                   If _NomeDoc_mcw_J Is Nothing Then
                       _NomeDoc_mcw_J = TearOff.NomeDoc_mcw
                   End If

                   Return _NomeDoc_mcw_J
               End Get
           End Property

           Private _UsrCad_mcw_J As JoinCondition = Nothing
           Public ReadOnly Property UsrCad_mcw As JoinCondition

               Get
                   If _UsrCad_mcw_J Is Nothing Then
                       _UsrCad_mcw_J = TearOff.UsrCad_mcw
                   End If

                   Return _UsrCad_mcw_J
               End Get
           End Property

           Private _DataCad_mcw_J As JoinCondition = Nothing
           Public ReadOnly Property DataCad_mcw As JoinCondition

               Get
                   If _DataCad_mcw_J Is Nothing Then
                       _DataCad_mcw_J = TearOff.DataCad_mcw
                   End If

                   Return _DataCad_mcw_J
               End Get
           End Property


           Private _joinparameter As JoinParameter = Nothing


           <ComVisibleAttribute(False)>
           Public Class TearOffJoinParameter

               Public Sub New(ByVal clause As JoinParameter)
                   Me._clause = clause
               End Sub

               Public ReadOnly Property Num_mcw As JoinCondition

                   Get
                       ' Keyed by the bare column name, so a condition made here and one added
                       ' through AddJoinCondition with no FromJoinClause share a key and return
                       ' the same object.
                       If Me._clause.JoinConditions.ContainsKey("Num_mcw") Then
                           Return Me._clause.JoinConditions("Num_mcw")
                       Else

                           ' The new condition carries the column name, its parameter and the
                           ' table name ModeloContratoWeb; the skipped optional arguments keep
                           ' JoinCondition's defaults.
                           Dim joincond As JoinCondition = New JoinCondition("Num_mcw", Parameters.Num_mcw, , , , , "ModeloContratoWeb")
                           Me._clause.AddJoinCondition(joincond)
                           Return joincond

                       End If
                   End Get

               End Property

               Public ReadOnly Property NomeDoc_mcw As JoinCondition

                   Get
                       If Me._clause.JoinConditions.ContainsKey("NomeDoc_mcw") Then
                           Return Me._clause.JoinConditions("NomeDoc_mcw")
                       Else

                           Dim joincond As JoinCondition = New JoinCondition("NomeDoc_mcw", Parameters.NomeDoc_mcw, , , , , "ModeloContratoWeb")
                           Me._clause.AddJoinCondition(joincond)
                           Return joincond

                       End If
                   End Get

               End Property

               Public ReadOnly Property UsrCad_mcw As JoinCondition

                   Get
                       If Me._clause.JoinConditions.ContainsKey("UsrCad_mcw") Then
                           Return Me._clause.JoinConditions("UsrCad_mcw")
                       Else

                           Dim joincond As JoinCondition = New JoinCondition("UsrCad_mcw", Parameters.UsrCad_mcw, , , , , "ModeloContratoWeb")
                           Me._clause.AddJoinCondition(joincond)
                           Return joincond

                       End If
                   End Get

               End Property

               Public ReadOnly Property DataCad_mcw As JoinCondition

                   Get
                       If Me._clause.JoinConditions.ContainsKey("DataCad_mcw") Then
                           Return Me._clause.JoinConditions("DataCad_mcw")
                       Else

                           Dim joincond As JoinCondition = New JoinCondition("DataCad_mcw", Parameters.DataCad_mcw, , , , , "ModeloContratoWeb")
                           Me._clause.AddJoinCondition(joincond)

                           Return joincond
                       End If
                   End Get

               End Property

               Private _clause as JoinParameter
           End Class
       End Class
#End Region

       <ComVisible(False)>
       Public Class JoinsProxy
           Inherits ListJoinsParameter

           ''' <summary>
           ''' Looks up a join by its alias and wraps it for typed access to its conditions.
           ''' </summary>
           Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause

               Get
                   If Me.Contains(JoinedAlias) Then
                       ' A new JoinClause is built on each read, so its cached fields and TearOff
                       ' start empty each time. The conditions live in the shared JoinParameter
                       ' and are found again by key.
                       Return New JoinClause(MyBase.Item(JoinedAlias))

                   Else
                       ' An unknown alias gives Nothing rather than throwing, so callers must
                       ' check before using the result.
                       Return Nothing
                   End If
               End Get

           End Property

       End Class

       Dim _joins As JoinsProxy = Nothing

       ''' <summary>
       ''' On first access the proxy is created and registered with the Query through SetJoins;
       ''' later accesses return that same proxy, so joins added to it are the ones the query uses.
       ''' </summary>
       Public ReadOnly Property Joins As JoinsProxy
           Get
               If _joins Is Nothing then
                   _joins = new JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End if

               Return _joins
           End Get
       End Property

       ''' <summary>
       ''' Runs the required-column check; the Catch rethrows with Throw, keeping the original
       ''' stack.
       ''' </summary>
       Private Sub ValidaDados(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo)
           Try
               Me.ValidaDadosNotNull(objModeloContratoWebInfo)

           Catch ex As System.Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Num_mcw As Integer)

           Try

           Catch ex As System.Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Collects every missing column into one comma-terminated list before throwing. With
       ''' NomeDoc_mcw and UsrCad_mcw both Nothing, the list passed to ExceptionValoresInvalidos is
       ''' NomeDoc_mcw,UsrCad_mcw,.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo)
           Dim strColunas As String = ""
           Try
               If objModeloContratoWebInfo.NomeDoc_mcw Is Nothing Then
                   strColunas = strColunas & "NomeDoc_mcw,"
               End If
               If objModeloContratoWebInfo.UsrCad_mcw Is Nothing Then
                   strColunas = strColunas & "UsrCad_mcw,"
               End If
               If objModeloContratoWebInfo.DataCad_mcw = "#12:00:00 AM#" Then
                   strColunas = strColunas & "DataCad_mcw,"
               End If
               ' Throws only when at least one column was listed, so all problems are reported
               ' together rather than one at a time.
               If strColunas <> "" Then
                   Throw New ExceptionValoresInvalidos("", strColunas)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Fills a row from the info object. With no rows loaded it always adds a new row; otherwise
       ''' it reuses the row with the same key if present.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo)
           Try
               ValidaDados(objModeloContratoWebInfo)
               If MyBase.RowCount = 0 Then
                   MyBase.AddNew()
               Else
                   ' FindByPrimaryKey positions on the key held in the info object. If the row is
                   ' found, it is overwritten rather than duplicated; at EOF a new row is added.
                   MyBase.FindByPrimaryKey(objModeloContratoWebInfo)

                   If MyBase.DefaultView.EOF() = True Then
                       MyBase.AddNew()
                   End If
               End If

               ' Num_mcw is not copied: a new row leaves it to the identity, and a found row was
               ' located by that key.
               Me.NomeDoc_mcw = objModeloContratoWebInfo.NomeDoc_mcw
               Me.UsrCad_mcw = objModeloContratoWebInfo.UsrCad_mcw
               Me.DataCad_mcw = objModeloContratoWebInfo.DataCad_mcw

           Catch ex As System.Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Validates, then passes the info object to the base Insert. The returned value is read
       ''' from the info object afterwards, so it reflects any key the base call writes there.
       ''' </summary>
       Public Function Insert(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo) As Integer
           Try
               ValidaDados(objModeloContratoWebInfo)
               MyBase.Insert(objModeloContratoWebInfo)
			Return objModeloContratoWebInfo.Num_mcw
           Catch ex As System.Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Checks the same three required columns before passing the info object to the base Alter.
       ''' </summary>
       Public Sub Alter(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo)
           Try
               ValidaDados(objModeloContratoWebInfo)
               MyBase.Alter(objModeloContratoWebInfo)
           Catch ex As System.Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Builds an info object holding only the key and hands it to the Info-based overload.
       ''' </summary>
       Public Sub Delete(ByVal Num_mcw As Integer)
           Try
               ValidaDELETE(Num_mcw)
               Dim objInfo As New ModeloContratoWebInfo
               objInfo.Num_mcw = Num_mcw
               Delete(objInfo)
           Catch ex As System.Exception
               Throw
           End Try
       End Sub

       Public Sub Delete(ByVal objModeloContratoWebInfo As ModeloContratoWebInfo)
           Dim objModeloContratoWeb As New ModeloContratoWeb
           Try
               ValidaDELETE(objModeloContratoWebInfo.Num_mcw)

               ' The base Delete runs first; the loaded rows are then brought in line with it only
               ' when any are loaded.
               MyBase.Delete(objModeloContratoWebInfo)
               If MyBase.RowCount <> 0 Then
                   ' Saves the caller's position and filter, because FindByPrimaryKey moves the
                   ' cursor.
                   MyBase.ArmazenarPosicaoEFiltro()
                   Dim objInfo As New ModeloContratoWebInfo
                   objInfo.Num_mcw = objModeloContratoWebInfo.Num_mcw
                   MyBase.FindByPrimaryKey(objInfo)
                   If MyBase.DefaultView.EOF() <> True Then
                       ' Removes the row from the view and calls AcceptChanges, so the removal is
                       ' committed in the loaded set itself.
                       MyBase.DefaultView.Delete()
                       MyBase.AcceptChanges()
                   End If
                   ' Puts back the saved position and filter, whether or not a row was found.
                   MyBase.RestaurarPosicaoFiltro()
               End If

           Catch ex As System.Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Copies the current row, key included, into a new info object; this is the shape AddNew,
       ''' Insert and Alter take back.
       ''' </summary>
       Public Function GetInfoData() As ModeloContratoWebInfo
           Dim objModeloContratoWebInfo As New ModeloContratoWebInfo

           ' When the view is at BOF or EOF, the returned object keeps its default values.
           If MyBase.DefaultView.EOF() = False AndAlso MyBase.DefaultView.BOF() = False Then
               objModeloContratoWebInfo.Num_mcw = Me.Num_mcw

               objModeloContratoWebInfo.NomeDoc_mcw = Me.NomeDoc_mcw

               objModeloContratoWebInfo.UsrCad_mcw = Me.UsrCad_mcw

               objModeloContratoWebInfo.DataCad_mcw = Me.DataCad_mcw

           End If

           Return objModeloContratoWebInfo
       End Function

   End Class
