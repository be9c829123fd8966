' Maps the InformacaoTerceiro table onto an ADO recordset-backed entity. Typed and string
' properties read and write the current row, and the Load methods fill the recordset with SELECT
' text built from QuerySource. Where, Aggregate and Joins lazily build helper objects that
' register WhereParameter, AggregateParameter and JoinCondition objects on the base Query, and
' they cache one object per column until their reset or clear method runs. Insert, Alter and
' Delete validate the info object first and then hand it to the base class. The overridden command
' builders get their parameter order from CreateParameters, and that order must match the
' positional placeholders in their text. Num_InfoTer is the single key and identity column, so the
' insert leaves it out of its column list and reads it back through an output parameter.
Imports System.Collections.Specialized
Imports System.Data
Imports System.Text
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract entity base for the InformacaoTerceiro table. The column accessors are Overridable so
''' that a derived class can change how a column is read or written.
''' </summary>
Public MustInherit Class _InformacaoTerceiro
       Inherits SqlClientEntity

       ''' <summary>
       ''' Holds one Field slot per column. Every typed and string property passes the matching slot
       ''' to GetField together with the column name, and the holder lives as long as the entity
       ''' does.
       ''' </summary>
       Private fields As MyFields = New MyFields()

       Public Sub New()
           ' QuerySource names the table in every SQL text this class builds and in each
           ' WhereParameter it registers, so changing it changes all of them at once.
           Me.QuerySource = "InformacaoTerceiro"
       End Sub

#Region "Where Clause"
       ''' <summary>
       ''' Typed filter builder bound to one entity. Reading a column property creates an equality
       ''' WhereParameter and registers it on the entity's Query under QuerySource.
       ''' ComVisible(False) keeps this nested type out of the COM surface.
       ''' </summary>
       <ComVisible(False)> _
       Public Class WhereClause

           ''' <summary>
           ''' The entity is kept so that every parameter built later can reach its Query and
           ''' QuerySource.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           ''' <summary>
           ''' Created on first use and reused afterwards, since it holds nothing but a back
           ''' reference to this clause.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property


           ''' <summary>
           ''' Unlike the cached properties of WhereClause, each property here builds and registers
           ''' a new WhereParameter on every read. Reading the same property twice therefore puts
           ''' two conditions on one column, for example a lower and an upper bound.
           ''' </summary>
           <ComVisible(False)> _
           Public Class TearOffWhereParameter

               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub

   	
               Public ReadOnly Property Num_InfoTer() As WhereParameter
                   Get
                       ' The parameter is registered on the Query before it is returned, so it
                       ' takes part in the query even if the caller never touches it again. Equal
                       ' is the operand it starts with.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_InfoTer, Parameters.Num_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodTerc_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTerc_InfoTer, Parameters.CodTerc_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Desc_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_InfoTer, Parameters.Desc_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Valor_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_InfoTer, Parameters.Valor_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumLotTrib_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLotTrib_InfoTer, Parameters.NumLotTrib_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumProce_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProce_InfoTer, Parameters.NumProce_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DtAlteracao_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_InfoTer, Parameters.DtAlteracao_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property UsrAlt_InfoTer() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_InfoTer, Parameters.UsrAlt_InfoTer, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,  where)
                       Return where
                   End Get
               End Property


               ''' <summary>
               ''' Back reference used to reach the owning entity's Query and QuerySource.
               ''' </summary>
               Private _clause as WhereClause
           End Class

           ''' <summary>
           ''' The first read registers a condition through TearOff and stores it. Later reads
           ''' return the same object without registering again, so each column keeps one filter
           ''' through this path until WhereClauseReset runs.
           ''' </summary>
           Public ReadOnly Property Num_InfoTer() As WhereParameter 
               Get
                   If _Num_InfoTer_W Is Nothing Then
                       _Num_InfoTer_W = TearOff.Num_InfoTer
                   End If
                   Return _Num_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property CodTerc_InfoTer() As WhereParameter 
               Get
                   If _CodTerc_InfoTer_W Is Nothing Then
                       _CodTerc_InfoTer_W = TearOff.CodTerc_InfoTer
                   End If
                   Return _CodTerc_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property Desc_InfoTer() As WhereParameter 
               Get
                   If _Desc_InfoTer_W Is Nothing Then
                       _Desc_InfoTer_W = TearOff.Desc_InfoTer
                   End If
                   Return _Desc_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property Valor_InfoTer() As WhereParameter 
               Get
                   If _Valor_InfoTer_W Is Nothing Then
                       _Valor_InfoTer_W = TearOff.Valor_InfoTer
                   End If
                   Return _Valor_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property NumLotTrib_InfoTer() As WhereParameter 
               Get
                   If _NumLotTrib_InfoTer_W Is Nothing Then
                       _NumLotTrib_InfoTer_W = TearOff.NumLotTrib_InfoTer
                   End If
                   Return _NumLotTrib_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property NumProce_InfoTer() As WhereParameter 
               Get
                   If _NumProce_InfoTer_W Is Nothing Then
                       _NumProce_InfoTer_W = TearOff.NumProce_InfoTer
                   End If
                   Return _NumProce_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property DtAlteracao_InfoTer() As WhereParameter 
               Get
                   If _DtAlteracao_InfoTer_W Is Nothing Then
                       _DtAlteracao_InfoTer_W = TearOff.DtAlteracao_InfoTer
                   End If
                   Return _DtAlteracao_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property UsrAlt_InfoTer() As WhereParameter 
               Get
                   If _UsrAlt_InfoTer_W Is Nothing Then
                       _UsrAlt_InfoTer_W = TearOff.UsrAlt_InfoTer
                   End If
                   Return _UsrAlt_InfoTer_W
               End Get
           End Property

           ''' <summary>
           ''' Per-column caches for the properties above. Nothing means no condition has been
           ''' registered for that column through this clause since the last reset.
           ''' </summary>
           Private _Num_InfoTer_W As WhereParameter = Nothing
           Private _CodTerc_InfoTer_W As WhereParameter = Nothing
           Private _Desc_InfoTer_W As WhereParameter = Nothing
           Private _Valor_InfoTer_W As WhereParameter = Nothing
           Private _NumLotTrib_InfoTer_W As WhereParameter = Nothing
           Private _NumProce_InfoTer_W As WhereParameter = Nothing
           Private _DtAlteracao_InfoTer_W As WhereParameter = Nothing
           Private _UsrAlt_InfoTer_W As WhereParameter = Nothing

           ''' <summary>
           ''' Clears the caches and flushes the query's where parameters together. Flushing alone
           ''' would leave cached objects behind, and the properties would return them without
           ''' registering them again, so the next query would silently lack those filters.
           ''' </summary>
           Public Sub WhereClauseReset()

           _Num_InfoTer_W = Nothing
           _CodTerc_InfoTer_W = Nothing
           _Desc_InfoTer_W = Nothing
           _Valor_InfoTer_W = Nothing
           _NumLotTrib_InfoTer_W = Nothing
           _NumProce_InfoTer_W = Nothing
           _DtAlteracao_InfoTer_W = Nothing
           _UsrAlt_InfoTer_W = Nothing
               Me._entity.Query.FlushWhereParameters()

           End Sub
   
           ''' <summary>
           ''' The entity whose Query receives every parameter built by this clause.
           ''' </summary>
           Private _entity As BusinessEntity
           Private _tearOff As TearOffWhereParameter
       End Class

       ''' <summary>
       ''' Lazily creates one WhereClause per entity, so its caches persist across reads of Where
       ''' until WhereClauseReset runs.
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
       ''' Nothing until Where is first read.
       ''' </summary>
       Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
       ''' <summary>
       ''' Mirrors WhereClause for aggregates. Each column property creates an AggregateParameter
       ''' and adds it to the Query. Unlike the where path, no query source is passed with it.
       ''' </summary>
       <ComVisible(False)> _
       Public Class AggregateClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
           
           ''' <summary>
           ''' Built once on demand and then reused for every uncached aggregate read.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           ''' <summary>
           ''' Each property here adds a new AggregateParameter on every read. Reading through
           ''' TearOff is therefore the way to aggregate the same column more than once, for example
           ''' two aggregates over Valor_InfoTer.
           ''' </summary>
           <ComVisible(False)> _
           Public Class TearOffAggregateParameter

               Public Sub New(ByVal clause As AggregateClause)
                   Me._clause = clause
               End Sub
	
           Public ReadOnly Property Num_InfoTer() As AggregateParameter
               Get
                   ' The parameter is added to the Query before it is returned, so the caller only
                   ' configures it and does not register it.
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_InfoTer, Parameters.Num_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CodTerc_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTerc_InfoTer, Parameters.CodTerc_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Desc_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_InfoTer, Parameters.Desc_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Valor_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_InfoTer, Parameters.Valor_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumLotTrib_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLotTrib_InfoTer, Parameters.NumLotTrib_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumProce_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProce_InfoTer, Parameters.NumProce_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DtAlteracao_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_InfoTer, Parameters.DtAlteracao_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property UsrAlt_InfoTer() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_InfoTer, Parameters.UsrAlt_InfoTer)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property


               ''' <summary>
               ''' Back reference used to reach the entity's Query.
               ''' </summary>
               Private _clause as AggregateClause
           End Class
	
           ''' <summary>
           ''' Cached like the where properties: the first read adds the parameter, and later reads
           ''' return it without adding another.
           ''' </summary>
           Public ReadOnly Property Num_InfoTer() As AggregateParameter 
               Get
                   If _Num_InfoTer_W Is Nothing Then
                       _Num_InfoTer_W = TearOff.Num_InfoTer
                   End If
                   Return _Num_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property CodTerc_InfoTer() As AggregateParameter 
               Get
                   If _CodTerc_InfoTer_W Is Nothing Then
                       _CodTerc_InfoTer_W = TearOff.CodTerc_InfoTer
                   End If
                   Return _CodTerc_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property Desc_InfoTer() As AggregateParameter 
               Get
                   If _Desc_InfoTer_W Is Nothing Then
                       _Desc_InfoTer_W = TearOff.Desc_InfoTer
                   End If
                   Return _Desc_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property Valor_InfoTer() As AggregateParameter 
               Get
                   If _Valor_InfoTer_W Is Nothing Then
                       _Valor_InfoTer_W = TearOff.Valor_InfoTer
                   End If
                   Return _Valor_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property NumLotTrib_InfoTer() As AggregateParameter 
               Get
                   If _NumLotTrib_InfoTer_W Is Nothing Then
                       _NumLotTrib_InfoTer_W = TearOff.NumLotTrib_InfoTer
                   End If
                   Return _NumLotTrib_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property NumProce_InfoTer() As AggregateParameter 
               Get
                   If _NumProce_InfoTer_W Is Nothing Then
                       _NumProce_InfoTer_W = TearOff.NumProce_InfoTer
                   End If
                   Return _NumProce_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property DtAlteracao_InfoTer() As AggregateParameter 
               Get
                   If _DtAlteracao_InfoTer_W Is Nothing Then
                       _DtAlteracao_InfoTer_W = TearOff.DtAlteracao_InfoTer
                   End If
                   Return _DtAlteracao_InfoTer_W
               End Get
           End Property

           Public ReadOnly Property UsrAlt_InfoTer() As AggregateParameter 
               Get
                   If _UsrAlt_InfoTer_W Is Nothing Then
                       _UsrAlt_InfoTer_W = TearOff.UsrAlt_InfoTer
                   End If
                   Return _UsrAlt_InfoTer_W
               End Get
           End Property

           ''' <summary>
           ''' Per-column aggregate caches. Nothing means that column has not been added through
           ''' this clause since the last reset.
           ''' </summary>
           Private _Num_InfoTer_W As AggregateParameter = Nothing
           Private _CodTerc_InfoTer_W As AggregateParameter = Nothing
           Private _Desc_InfoTer_W As AggregateParameter = Nothing
           Private _Valor_InfoTer_W As AggregateParameter = Nothing
           Private _NumLotTrib_InfoTer_W As AggregateParameter = Nothing
           Private _NumProce_InfoTer_W As AggregateParameter = Nothing
           Private _DtAlteracao_InfoTer_W As AggregateParameter = Nothing
           Private _UsrAlt_InfoTer_W As AggregateParameter = Nothing

           ''' <summary>
           ''' Clears the caches and flushes the query's aggregates together, for the same reason as
           ''' WhereClauseReset. A cache that survived a flush would hand back a parameter that is
           ''' no longer in the query.
           ''' </summary>
           Public Sub AggregateClauseReset()

           _Num_InfoTer_W = Nothing
           _CodTerc_InfoTer_W = Nothing
           _Desc_InfoTer_W = Nothing
           _Valor_InfoTer_W = Nothing
           _NumLotTrib_InfoTer_W = Nothing
           _NumProce_InfoTer_W = Nothing
           _DtAlteracao_InfoTer_W = Nothing
           _UsrAlt_InfoTer_W = Nothing
               Me._entity.Query.FlushAggregateParameters()

           End Sub
   
           ''' <summary>
           ''' The entity whose Query receives the aggregate parameters.
           ''' </summary>
           Private _entity As BusinessEntity
           Private _tearOff As TearOffAggregateParameter
       End Class

       ''' <summary>
       ''' One AggregateClause per entity, created on first read.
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
       ''' Builds a text insert that omits the identity column and reads the new key back.
       ''' CreateParameters appends eight parameters with Num_InfoTer last. Seven of them become the
       ''' column list and the VALUES placeholders. Num_InfoTer becomes an output bound to the
       ''' trailing SELECT.
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As Command
           Dim cmd As Command = New CommandClass()
           Dim strInsert As StringBuilder = New StringBuilder()
           Dim strValues As StringBuilder = New StringBuilder()
           cmd.commandType = CommandTypeEnum.adCmdText
           CreateParameters(cmd)

           ' Num_InfoTer is skipped because the database assigns it. Each other name loses its '@'
           ' and is bracketed, giving seven columns such as [CodTerc_InfoTer], each paired with
           ' one '?'.
           For Each p As Parameter In cmd.parameters
               If p.Name <> Parameters.Num_InfoTer.Name Then
                   strInsert.Append("[")
                   strInsert.Append(p.Name.Replace("@", ""))
                   strInsert.Append("],")
                   strValues.Append("?,")
               End If
           Next

           Dim par As New ParameterClass
           ' The identity value comes back through this output parameter. It is last in
           ' CreateParameters, so it binds to the last '?', the one in SELECT ? =
           ' SCOPE_IDENTITY().
           cmd.parameters.Item(Parameters.Num_InfoTer.Name).Direction = ParameterDirectionEnum.adParamOutput

           ' With all seven columns present, the text is INSERT INTO [InformacaoTerceiro]
           ' ([CodTerc_InfoTer],...,[UsrAlt_InfoTer]) VALUES (?,?,?,?,?,?,?) followed by SELECT ?
           ' = SCOPE_IDENTITY(). ToString(0, Length - 1) drops each trailing comma, which relies
           ' on at least one column being present.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
               Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), _
               strValues.ToString(0, strValues.Length - 1), "?")

           Return cmd
       End Function

       ''' <summary>
       ''' Uses the same eight parameters in the same order as the insert. The base GetSQLUpdate
       ''' builds the text from that collection, so any change to CreateParameters also changes the
       ''' update.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As Command
           Dim cmd As Command = New CommandClass()

           cmd.commandType = CommandTypeEnum.adCmdText
           CreateParameters(cmd)

           cmd.CommandText = MyBase.GetSQLUpdate(cmd.parameters)

           Return cmd
       End Function

       ''' <summary>
       ''' Only the key parameter is appended. The text starts with whatever
       ''' UAUADODBUtil.CriaDeclaracaoParametros produces for it. The DELETE then takes its
       ''' predicate from the base GetWherePrimaryKey.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As Command
           Dim strSql As StringBuilder = New StringBuilder()
           Dim cmd As Command = New CommandClass

           cmd.commandType = CommandTypeEnum.adCmdText

           cmd.parameters.Append(Parameters.Num_InfoTer)

           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           ' CommandText is appended to rather than replaced, so the declaration text from the
           ' previous step stays in front of the DELETE.
           cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

           Return cmd
       End Function

       ''' <summary>
       ''' Order matters because the insert binds its '?' placeholders by position. The seven data
       ''' columns come first in this order, and Num_InfoTer must stay last to match the SELECT ? =
       ''' SCOPE_IDENTITY() placeholder.
       ''' </summary>
       Private Sub CreateParameters(ByVal cmd As Command)

           cmd.parameters.Append(Parameters.CodTerc_InfoTer)
           cmd.parameters.Append(Parameters.Desc_InfoTer)
           cmd.parameters.Append(Parameters.Valor_InfoTer)
           cmd.parameters.Append(Parameters.NumLotTrib_InfoTer)
           cmd.parameters.Append(Parameters.NumProce_InfoTer)
           cmd.parameters.Append(Parameters.DtAlteracao_InfoTer)
           cmd.parameters.Append(Parameters.UsrAlt_InfoTer)
           cmd.parameters.Append(Parameters.Num_InfoTer)

       End Sub

''' <summary>
''' New String(0) declares an upper bound of 0, so this is a one-element array holding the single
''' key column.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String(0) {"Num_InfoTer"}
   End Function

