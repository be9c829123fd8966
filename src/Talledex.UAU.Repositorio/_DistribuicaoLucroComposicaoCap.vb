' Data access base for the DistribuicaoLucroComposicaoCap source, whose rows are keyed by the pair
' of an integer Iddlc_dlccp and a VarChar(30) Cap_dlccp. Rows are loaded into the inherited
' SqlClientEntity through plain-text SQL aimed at QuerySource, and the properties read and write
' the current row, with s_ variants mapping a null column to empty text. Insert, update and delete
' commands are built from the shared Parameters definitions, in the order CreateParameters appends
' them. The nested Where, Aggregate and Joins objects register conditions on the entity's Query
' and cache them, so repeated reads register once until a reset. The Info-based methods validate
' first, then delegate to the base class, and Delete also removes the matching row from the loaded
' set.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime

Public MustInherit Class _DistribuicaoLucroComposicaoCap
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, passed together with the column name to GetField by every typed
    ''' and string accessor below, so all of them reach the current row through this one holder.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' The name stored here is the target of every statement this class builds: LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the source given when WHERE
        ' parameters are registered.
        Me.QuerySource = "DistribuicaoLucroComposicaoCap"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so Nothing is passed where a parameter list would go.
        Dim Parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads only the row whose composite key matches both arguments and returns whatever
    ''' LoadFromSql reports. The parameter list carries both values, and the WHERE text comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cap_dlccp As String, ByVal Iddlc_dlccp As Integer) As Boolean
        Dim Parms As New ListDictionary
        Dim strWhere As String = ""

        Parms.Add(Parameters.Iddlc_dlccp, Iddlc_dlccp)
        Parms.Add(Parameters.Cap_dlccp, Cap_dlccp)

        ' The text CriaDeclaracaoParametros returns for these parameters is put in front of the
        ' SELECT; GetDeleteCommand builds its DELETE the same way.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(Parms)
        ' strWhere is still empty here, so this text ends at "WHERE "; the key condition is added
        ' only in the return statement, after GetWherePrimaryKey has filled strWhere. Reordering
        ' these lines would send the statement without its condition.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql + strWhere, Parms, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the key columns for the entity's Query. A read of a TearOff
    ''' property always creates and registers a new WhereParameter; the same-named properties on
    ''' this class cache the first one, so repeated reads register it once until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Reading this property twice adds two Iddlc_dlccp conditions to the query;
                    ' WhereClause.Iddlc_dlccp is the path that returns the cached one.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Iddlc_dlccp, Parameters.Iddlc_dlccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cap_dlccp, Parameters.Cap_dlccp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    
        ''' <summary>
        ''' Created on first use and kept for the life of this clause.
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
        ''' Clears both cached parameters and flushes every WHERE parameter on the query, so the
        ''' next read of a column property registers a fresh one; clearing only the cache would
        ''' leave the old conditions on the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Iddlc_dlccp_W = Nothing
            _Cap_dlccp_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

    #Region "Iddlc_dlccp"
        Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Iddlc_dlccp_W Is Nothing Then
                    _Iddlc_dlccp_W = TearOff.Iddlc_dlccp
                End If
                Return _Iddlc_dlccp_W
            End Get
        End Property
        
    #End Region

    #Region "Cap_dlccp"
        Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cap_dlccp_W Is Nothing Then
                    _Cap_dlccp_W = TearOff.Cap_dlccp
                End If
                Return _Cap_dlccp_W
            End Get
        End Property
        
    #End Region

        Private _Iddlc_dlccp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Cap_dlccp_W As Talledex.UAU.DAL.WhereParameter = Nothing


        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class


    ''' <summary>
    ''' Mirrors WhereClause for aggregates: TearOff properties register a new AggregateParameter on
    ''' every read, the outer properties cache one per column, and AggregateClauseReset clears both
    ''' caches and the query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Built from only the column name and parameter, with no operand, and added to
                    ' the query's aggregate list instead of its WHERE list.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Iddlc_dlccp, Parameters.Iddlc_dlccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cap_dlccp, Parameters.Cap_dlccp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Like WhereClauseReset, but only aggregate parameters are flushed; WHERE parameters stay
        ''' on the query.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Iddlc_dlccp_W = Nothing
            _Cap_dlccp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

    #Region "Iddlc_dlccp"
        Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Iddlc_dlccp_W Is Nothing Then
                    _Iddlc_dlccp_W = TearOff.Iddlc_dlccp
                End If
                Return _Iddlc_dlccp_W
            End Get
        End Property
        
    #End Region

    #Region "Cap_dlccp"
        Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Cap_dlccp_W Is Nothing Then
                    _Cap_dlccp_W = TearOff.Cap_dlccp
                End If
                Return _Cap_dlccp_W
            End Get
        End Property
        
    #End Region

        Private _Iddlc_dlccp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Cap_dlccp_W As Talledex.UAU.DAL.AggregateParameter = Nothing


        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions used by the commands and by WHERE, aggregate and join conditions. Each
    ''' property read calls CriaADODBAParameter again rather than returning a stored object, so
    ''' every caller, including each command built below, gets the result of its own call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters 
        
        Public Shared ReadOnly Property Iddlc_dlccp() As UAUADODB.Parameter
            Get
                ' Integer key column; size 0 is passed for the fixed-size Int type.
                Return UAUADODBUtil.CriaADODBAParameter("@Iddlc_dlccp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cap_dlccp() As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 30 for the Cap_dlccp key values.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_dlccp", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        
    End Class
    
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames: instance properties that return the same strings as
    ''' the constants, because COM clients reach members through an object instance rather than
    ''' shared constants.
    ''' </summary>
    <ComClass()> Public Class DistribuicaoLucroComposicaoCapColumnNames
        Public ReadOnly Property Iddlc_dlccp() As String
            Get
                Return "Iddlc_dlccp"
            End Get
        End Property
        
        Public ReadOnly Property Cap_dlccp() As String
            Get
                Return "Cap_dlccp"
            End Get
        End Property
        

 End Class
    
    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns that same instance
    ''' afterwards through PE.
    ''' </summary>
    Public Function ColumnNamesCOM() As DistribuicaoLucroComposicaoCapColumnNames
        If PE Is Nothing Then
            PE = New DistribuicaoLucroComposicaoCapColumnNames
        End If
        Return PE
    End Function
    
    Private PE As DistribuicaoLucroComposicaoCapColumnNames
    
    ''' <summary>
    ''' Column names used throughout this class; the values are passed to GetField, IsColumnNull,
    ''' SetColumnNull and the query builders, so they must match the source's column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        
        Public Const Iddlc_dlccp As String = "Iddlc_dlccp"
        
        Public Const Cap_dlccp As String = "Cap_dlccp"
        
    End Class
#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Typed access to the current row; GetField receives the Field slot from fields together with
    ''' the column name.
    ''' </summary>
    Public Overridable Property Iddlc_dlccp As Integer
        Get
            Return  MyBase.GetInteger(MyBase.GetField(fields.Iddlc_dlccp, ColumnNames.Iddlc_dlccp))
        End Get
        Set
                MyBase.SetInteger(MyBase.GetField(fields.Iddlc_dlccp, ColumnNames.Iddlc_dlccp), value)
        End Set
    End Property

    Public Overridable Property Cap_dlccp As String
        Get
            Return  MyBase.GetString(MyBase.GetField(fields.Cap_dlccp, ColumnNames.Cap_dlccp))
        End Get
        Set
                MyBase.SetString(MyBase.GetField(fields.Cap_dlccp, ColumnNames.Cap_dlccp), value)
        End Set
    End Property


    ''' <summary>
    ''' Text form of Iddlc_dlccp: a null column reads as String.Empty instead of going through the
    ''' Integer getter.
    ''' </summary>
    Public Overridable Property s_Iddlc_dlccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Iddlc_dlccp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Iddlc_dlccp, ColumnNames.Iddlc_dlccp))
            End If
        End Get
    
        Set
             ' In VB, Nothing compares equal to String.Empty, so assigning either one marks the
             ' column null; any other text is converted by SetIntegerAsString and written through
             ' the typed Iddlc_dlccp property.
             If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Iddlc_dlccp)
             Else
                Me.Iddlc_dlccp = MyBase.SetIntegerAsString(value)
             End If
       End Set
   End Property

    Public Overridable Property s_Cap_dlccp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cap_dlccp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_dlccp, ColumnNames.Cap_dlccp))
            End If
        End Get
    
        Set
             ' As in s_Iddlc_dlccp, both Nothing and "" store null, so through this property
             ' Cap_dlccp can be cleared but not set to an empty string.
             If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cap_dlccp)
             Else
                Me.Cap_dlccp = MyBase.SetStringAsString(value)
             End If
       End Set
   End Property