''' <summary>
''' The same column as the key. GetInsertCommand also leaves it out of the column list and reads it
''' back as an output.
''' </summary>
Protected Overrides Function GetIdentityField() As String
           Return "Num_InfoTer"
   End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
''' Index 2 takes two MoveNext calls from the first row and lands on the third row. Index 0 or
''' below stays on the first row. Index at or past RowCount steps RowCount - 1 times, which goes
''' to the last row.
''' </summary>
Sub Item(ByVal Index As Integer)
	' With RowCount 0 this branch is taken for any Index of 0 or more. Rewind runs, and then a
	' loop from 0 To -2 never executes.
	If Index >= Me.RowCount Then
       		Me.Rewind()
       		' RowCount - 1 steps from the first row.
       		For i As Integer = 0 To Me.RowCount - 2
           			Me.MoveNext()
       		Next
   		ElseIf Index <= 0 Then
       		Me.Rewind()
   		Else
       		Me.Rewind()
       		For i As Integer = 0 To Index - 1
           			Me.MoveNext()
       		Next
   		End If
End Sub
   
           
	''' <summary>
	''' Created once per entity and registered with the base Query through SetJoins on the first
	''' read. Later reads return the same proxy, so joins added to it remain part of the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
           Get
               If _joins Is Nothing Then
                   _joins = new JoinsProxy()
                   MyBase.Query.SetJoins(Me._joins)
               End If

               Return _joins
           End Get
       End Property

	''' <summary>
	''' Nothing until Joins is first read. After that it is the same object the Query holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing     
   
	''' <summary>
	''' Wraps one JoinParameter and offers per-column JoinCondition access. The JoinsProxy indexer
	''' builds a new JoinClause on every lookup, so the caches below start empty each time. The
	''' JoinParameter's own JoinConditions dictionary persists between lookups.
	''' </summary>
	<ComVisible(False)> _
               Public Class JoinClause

                   Public Sub New(ByVal JParameter As JoinParameter)
                       Me._joinparameter = JParameter
                   End Sub

                   ''' <summary>
                   ''' Built on demand around the same JoinParameter and reused by every cached
                   ''' column property of this wrapper.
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
                   ''' Forwards the column name, as given, to the joined table's result column list
                   ''' held by the JoinParameter.
                   ''' </summary>
                   Public Sub AddResultColumn(ByVal ColumnName As String)
                       Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
                   End Sub

                   Public Sub ClearResultColumn()
                       Me._joinparameter.ClearResultColumnFromJoinedTable()
                   End Sub

                   ''' <summary>
                   ''' Clears the JoinParameter's conditions and this wrapper's caches together, so
                   ''' no property returns a condition that is no longer in the dictionary. Because
                   ''' it is Protected, only a derived JoinClause can call it.
                   ''' </summary>
                   Protected Sub ClearJoinConditions()
                       Me._joinparameter.JoinConditions.Clear
                       Me._Num_InfoTer_J = Nothing
                       Me._CodTerc_InfoTer_J = Nothing
                       Me._Desc_InfoTer_J = Nothing
                       Me._Valor_InfoTer_J = Nothing
                       Me._NumLotTrib_InfoTer_J = Nothing
                       Me._NumProce_InfoTer_J = Nothing
                       Me._DtAlteracao_InfoTer_J = Nothing
                       Me._UsrAlt_InfoTer_J = Nothing
                   End Sub

                   Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, _
                                             ColumnParameter As Parameter, _
                                             Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
                       Dim NewParmeter As String
                       Dim result As JoinCondition

                       If FromJoinClause Is Nothing
                           NewParmeter = ColumnParameter.Name.Replace("@","")
                       Else
                           NewParmeter = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
                       End If

                       ' An existing key returns the stored condition unchanged. On a duplicate
                       ' call the Operand argument is therefore ignored.
                       If Me._joinparameter.JoinConditions.ContainsKey(NewParmeter)
                           result = Me._joinparameter.JoinConditions(NewParmeter)
                       Else
                           ' New conditions pass an empty third argument and Nothing as the last
                           ' argument. The tear-off properties pass InformacaoTerceiro as the last
                           ' argument instead.
                           result = New JoinCondition(NewParmeter, ColumnParameter, "", _
                               Operand, False, Nothing, Nothing)
                           Me._joinparameter.AddJoinCondition(result)
                       End If
                       Return result
                   End Function

                   ''' <summary>
                   ''' Cached per JoinClause instance. A fresh wrapper from the indexer falls
                   ''' through to TearOff, which finds any stored condition by key rather than
                   ''' adding another.
                   ''' </summary>
                   Public ReadOnly Property Num_InfoTer() As JoinCondition
                       Get
                           If Me._Num_InfoTer_J Is Nothing Then
                               Me._Num_InfoTer_J = TearOff.Num_InfoTer
                           End If
                           Return Me._Num_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property CodTerc_InfoTer() As JoinCondition
                       Get
                           If Me._CodTerc_InfoTer_J Is Nothing Then
                               Me._CodTerc_InfoTer_J = TearOff.CodTerc_InfoTer
                           End If
                           Return Me._CodTerc_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property Desc_InfoTer() As JoinCondition
                       Get
                           If Me._Desc_InfoTer_J Is Nothing Then
                               Me._Desc_InfoTer_J = TearOff.Desc_InfoTer
                           End If
                           Return Me._Desc_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property Valor_InfoTer() As JoinCondition
                       Get
                           If Me._Valor_InfoTer_J Is Nothing Then
                               Me._Valor_InfoTer_J = TearOff.Valor_InfoTer
                           End If
                           Return Me._Valor_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property NumLotTrib_InfoTer() As JoinCondition
                       Get
                           If Me._NumLotTrib_InfoTer_J Is Nothing Then
                               Me._NumLotTrib_InfoTer_J = TearOff.NumLotTrib_InfoTer
                           End If
                           Return Me._NumLotTrib_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property NumProce_InfoTer() As JoinCondition
                       Get
                           If Me._NumProce_InfoTer_J Is Nothing Then
                               Me._NumProce_InfoTer_J = TearOff.NumProce_InfoTer
                           End If
                           Return Me._NumProce_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property DtAlteracao_InfoTer() As JoinCondition
                       Get
                           If Me._DtAlteracao_InfoTer_J Is Nothing Then
                               Me._DtAlteracao_InfoTer_J = TearOff.DtAlteracao_InfoTer
                           End If
                           Return Me._DtAlteracao_InfoTer_J
                       End Get
                   End Property
                   
                   Public ReadOnly Property UsrAlt_InfoTer() As JoinCondition
                       Get
                           If Me._UsrAlt_InfoTer_J Is Nothing Then
                               Me._UsrAlt_InfoTer_J = TearOff.UsrAlt_InfoTer
                           End If
                           Return Me._UsrAlt_InfoTer_J
                       End Get
                   End Property
                   
                   ''' <summary>
                   ''' Unlike the where and aggregate tear-offs, these properties look the column up
                   ''' in JoinConditions first. They add a condition only when it is missing, so
                   ''' repeated reads never duplicate a join condition on one column.
                   ''' </summary>
                   <ComVisible(False)> _
                   Public Class TearOffJoinParameter

                       Public Sub New(ByVal clause As JoinParameter)
                           Me._clause = clause
                       End Sub

                       Public ReadOnly Property Num_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               ' The literal key equals ColumnNames.Num_InfoTer, which is passed
                               ' as the new condition's first argument below. The same pairing
                               ' holds for every column property in this class.
                               If Me._clause.JoinConditions.ContainsKey("Num_InfoTer")
                                   where = Me._clause.JoinConditions("Num_InfoTer")
                               Else
                                   ' Starts as an equality condition, with InformacaoTerceiro as
                                   ' the last argument.
                                   where = New JoinCondition(ColumnNames.Num_InfoTer, Parameters.Num_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property CodTerc_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("CodTerc_InfoTer")
                                   where = Me._clause.JoinConditions("CodTerc_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.CodTerc_InfoTer, Parameters.CodTerc_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property Desc_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("Desc_InfoTer")
                                   where = Me._clause.JoinConditions("Desc_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.Desc_InfoTer, Parameters.Desc_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property Valor_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("Valor_InfoTer")
                                   where = Me._clause.JoinConditions("Valor_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.Valor_InfoTer, Parameters.Valor_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property NumLotTrib_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("NumLotTrib_InfoTer")
                                   where = Me._clause.JoinConditions("NumLotTrib_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.NumLotTrib_InfoTer, Parameters.NumLotTrib_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property NumProce_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("NumProce_InfoTer")
                                   where = Me._clause.JoinConditions("NumProce_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.NumProce_InfoTer, Parameters.NumProce_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property DtAlteracao_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("DtAlteracao_InfoTer")
                                   where = Me._clause.JoinConditions("DtAlteracao_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.DtAlteracao_InfoTer, Parameters.DtAlteracao_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property

                       Public ReadOnly Property UsrAlt_InfoTer() As JoinCondition
                           Get
                               Dim where As JoinCondition

                               If Me._clause.JoinConditions.ContainsKey("UsrAlt_InfoTer")
                                   where = Me._clause.JoinConditions("UsrAlt_InfoTer")
                               Else
                                   where = New JoinCondition(ColumnNames.UsrAlt_InfoTer, Parameters.UsrAlt_InfoTer, "", _
                                                     WhereParameter.Operand.Equal, False, Nothing, "InformacaoTerceiro")
                                   Me._clause.AddJoinCondition(where)

                               End If

                               Return where
                           End Get
                       End Property


                       ''' <summary>
                       ''' The JoinParameter whose JoinConditions dictionary these properties search
                       ''' and extend.
                       ''' </summary>
                       Private _clause as JoinParameter
                   End Class
                   
                   ''' <summary>
                   ''' Per-wrapper caches that ClearJoinConditions resets to Nothing.
                   ''' </summary>
                   Private _Num_InfoTer_J As JoinCondition = Nothing
                   Private _CodTerc_InfoTer_J As JoinCondition = Nothing
                   Private _Desc_InfoTer_J As JoinCondition = Nothing
                   Private _Valor_InfoTer_J As JoinCondition = Nothing
                   Private _NumLotTrib_InfoTer_J As JoinCondition = Nothing
                   Private _NumProce_InfoTer_J As JoinCondition = Nothing
                   Private _DtAlteracao_InfoTer_J As JoinCondition = Nothing
                   Private _UsrAlt_InfoTer_J As JoinCondition = Nothing

                   ''' <summary>
                   ''' The wrapped JoinParameter owns the conditions; this class only caches
                   ''' references into it.
                   ''' </summary>
                   Private _joinparameter as JoinParameter
                   Private _tearOff As TearOffJoinParameter
               End Class
               
               ''' <summary>
               ''' Adds a typed indexer over the base join list. A known alias yields a new
               ''' JoinClause around its JoinParameter, and an unknown alias yields Nothing, so
               ''' callers must check the result before use.
               ''' </summary>
               <ComVisible(False)> _
               Public class JoinsProxy
                   Inherits DynamicQuery.ListJoinsParameter
   		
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
               
   
''' <summary>
''' Runs the not-null check. The Catch uses a bare Throw, which rethrows the original exception with
''' its stack, so callers see exactly what ValidaDadosNotNull raised.
''' </summary>
Private Sub ValidaDados (objInformacaoTerceiroInfo As InformacaoTerceiroInfo)
	Try					
		
		
		ValidaDadosNotNull(objInformacaoTerceiroInfo)
					
								
	Catch ex As Exception
		Throw
	End Try
End Sub

   	Private Sub ValidaDELETE ( Num_InfoTer As short)
	
	
	
End Sub

   	''' <summary>
   	''' Collects every missing required column before throwing, so one exception names them all.
   	''' With CodTerc_InfoTer and UsrAlt_InfoTer both Nothing, strColNull becomes
   	''' 'CodTerc_InfoTer,UsrAlt_InfoTer,', trailing comma included, and is passed as the second
   	''' argument to ExceptionValoresInvalidos. Valor_InfoTer, NumLotTrib_InfoTer and
   	''' NumProce_InfoTer are not checked here.
   	''' </summary>
   	Private Sub ValidaDadosNotNull (objInformacaoTerceiroInfo As InformacaoTerceiroInfo)
	Dim strColNull As String = ""
	Try
	 
		
		If objInformacaoTerceiroInfo.CodTerc_InfoTer is Nothing Then
			strColNull += "CodTerc_InfoTer,"
		End If
		
		If objInformacaoTerceiroInfo.Desc_InfoTer is Nothing Then
			strColNull += "Desc_InfoTer,"
		End If
		
		If objInformacaoTerceiroInfo.DtAlteracao_InfoTer = "#12:00:00 AM#" Then
			strColNull += "DtAlteracao_InfoTer,"
		End If
		
		If objInformacaoTerceiroInfo.UsrAlt_InfoTer is Nothing Then
			strColNull += "UsrAlt_InfoTer,"
		End If
					
		
					' An empty list means every checked column had a value, so the method returns
					' normally.
					if strColNull <> "" Then
			Throw New ExceptionValoresInvalidos("", strColNull)
		End If
				
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Acts as add-or-overwrite on the local recordset. When rows are loaded it first seeks the info
''' object's key and adds a row only if the seek ends at EOF; otherwise it overwrites the row it
''' found. With no rows loaded it always adds. Num_InfoTer is never assigned here.
''' </summary>
Public Overloads Sub AddNew( objInformacaoTerceiroInfo As InformacaoTerceiroInfo)
	Try
		
		ValidaDados (objInformacaoTerceiroInfo)
		
		If RowCount <> 0 Then
			' Moves the recordset cursor. Whatever row this leaves current is the one the
			' assignments below write into.
			MyBase.FindByPrimaryKey(objInformacaoTerceiroInfo)
			If CType(Me.DefaultView, RecordsetClass).EOF Then
				MyBase.AddNew()
    			End If
		Else
			MyBase.AddNew()
		End If
		
		 	' The assignments go through the typed properties, so they write into whichever row
		 	' the branch above left current.
		 	CodTerc_InfoTer = objInformacaoTerceiroInfo.CodTerc_InfoTer
  					Desc_InfoTer = objInformacaoTerceiroInfo.Desc_InfoTer
  					Valor_InfoTer = objInformacaoTerceiroInfo.Valor_InfoTer
  					NumLotTrib_InfoTer = objInformacaoTerceiroInfo.NumLotTrib_InfoTer
  					
				' NumProce_InfoTer is the one column whose null state is carried over here. A null
				' in the info object becomes a null column instead of an Integer value.
				If  objInformacaoTerceiroInfo.IsColumnNull(objInformacaoTerceiroInfo.ColumnNames().NumProce_InfoTer) Then
					MyBase.SetColumnNull(objInformacaoTerceiroInfo.ColumnNames().NumProce_InfoTer)
				Else
  						NumProce_InfoTer = objInformacaoTerceiroInfo.NumProce_InfoTer
				End If
				DtAlteracao_InfoTer = objInformacaoTerceiroInfo.DtAlteracao_InfoTer
  					UsrAlt_InfoTer = objInformacaoTerceiroInfo.UsrAlt_InfoTer
  						
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Returns the Num_InfoTer held by the info object after MyBase.Insert, widened from Short to
''' Integer. The value is whatever the base Insert leaves there.
''' </summary>
Public Function Insert( objInformacaoTerceiroInfo As InformacaoTerceiroInfo) As Integer
	Try
		
		ValidaDados (objInformacaoTerceiroInfo)
		
		MyBase.Insert(objInformacaoTerceiroInfo)
		Return objInformacaoTerceiroInfo.Num_InfoTer
	Catch ex As Exception
		Throw
	End Try
End Function

''' <summary>
''' Uses the same validation as Insert. A missing required column throws before MyBase.Alter is
''' reached.
''' </summary>
Public Sub Alter( objInformacaoTerceiroInfo As InformacaoTerceiroInfo)
	Try
		
		ValidaDados (objInformacaoTerceiroInfo)
		
		MyBase.Alter(objInformacaoTerceiroInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Builds an info object carrying only the key and hands it to the other overload, so both paths
''' run the same delete and recordset cleanup.
''' </summary>
Public Sub Delete( Num_InfoTer As short)
	Try
		ValidaDELETE (Num_InfoTer)
		
		Dim objInfo As InformacaoTerceiroInfo = New InformacaoTerceiroInfo()
		
   			objInfo.Num_InfoTer = Num_InfoTer
		
		Delete(objInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Deletes through the base class first, then keeps the loaded recordset in step. If rows are
''' loaded it saves the position and filter, seeks the same key, removes and accepts that row
''' locally, and then restores the position and filter.
''' </summary>
Public Sub Delete ( objInformacaoTerceiroInfo As InformacaoTerceiroInfo)
	Dim obj As  New InformacaoTerceiro
	Try
		ValidaDELETE (objInformacaoTerceiroInfo.Num_InfoTer )
	
		MyBase.Delete(objInformacaoTerceiroInfo)
		
		' Skipped when nothing is loaded, since there is no local row to remove.
		If Me.RowCount <> 0 Then
			Me.ArmazenarPosicaoEFiltro()
			Dim SearchCriteria As InformacaoTerceiroInfo = New InformacaoTerceiroInfo()
			SearchCriteria.Num_InfoTer = objInformacaoTerceiroInfo.Num_InfoTer
			MyBase.FindByPrimaryKey(SearchCriteria)
			If Not CType(Me.DefaultView, RecordsetClass).EOF Then
				' AffectEnum.adAffectCurrent limits both the delete and the accept to the row
				' found by the seek.
				CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			' Runs whether or not the row was found, so the caller's position and filter come back
			' either way.
			Me.RestaurarPosicaoFiltro()
		End If
		
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Returns an empty InformacaoTerceiroInfo when the recordset has no current row (BOF or
''' EOF true). Otherwise it copies the current row.
''' </summary>
Public Function GetInfoData() As InformacaoTerceiroInfo
	Dim objInformacaoTerceiroInfo As New InformacaoTerceiroInfo()
	
	If Not (CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF) Then
	   
		objInformacaoTerceiroInfo.Num_InfoTer = Num_InfoTer
		objInformacaoTerceiroInfo.CodTerc_InfoTer = CodTerc_InfoTer
		objInformacaoTerceiroInfo.Desc_InfoTer = Desc_InfoTer
		objInformacaoTerceiroInfo.Valor_InfoTer = Valor_InfoTer
		objInformacaoTerceiroInfo.NumLotTrib_InfoTer = NumLotTrib_InfoTer
		' A null NumProce_InfoTer is left at the info object's default instead of being read
		' through the Integer getter.
		If Not Me.IsColumnNull("NumProce_InfoTer") Then
			objInformacaoTerceiroInfo.NumProce_InfoTer = NumProce_InfoTer
		End If
		objInformacaoTerceiroInfo.DtAlteracao_InfoTer = DtAlteracao_InfoTer
		objInformacaoTerceiroInfo.UsrAlt_InfoTer = UsrAlt_InfoTer
	End If
	
	Return objInformacaoTerceiroInfo 
End Function

       ''' <summary>
       ''' Only forwards to the base. The overload that takes an info object calls MyBase.AddNew
       ''' directly, so overriding this method does not affect that path.
       ''' </summary>
       Public Overrides Sub AddNew()

           MyBase.AddNew()

 
	
       End Sub

       ''' <summary>
       ''' Unfiltered SELECT with no parameters. The Boolean from LoadFromSql is returned unchanged.
       ''' </summary>
       Public Function LoadAll() As Boolean

           Dim parameters As ListDictionary = Nothing 


           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

       End Function

       ''' <summary>
       ''' The key travels in listParams, and the text begins with the declaration that
       ''' CriaDeclaracaoParametros builds from that list.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(ByVal Num_InfoTer As Short) As Boolean

           Dim listParams As ListDictionary = New ListDictionary()
           Dim strWhere As String = ""

           listParams.Add(Parameters.Num_InfoTer, Num_InfoTer)

           Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
           ' strWhere is still empty here, so strSql ends at 'WHERE '. The primary-key predicate
           ' fetched on the next line is appended in the LoadFromSql call.
           strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
           strWhere = MyBase.GetWherePrimaryKey()

           Return MyBase.LoadFromSql(strSql + strWhere, listParams, CommandTypeEnum.adCmdText)

       End Function

       ''' <summary>
       ''' A Static local in an instance method has one copy per instance. Each entity therefore
       ''' creates at most one InformacaoTerceiroColumnNames and returns it on later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As InformacaoTerceiroColumnNames
           Static colNames As InformacaoTerceiroColumnNames
           If colNames Is Nothing Then
               colNames = New InformacaoTerceiroColumnNames()
           End If
           Return colNames
       End Function

#Region "Properties"
       ''' <summary>
       ''' Reads and writes the current row through GetField, which receives the cached slot and the
       ''' column name. Short matches the SmallInt parameter type.
       ''' </summary>
       Public Overridable Property Num_InfoTer() As Short
           Get
               Return MyBase.GetShort(MyBase.GetField(fields.Num_InfoTer, "Num_InfoTer"))
           End Get
           Set(ByVal Value As Short)
               MyBase.SetShort(MyBase.GetField(fields.Num_InfoTer, "Num_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' One of the columns ValidaDadosNotNull requires. Its VarChar parameter is created with
       ''' size 4.
       ''' </summary>
       Public Overridable Property CodTerc_InfoTer() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.CodTerc_InfoTer, "CodTerc_InfoTer"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.CodTerc_InfoTer, "CodTerc_InfoTer"), Value)
           End Set
       End Property

       Public Overridable Property Desc_InfoTer() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.Desc_InfoTer, "Desc_InfoTer"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.Desc_InfoTer, "Desc_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' Double here. The parameter is built from adDouble with the extra arguments 18 and 6.
       ''' </summary>
       Public Overridable Property Valor_InfoTer() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.Valor_InfoTer, "Valor_InfoTer"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.Valor_InfoTer, "Valor_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' Short, matching the SmallInt parameter. ValidaDadosNotNull does not check it, and AddNew
       ''' always copies it.
       ''' </summary>
       Public Overridable Property NumLotTrib_InfoTer() As Short
           Get
               Return MyBase.GetShort(MyBase.GetField(fields.NumLotTrib_InfoTer, "NumLotTrib_InfoTer"))
           End Get
           Set(ByVal Value As Short)
               MyBase.SetShort(MyBase.GetField(fields.NumLotTrib_InfoTer, "NumLotTrib_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' Integer, matching the Int parameter. GetInfoData checks IsColumnNull before reading this
       ''' getter, and the string form returns empty for a null column.
       ''' </summary>
       Public Overridable Property NumProce_InfoTer() As Integer
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.NumProce_InfoTer, "NumProce_InfoTer"))
           End Get
           Set(ByVal Value As Integer)
               MyBase.SetInteger(MyBase.GetField(fields.NumProce_InfoTer, "NumProce_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' Copied without any null check by both AddNew and GetInfoData.
       ''' </summary>
       Public Overridable Property DtAlteracao_InfoTer() As Date
           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_InfoTer, "DtAlteracao_InfoTer"))
           End Get
           Set(ByVal Value As Date)
               MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_InfoTer, "DtAlteracao_InfoTer"), Value)
           End Set
       End Property

       ''' <summary>
       ''' Required by ValidaDadosNotNull. Its VarChar parameter is created with size 8.
       ''' </summary>
       Public Overridable Property UsrAlt_InfoTer() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_InfoTer, "UsrAlt_InfoTer"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.UsrAlt_InfoTer, "UsrAlt_InfoTer"), Value)
           End Set
       End Property
#End Region

#Region "String Properties"
       ''' <summary>
       ''' An empty string and a null column map to each other. The getter returns String.Empty for
       ''' null, and the setter nulls the column for an empty value. Any other text is converted by
       ''' SetShortAsString and written through the typed property, so '7' ends up in Num_InfoTer
       ''' through its Short setter.
       ''' </summary>
       Public Overridable Property s_Num_InfoTer() As String
           Get
               If MyBase.IsColumnNull("Num_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_InfoTer, "Num_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("Num_InfoTer")
               Else
                   Me.Num_InfoTer = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' An empty string cannot be stored in a string column through this property: assigning ''
       ''' sets the column null instead.
       ''' </summary>
       Public Overridable Property s_CodTerc_InfoTer() As String
           Get
               If MyBase.IsColumnNull("CodTerc_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTerc_InfoTer, "CodTerc_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("CodTerc_InfoTer")
               Else
                   Me.CodTerc_InfoTer = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Desc_InfoTer() As String
           Get
               If MyBase.IsColumnNull("Desc_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_InfoTer, "Desc_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("Desc_InfoTer")
               Else
                   Me.Desc_InfoTer = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Non-empty text is converted by SetDoubleAsString and then stored through the Double
       ''' setter.
       ''' </summary>
       Public Overridable Property s_Valor_InfoTer() As String
           Get
               If MyBase.IsColumnNull("Valor_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_InfoTer, "Valor_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("Valor_InfoTer")
               Else
                   Me.Valor_InfoTer = MyBase.SetDoubleAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumLotTrib_InfoTer() As String
           Get
               If MyBase.IsColumnNull("NumLotTrib_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(fields.NumLotTrib_InfoTer, "NumLotTrib_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("NumLotTrib_InfoTer")
               Else
                   Me.NumLotTrib_InfoTer = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' This is the way to read NumProce_InfoTer without touching a null column, since it checks
       ''' IsColumnNull first.
       ''' </summary>
       Public Overridable Property s_NumProce_InfoTer() As String
           Get
               If MyBase.IsColumnNull("NumProce_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProce_InfoTer, "NumProce_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("NumProce_InfoTer")
               Else
                   Me.NumProce_InfoTer = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Non-empty text is parsed by SetDateTimeAsString before it goes through the Date setter.
       ''' </summary>
       Public Overridable Property s_DtAlteracao_InfoTer() As String
           Get
               If MyBase.IsColumnNull("DtAlteracao_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_InfoTer, "DtAlteracao_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("DtAlteracao_InfoTer")
               Else
                   Me.DtAlteracao_InfoTer = MyBase.SetDateTimeAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_UsrAlt_InfoTer() As String
           Get
               If MyBase.IsColumnNull("UsrAlt_InfoTer") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_InfoTer, "UsrAlt_InfoTer"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   MyBase.SetColumnNull("UsrAlt_InfoTer")
               Else
                   Me.UsrAlt_InfoTer = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property
#End Region

#Region "Parameters"
       ''' <summary>
       ''' Shared factories: every read calls CriaADODBAParameter again rather than returning one
       ''' stored object. The names carry the '@' prefix that the insert and join code strip to get
       ''' column names.
       ''' </summary>
       <ComVisible(False)> _
       Public Class Parameters

   
           Public Shared ReadOnly Property Num_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Num_InfoTer", system.Data.SqlDbType.SmallInt, 0)
               End Get
           End Property
       
           Public Shared ReadOnly Property CodTerc_InfoTer As Parameter
               Get
                   ' The sizes passed to the text parameters are 4, 20 and 8. The SmallInt, Int
                   ' and DateTime parameters pass 0.
                   Return UAUADODBUtil.CriaADODBAParameter("@CodTerc_InfoTer", system.Data.SqlDbType.VarChar, 4)
               End Get
           End Property
       
           Public Shared ReadOnly Property Desc_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Desc_InfoTer", system.Data.SqlDbType.VarChar, 20)
               End Get
           End Property
       
           Public Shared ReadOnly Property Valor_InfoTer As Parameter
               Get
                   ' The only parameter built from an ADO DataTypeEnum instead of a SqlDbType. The
                   ' extra arguments are 18 and 6, with 6 passed as Short.
                   Return UAUADODBUtil.CriaADODBAParameter("@Valor_InfoTer", DataTypeEnum.adDouble, 18, CType(6, Short))
               End Get
           End Property
       
           Public Shared ReadOnly Property NumLotTrib_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumLotTrib_InfoTer", system.Data.SqlDbType.SmallInt, 0)
               End Get
           End Property
       
           Public Shared ReadOnly Property NumProce_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumProce_InfoTer", system.Data.SqlDbType.Int, 0)
               End Get
           End Property
       
           Public Shared ReadOnly Property DtAlteracao_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_InfoTer", system.Data.SqlDbType.DateTime, 0)
               End Get
           End Property
       
           Public Shared ReadOnly Property UsrAlt_InfoTer As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_InfoTer", system.Data.SqlDbType.VarChar, 8)
               End Get
           End Property


       End Class
#End Region	

#Region "ColumnNames"
   ''' <summary>
   ''' Compile-time constants holding the column names. The TearOffJoinParameter keys and the
   ''' IsColumnNull calls use the same literals, so renaming a column means changing both places.
   ''' </summary>
   <ComVisible(False)> _
   Public Class ColumnNames
       public Const Num_InfoTer As String = "Num_InfoTer"
           Public Const CodTerc_InfoTer As String = "CodTerc_InfoTer"
           Public Const Desc_InfoTer As String = "Desc_InfoTer"
           Public Const Valor_InfoTer As String = "Valor_InfoTer"
           Public Const NumLotTrib_InfoTer As String = "NumLotTrib_InfoTer"
           Public Const NumProce_InfoTer As String = "NumProce_InfoTer"
           Public Const DtAlteracao_InfoTer As String = "DtAlteracao_InfoTer"
           Public Const UsrAlt_InfoTer As String = "UsrAlt_InfoTer"

   End Class
#End Region	

   ''' <summary>
   ''' Plain holder with one Field per column. Each slot is passed to GetField by the matching
   ''' entity property.
   ''' </summary>
   Private Class MyFields
       Private _Num_InfoTer As Field
       Private _CodTerc_InfoTer As Field
       Private _Desc_InfoTer As Field
       Private _Valor_InfoTer As Field
       Private _NumLotTrib_InfoTer As Field
       Private _NumProce_InfoTer As Field
       Private _DtAlteracao_InfoTer As Field
       Private _UsrAlt_InfoTer As Field

       Public Property Num_InfoTer() As Field
           Get
               Return _Num_InfoTer
           End Get
           Set(ByVal Value As Field)
               _Num_InfoTer = Value
           End Set
       End Property

       Public Property CodTerc_InfoTer() As Field
           Get
               Return _CodTerc_InfoTer
           End Get
           Set(ByVal Value As Field)
               _CodTerc_InfoTer = Value
           End Set
       End Property

       Public Property Desc_InfoTer() As Field
           Get
               Return _Desc_InfoTer
           End Get
           Set(ByVal Value As Field)
               _Desc_InfoTer = Value
           End Set
       End Property

       Public Property Valor_InfoTer() As Field
           Get
               Return _Valor_InfoTer
           End Get
           Set(ByVal Value As Field)
               _Valor_InfoTer = Value
           End Set
       End Property

       Public Property NumLotTrib_InfoTer() As Field
           Get
               Return _NumLotTrib_InfoTer
           End Get
           Set(ByVal Value As Field)
               _NumLotTrib_InfoTer = Value
           End Set
       End Property

       Public Property NumProce_InfoTer() As Field
           Get
               Return _NumProce_InfoTer
           End Get
           Set(ByVal Value As Field)
               _NumProce_InfoTer = Value
           End Set
       End Property

       Public Property DtAlteracao_InfoTer() As Field
           Get
               Return _DtAlteracao_InfoTer
           End Get
           Set(ByVal Value As Field)
               _DtAlteracao_InfoTer = Value
           End Set
       End Property

       Public Property UsrAlt_InfoTer() As Field
           Get
               Return _UsrAlt_InfoTer
           End Get
           Set(ByVal Value As Field)
               _UsrAlt_InfoTer = Value
           End Set
       End Property
   End Class

   ''' <summary>
   ''' COM-exposed counterpart of ColumnNames. Its instance read-only properties return the same
   ''' strings, and ColumnNamesCOM hands out one instance per entity.
   ''' </summary>
   <ComClass()> _
   Public Class InformacaoTerceiroColumnNames

       Public ReadOnly Property Num_InfoTer() As String
           Get
               Return "Num_InfoTer"
           End Get
       End Property

       Public ReadOnly Property CodTerc_InfoTer() As String
           Get
               Return "CodTerc_InfoTer"
           End Get
       End Property

       Public ReadOnly Property Desc_InfoTer() As String
           Get
               Return "Desc_InfoTer"
           End Get
       End Property

       Public ReadOnly Property Valor_InfoTer() As String
           Get
               Return "Valor_InfoTer"
           End Get
       End Property

       Public ReadOnly Property NumLotTrib_InfoTer() As String
           Get
               Return "NumLotTrib_InfoTer"
           End Get
       End Property

       Public ReadOnly Property NumProce_InfoTer() As String
           Get
               Return "NumProce_InfoTer"
           End Get
       End Property

       Public ReadOnly Property DtAlteracao_InfoTer() As String
           Get
               Return "DtAlteracao_InfoTer"
           End Get
       End Property

       Public ReadOnly Property UsrAlt_InfoTer() As String
           Get
               Return "UsrAlt_InfoTer"
           End Get
       End Property

   End Class
End Class