#End Region  

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use with this entity, so every filter set through Where lands on this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fields Collection"
    Private class MyFields
        Public Property Iddlc_dlccp As UAUADODB.Field
        
        Public Property Cap_dlccp As UAUADODB.Field
        
    End Class

    ''' <summary>
    ''' Builds "INSERT INTO [source] (columns) VALUES (?,?)" from the parameters CreateParameters
    ''' adds, so the column list and the placeholder list both follow the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As New Command
        Dim ColumnsNames As New StringBuilder
        Dim ParametersName As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim param As UAUADODB.Parameter

        For Each  param in cmd.Parameters 
            ColumnsNames.Append("[")
            ' The column name is the parameter name without "@", e.g. "@Cap_dlccp" becomes
            ' "[Cap_dlccp],".
            ColumnsNames.Append(param.Name.Replace("@", ""))
            ColumnsNames.Append("],")

            ParametersName.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma: with both parameters the lists become
        ' "[Iddlc_dlccp],[Cap_dlccp]" and "?,?". An empty list would give a length of -1 and
        ' throw; CreateParameters always adds two.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColumnsNames.ToString(0, ColumnsNames.Length -1), ParametersName.ToString(0, ParametersName.Length -1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert; the statement text comes from GetSQLUpdate, given
    ''' that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As new Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, then builds the text in the same order as
    ''' LoadByPrimaryKey: the CriaDeclaracaoParametros text first, then DELETE with the primary-key
    ''' WHERE clause.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim where As New StringBuilder
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Iddlc_dlccp)
        cmd.Parameters.Append(Parameters.Cap_dlccp)
        

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource +  "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends Iddlc_dlccp before Cap_dlccp; GetInsertCommand takes both its column order and its
    ''' placeholder order from here, so a new column needs its parameter added here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Iddlc_dlccp)
        
        cmd.Parameters.Append(Parameters.Cap_dlccp)
        

    End Sub
#End Region	

#Region "Primary Key"
    ' Returns a list of Column Names that belong to the Primary Key.
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { ColumnNames.Cap_dlccp, ColumnNames.Iddlc_dlccp }
    End Function
#End Region	

#Region "Item Movement"
    ''' <summary>
    ''' Positions the current row by index through Rewind plus MoveNext steps. Index 2 with RowCount
    ''' 5: Number = 1, the loop runs for i = 0 and 1, two moves, ending on the third row. An index
    ''' of 0 or below stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount makes RowCount - 1 moves after Rewind.
        If Index >= Me.RowCount Then
            Dim i As Integer
            Dim Number As Integer
            Me.Rewind()
            ' With RowCount 5 and Index 9: Number = 3, four moves, ending on the fifth row. With
            ' RowCount 0, Number = -2 and the loop does not run.
            Number = Me.RowCount - 2
            For i = 0 To Number
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Dim i As Integer
                Dim Number As Integer

                Me.Rewind()
                Number = Index - 1

                For i = 0 To Number
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Joins"
    ''' <summary>
    ''' Created on the first read and handed to Query.SetJoins once, so joins added through the
    ''' proxy are the ones the query holds; later reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                
                Me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property


    <System.Runtime.InteropServices.ComVisible(False)> Public class JoinsProxy
        Inherits ListJoinsParameter
        

        ''' <summary>
        ''' Wraps the stored JoinParameter in a new JoinClause on each read, so a JoinClause's
        ''' cached conditions do not carry over between reads; TearOff still returns the same
        ''' condition because it searches JoinConditions first. An unknown alias gives Nothing.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                Return Nothing
            End Get
        End Property
    End Class
    

    <System.Runtime.InteropServices.ComVisible(False)> Public class JoinClause
        
        Public sub New(Byval JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

       
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        
        ''' <summary>
        ''' Clears the conditions and both cached references together, so the next Iddlc_dlccp or
        ''' Cap_dlccp read creates and adds a new condition instead of returning one already
        ''' removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Iddlc_dlccp_J = Nothing
            _Cap_dlccp_J = Nothing
        End Sub
        

        
        ''' <summary>
        ''' Returns the condition for a column, creating it only when its key is absent. Without
        ''' FromJoinClause the key is the bare column name, e.g. "Cap_dlccp"; with a clause aliased
        ''' J1 it is "[J1].[Cap_dlccp]". When the key exists, the stored condition is returned and
        ''' Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, Byval ColumnParameter As UAUADODB.Parameter, Optional Byval Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim Result As Talledex.UAU.DAL.JoinCondition
            Dim NameRefere As String

            If FromJoinClause Is Nothing Then
                NameRefere = ColumnParameter.Name.Replace("@", "")
            Else
               NameRefere = ("[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]")
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(NameRefere) Then
                Result = Me._joinparameter.JoinConditions(NameRefere)
            Else
                ' Unlike the conditions from TearOffJoinParameter, the last argument here is
                ' Nothing rather than the source name.
                Result = New Talledex.UAU.DAL.JoinCondition(NameRefere, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(Result)
            End If

            Return Result
        End Function
        

        #Region "Properties"    
        public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Iddlc_dlccp_J Is Nothing Then
                    _Iddlc_dlccp_J = TearOff.Iddlc_dlccp
                End If
                Return _Iddlc_dlccp_J
            End Get
        End Property

        Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_dlccp_J Is Nothing Then
                    _Cap_dlccp_J = TearOff.Cap_dlccp
                End If
                Return _Cap_dlccp_J
            End Get
        End Property
        
        ''' <summary>
        ''' Looks up or adds conditions keyed by the bare column name, passing the source name as
        ''' the last argument. AddJoinCondition without a FromJoinClause uses the same key, so both
        ''' paths return one shared condition per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> public Class TearOffJoinParameter

            Public sub New(Byval clause As JoinParameter)
                Me._clause = clause
            End Sub
         
            Public ReadOnly Property Iddlc_dlccp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim Where As Talledex.UAU.DAL.JoinCondition
                
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Iddlc_dlccp) Then
                        Where = Me._clause.JoinConditions(ColumnNames.Iddlc_dlccp)
                    Else
                        Where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Iddlc_dlccp, Parameters.Iddlc_dlccp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicaoCap")
                        Me._clause.AddJoinCondition(Where)
                    End If

                    Return Where
                End Get
            End Property

            

            Public ReadOnly Property Cap_dlccp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim Where As Talledex.UAU.DAL.JoinCondition
                
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_dlccp) Then
                        Where = Me._clause.JoinConditions(ColumnNames.Cap_dlccp)
                    Else
                        Where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Cap_dlccp, Parameters.Cap_dlccp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicaoCap")
                        Me._clause.AddJoinCondition(Where)
                    End If

                    Return Where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
       
        
        #End Region
    

        #Region "Fields"    
        
        Private _Iddlc_dlccp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Cap_dlccp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        
        
        #End Region

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Manipulação dos dados"

    ''' <summary>
    ''' Validation entry point for AddNew, Insert and Alter; it runs the not-null check, and the
    ''' Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDistribuicaoLucroComposicaoCapInfo As DistribuicaoLucroComposicaoCapInfo)
        Try
            'Validações NotNull
            ValidaDadosNotNull(objDistribuicaoLucroComposicaoCapInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Cap_dlccp As String, Byval Iddlc_dlccp As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-terminated list, e.g.
    ''' "Cap_dlccp,", and throws ExceptionValoresInvalidos with it. Only Cap_dlccp is tested, and
    ''' only for Nothing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroComposicaoCapInfo As DistribuicaoLucroComposicaoCapInfo)
        Dim cColunasVazias As String = ""

        Try
        
            If (objDistribuicaoLucroComposicaoCapInfo.Cap_dlccp is Nothing) Then
                cColunasVazias += "Cap_dlccp,"
            End If
            If cColunasVazias <> "" Then
                Throw New ExceptionValoresInvalidos("", cColunasVazias)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    
    ''' <summary>
    ''' Adds or reuses a row in the loaded set for the info's key. When rows exist, FindByPrimaryKey
    ''' searches for a match and EOF afterwards means none, so a new row is added; on a match that
    ''' row is overwritten, so a duplicate key never adds a second row. Validation runs first, so
    ''' invalid info leaves the rowset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDistribuicaoLucroComposicaoCapInfo As DistribuicaoLucroComposicaoCapInfo)
        Try

            'Executa validações primeiro (dados da tabela de origem e informações passadas por parametro)
            Call ValidaDados(objDistribuicaoLucroComposicaoCapInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoCapInfo)

                'Caso não exista registros para a chave primaria dos parametros , cria um novo registro
                If me.DefaultView.EOF  Then
                    
                    Call MyBase.AddNew()
                End If
            Else
                'Caso a tabela não tenha registros, adiciona um novo
                Call MyBase.AddNew()
            End If
            
            ' Every path reaches here with the current row being either the found row or the new
            ' one, and the key values are written to it.
            Me.Iddlc_dlccp = objDistribuicaoLucroComposicaoCapInfo.Iddlc_dlccp
            Me.Cap_dlccp = objDistribuicaoLucroComposicaoCapInfo.Cap_dlccp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an info with a null Cap_dlccp throws before the
    ''' base Insert is called.
    ''' </summary>
    Public Sub Insert(ByVal objDistribuicaoLucroComposicaoCapInfo As DistribuicaoLucroComposicaoCapInfo)
        Try

            'Executa validações primeiro (dados da tabela de origem e informações passadas por parametro)
            Call ValidaDados(objDistribuicaoLucroComposicaoCapInfo)

            'Chamada do método (Insert) da classe mãe (BusinessEntity) passando como parâmetro o DataTransferObject de DistribuicaoLucroComposicaoCapInfo
            MyBase.Insert(objDistribuicaoLucroComposicaoCapInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
            
    ''' <summary>
    ''' Same order as Insert: validation first, then MyBase.Alter with the same info.
    ''' </summary>
    Public Sub Alter(ByVal objDistribuicaoLucroComposicaoCapInfo As DistribuicaoLucroComposicaoCapInfo)
        Try
            'Executa validações primeiro (dados da tabela de origem e informações passadas por parametro)
            Call ValidaDados(objDistribuicaoLucroComposicaoCapInfo)
            
            'Chamada do método (Alter) da classe mãe (BusinessEntity) passando como parâmetro o DataTransferObject de DistribuicaoLucroComposicaoCapInfo
            MyBase.Alter(objDistribuicaoLucroComposicaoCapInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
            
    ''' <summary>
    ''' Wraps the key values in a new info and goes through the info overload, so both Delete
    ''' overloads share one path.
    ''' </summary>
    Public Sub Delete(Byval Cap_dlccp As String, Byval Iddlc_dlccp As Integer)
        Try
            'Executa validações primeiro (dados que serão excluidos)
            Call ValidaDELETE(Cap_dlccp, Iddlc_dlccp)

            'Instanciando um objeto de DataTransferObject de DistribuicaoLucroComposicaoCapInfo para passar como parametro para o método abaixo
            Dim objDistribuicaoLucroComposicaoCapInfo As New DistribuicaoLucroComposicaoCapInfo
            
            'Atribui as propriedades do objeto de informações
            objDistribuicaoLucroComposicaoCapInfo.Iddlc_dlccp = Iddlc_dlccp
            
            objDistribuicaoLucroComposicaoCapInfo.Cap_dlccp = Cap_dlccp
            

            'Exclui o registro a partir do objeto de informações
            Call Me.Delete(objDistribuicaoLucroComposicaoCapInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After MyBase.Delete, the loaded rows are searched for the same key and the match is removed
    ''' from DefaultView, keeping the in-memory set in step. This part is skipped when no rows are
    ''' loaded.
    ''' </summary>
    Public Sub Delete(Byval objDistribuicaoLucroComposicaoCapInfo as DistribuicaoLucroComposicaoCapInfo)
        Dim BusinessDistribuicaoLucroComposicaoCap As DistribuicaoLucroComposicaoCap = new DistribuicaoLucroComposicaoCap()
        
        Try
            'Executa validações primeiro (dados que serão excluidos)
            Call ValidaDELETE(objDistribuicaoLucroComposicaoCapInfo.Cap_dlccp, objDistribuicaoLucroComposicaoCapInfo.Iddlc_dlccp)

            'Chamada do método (Delete) da classe mãe (BusinessEntity)
            Call MyBase.Delete(objDistribuicaoLucroComposicaoCapInfo)


            'Caso existam linhas na tabela 
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row, so the state saved here is restored at
                ' the end whether or not a match is found.
                Me.ArmazenarPosicaoEFiltro()

                'Cria nova instância da Info
                Dim campos As DistribuicaoLucroComposicaoCapInfo = new DistribuicaoLucroComposicaoCapInfo()
                'Atribui as propriedades do objeto de informações
                campos.Iddlc_dlccp = objDistribuicaoLucroComposicaoCapInfo.Iddlc_dlccp          
                
                campos.Cap_dlccp = objDistribuicaoLucroComposicaoCapInfo.Cap_dlccp          
                

                ' Localiza o registro
                Call Me.FindByPrimaryKey(campos)


                ' EOF after the search means no loaded row has this key, and nothing is removed.
                If Not me.DefaultView.EOF  Then
                    'Deleta o registro relativo a info
                    Call Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Limited to the current row by adAffectCurrent, as is the Delete just before
                    ' it.
                    Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
           Throw
        End Try


                
    End Sub

    ''' <summary>
    ''' Copies the current row's two columns into a new info, the reverse of what AddNew(info)
    ''' writes.
    ''' </summary>
    Public Function GetInfoData() As DistribuicaoLucroComposicaoCapInfo
        Dim obj As new DistribuicaoLucroComposicaoCapInfo()

        ' EOF or BOF means there is no current row. The object is then returned with the
        ' values a new DistribuicaoLucroComposicaoCapInfo starts with, and no error is raised.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
                obj.Iddlc_dlccp = Me.Iddlc_dlccp

                obj.Cap_dlccp = Me.Cap_dlccp

        End If
        
        Return obj
    End Function
#End Region

End Class
