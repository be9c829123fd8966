' Maps one table or view, named by QuerySource, onto an in-memory recordset entity built on
' SqlClientEntity. Typed and string properties read and write the current row's three columns. The
' load, insert, update and delete commands are all built from the shared Parameters factory and
' the composite key NumLista_alpr plus Usr_alpr. Info objects enter through AddNew, Insert, Alter
' and Delete, which validate first and then hand off to the base class, while GetInfoData copies
' the current row back out. The nested Where, Aggregate and Join helpers register conditions on
' the entity's Query object, and each caches one parameter per column until its reset method
' clears that cache.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Public MustInherit Class _AprovacaoListaPrecoReferencia
Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 
        ' Every statement built here, from LoadAll to GetDeleteCommand, reads QuerySource, so this
        ' assignment must stay in the constructor before any load or command is built.
        Me.QuerySource = "AprovacaoListaPrecoReferencia"
    End Sub

    #Region "Overridables"
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    #End Region	
    

    ''' <summary>
    ''' Passes no parameters and selects every column of every row; the Boolean result comes
    ''' straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
    
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    
    End Function

    ''' <summary>
    ''' The SQL text is a parameter declaration block from CriaDeclaracaoParametros followed by the
    ''' SELECT. The key parameters are added in the same order GetPrimaryKeyFields lists the key
    ''' columns.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey( _
        ByVal NumLista_alpr As Integer, _
        ByVal Usr_alpr As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        parameters.Add(_AprovacaoListaPrecoReferencia.Parameters.NumLista_alpr, NumLista_alpr )
        parameters.Add(_AprovacaoListaPrecoReferencia.Parameters.Usr_alpr, Usr_alpr )

        Dim sql As String            
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point where is still empty, so the text ends with "WHERE "; the key condition
        ' from GetWherePrimaryKey is appended only in the LoadFromSql call below.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        
        where = Me.GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(sql + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' These constants serve both as SQL column identifiers and as the keys passed to GetField,
    ''' IsColumnNull, SetColumnNull and the join-condition dictionary.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
    
        Public Const NumLista_alpr As String = "NumLista_alpr"
        Public Const Usr_alpr As String = "Usr_alpr"
        Public Const Data_alpr As String = "Data_alpr"

    End Class

    ''' <summary>
    ''' Creates the COM-visible name holder on the first call and returns that same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM as AprovacaoListaPrecoReferenciaColumnNames
        if colunas is Nothing then
            colunas = new AprovacaoListaPrecoReferenciaColumnNames
        end if
        Return colunas
    End Function

    dim colunas as AprovacaoListaPrecoReferenciaColumnNames

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only properties, because the ComVisible(False)
    ''' ColumnNames class cannot be seen from COM.
    ''' </summary>
    <ComClass()> _
    Public Class AprovacaoListaPrecoReferenciaColumnNames
        Public ReadOnly Property NumLista_alpr() As String
            Get
                Return _AprovacaoListaPrecoReferencia.ColumnNames.NumLista_alpr 
            End Get
        End Property

        Public ReadOnly Property Usr_alpr() As String
            Get
                Return _AprovacaoListaPrecoReferencia.ColumnNames.Usr_alpr 
            End Get
        End Property

        Public ReadOnly Property Data_alpr() As String
            Get
                Return _AprovacaoListaPrecoReferencia.ColumnNames.Data_alpr 
            End Get
        End Property
        
    End Class 
    

    ''' <summary>
    ''' Reads and writes the current row through the base typed helpers; GetField receives both the
    ''' Field slot held in fields and the column name.
    ''' </summary>
    Public Overridable Property NumLista_alpr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLista_alpr, ColumnNames.NumLista_alpr))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLista_alpr, ColumnNames.NumLista_alpr), Value)
        End Set
    End Property

    Public Overridable Property Usr_alpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Usr_alpr, ColumnNames.Usr_alpr))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Usr_alpr, ColumnNames.Usr_alpr), Value)
        End Set
    End Property

    Public Overridable Property Data_alpr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_alpr, ColumnNames.Data_alpr))
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_alpr, ColumnNames.Data_alpr), Value)
        End Set
    End Property

    ' Atributos string para os campos do tipo Inteiro, Decimal, Money, Bit, SmallMoney, TinyInt, Data e SmallInt

    Public Overridable Property s_NumLista_alpr As String
        Get
            ' A null column reads as the empty string, and writing the empty string sets the
            ' column back to null. This lets the s_ properties carry a null that the typed Integer
            ' property cannot hold.
            If IsColumnNull(ColumnNames.NumLista_alpr) Then
                Return string.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLista_alpr, ColumnNames.NumLista_alpr))
            End If
        End Get
        Set(Value As String)
            If string.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLista_alpr )
            Else
                ' A non-empty value is converted by SetIntegerAsString and then stored through the
                ' typed setter, so both paths write the same field.
                Me.NumLista_alpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usr_alpr As String
        Get
            If IsColumnNull(ColumnNames.Usr_alpr) Then
                Return string.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usr_alpr, ColumnNames.Usr_alpr))
            End If
        End Get
        Set(Value As String)
            ' Only the exact empty string maps to null; a string of spaces is stored as text.
            If string.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Usr_alpr )
            Else
                Me.Usr_alpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_alpr As String
        Get
            If IsColumnNull(ColumnNames.Data_alpr) Then
                Return string.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_alpr, ColumnNames.Data_alpr))
            End If
        End Get
        Set(Value As String)
            If string.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Data_alpr )
            Else
                ' The date text is converted by SetDateTimeAsString before it goes through the
                ' typed Data_alpr setter.
                Me.Data_alpr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read and reused afterwards, so the parameters it caches live as long as
    ''' this entity.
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
        ''' Builds equality conditions on this entity's Query, keeping one cached parameter per
        ''' column.
        ''' </summary>
        <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub        
       
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
        
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisible(false)>
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    

            ''' <summary>
            ''' Every read builds a new equality parameter and registers it with the query under
            ''' QuerySource, so two reads add two conditions. The cached properties of WhereClause
            ''' further down avoid that.
            ''' </summary>
            Public ReadOnly Property NumLista_alpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_alpr, Parameters.NumLista_alpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_alpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_alpr, Parameters.Usr_alpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_alpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_alpr, Parameters.Data_alpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    

        ''' <summary>
        ''' Caches the first parameter, so repeated reads return the same object and register only
        ''' one condition for this column.
        ''' </summary>
        Public ReadOnly Property NumLista_alpr() As WhereParameter 
            Get
                If _NumLista_alpr_W Is Nothing Then
                    _NumLista_alpr_W = TearOff.NumLista_alpr
                End If
                Return _NumLista_alpr_W
            End Get
        End Property

        Public ReadOnly Property Usr_alpr() As WhereParameter 
            Get
                If _Usr_alpr_W Is Nothing Then
                    _Usr_alpr_W = TearOff.Usr_alpr
                End If
                Return _Usr_alpr_W
            End Get
        End Property

        Public ReadOnly Property Data_alpr() As WhereParameter 
            Get
                If _Data_alpr_W Is Nothing Then
                    _Data_alpr_W = TearOff.Data_alpr
                End If
                Return _Data_alpr_W
            End Get
        End Property

        Private _NumLista_alpr_W As WhereParameter = Nothing
        Private _Usr_alpr_W As WhereParameter = Nothing
        Private _Data_alpr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' the cache would let the next read register a second condition, and flushing only the
        ''' query would leave the cache returning a parameter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumLista_alpr_W = Nothing
        _Usr_alpr_W = Nothing
        _Data_alpr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class    
    
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    
        ''' <summary>
        ''' Follows the same pattern as WhereClause, but registers aggregate parameters with the
        ''' query.
        ''' </summary>
        <ComVisible(False)>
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

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
        
            ''' <summary>
            ''' Each read adds a new aggregate parameter; unlike the where tear-off,
            ''' AddAggregateParameter is not given QuerySource.
            ''' </summary>
            Public ReadOnly Property NumLista_alpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_alpr, Parameters.NumLista_alpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_alpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_alpr, Parameters.Usr_alpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_alpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_alpr, Parameters.Data_alpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    

        ''' <summary>
        ''' Caches the first aggregate parameter, so only one is registered per column until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumLista_alpr() As AggregateParameter 
            Get
                If _NumLista_alpr_W Is Nothing Then
                    _NumLista_alpr_W = TearOff.NumLista_alpr
                End If
                Return _NumLista_alpr_W
            End Get
        End Property

        Public ReadOnly Property Usr_alpr() As AggregateParameter 
            Get
                If _Usr_alpr_W Is Nothing Then
                    _Usr_alpr_W = TearOff.Usr_alpr
                End If
                Return _Usr_alpr_W
            End Get
        End Property

        Public ReadOnly Property Data_alpr() As AggregateParameter 
            Get
                If _Data_alpr_W Is Nothing Then
                    _Data_alpr_W = TearOff.Data_alpr
                End If
                Return _Data_alpr_W
            End Get
        End Property

        Private _NumLista_alpr_W As AggregateParameter = Nothing
        Private _Usr_alpr_W As AggregateParameter = Nothing
        Private _Data_alpr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumLista_alpr_W = Nothing
        _Usr_alpr_W = Nothing
        _Data_alpr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class   	
    
    ''' <summary>
    ''' Wraps a JoinParameter taken from Joins and adds conditions and result columns to it. The
    ''' conditions themselves live in the JoinParameter, not in this wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached conditions together, so the next column
        ''' read creates a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumLista_alpr_J = Nothing
            _Usr_alpr_J = Nothing
            _Data_alpr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnKey As String

            If FromJoinClause Is Nothing Then
                columnKey = ColumnParameter.Name.Replace("@", "")
            Else
                columnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' If a condition already exists under this key, it is returned as is, so a different
            ' Operand passed on a later call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(columnKey) Then
                condition = _joinparameter.JoinConditions(columnKey)
            Else
                condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        <ComVisible(false)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Keyed by the bare column name and tagged with the table name. An existing condition
            ''' under that key is reused, so repeated reads never add a duplicate.
            ''' </summary>
            Public ReadOnly Property NumLista_alpr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumLista_alpr) Then
                        condition = _clause.JoinConditions(ColumnNames.NumLista_alpr)
                    Else
                        condition = New JoinCondition(ColumnNames.NumLista_alpr, Parameters.NumLista_alpr, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoListaPrecoReferencia")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Usr_alpr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Usr_alpr) Then
                        condition = _clause.JoinConditions(ColumnNames.Usr_alpr)
                    Else
                        condition = New JoinCondition(ColumnNames.Usr_alpr, Parameters.Usr_alpr, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoListaPrecoReferencia")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Data_alpr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_alpr) Then
                        condition = _clause.JoinConditions(ColumnNames.Data_alpr)
                    Else
                        condition = New JoinCondition(ColumnNames.Data_alpr, Parameters.Data_alpr, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoListaPrecoReferencia")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition in this wrapper. A new wrapper from JoinsProxy still reaches the
        ''' same condition, because TearOff finds it by key.
        ''' </summary>
        Public ReadOnly Property NumLista_alpr() As JoinCondition
            Get
                If _NumLista_alpr_J Is Nothing Then
                    _NumLista_alpr_J = TearOff.NumLista_alpr
                End If
                Return _NumLista_alpr_J
            End Get
        End Property

        Public ReadOnly Property Usr_alpr() As JoinCondition
            Get
                If _Usr_alpr_J Is Nothing Then
                    _Usr_alpr_J = TearOff.Usr_alpr
                End If
                Return _Usr_alpr_J
            End Get
        End Property

        Public ReadOnly Property Data_alpr() As JoinCondition
            Get
                If _Data_alpr_J Is Nothing Then
                    _Data_alpr_J = TearOff.Data_alpr
                End If
                Return _Data_alpr_J
            End Get
        End Property

        Private _NumLista_alpr_J As JoinCondition = Nothing
        Private _Usr_alpr_J As JoinCondition = Nothing
        Private _Data_alpr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause wrapper on every read, or returns Nothing when the alias is not
        ''' in the list, so callers must check for Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class

    #Region "Where Properties"
    
    #End Region
    
    ''' <summary>
    ''' Builds a positional INSERT whose column list and ? placeholders both come from the
    ''' parameters CreateParameters appends, so their order always matches.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sbFields As StringBuilder = New StringBuilder
        Dim sbValues As StringBuilder = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            sbFields.Append("[")
            sbFields.Append(p.Name.Replace("@", ""))
            sbFields.Append("],")
            sbValues.Append("?,")
        Next

        ' The trailing commas are dropped with ToString(0, Length - 1). With the three parameters
        ' the text is INSERT INTO [AprovacaoListaPrecoReferencia]
        ' ([NumLista_alpr],[Usr_alpr],[Data_alpr]) VALUES (?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same three parameters as the insert; the UPDATE text itself comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)                 
        Return cmd

    End Function	
    
    ''' <summary>
    ''' Appends only the two key parameters, in key order, so Data_alpr never takes part in the
    ''' delete condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim where As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_AprovacaoListaPrecoReferencia.Parameters.NumLista_alpr)
        cmd.Parameters.Append(_AprovacaoListaPrecoReferencia.Parameters.Usr_alpr)
        ' The command text starts with the parameter declarations, and the DELETE with its key
        ' condition is appended after them.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
 
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function	
    
    ''' <summary>
    ''' The append order fixes the parameter order that the positional placeholders of the insert
    ''' rely on; keep it in step with the column list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
        cmd.Parameters.Append(_AprovacaoListaPrecoReferencia.Parameters.NumLista_alpr)
        cmd.Parameters.Append(_AprovacaoListaPrecoReferencia.Parameters.Usr_alpr)
        cmd.Parameters.Append(_AprovacaoListaPrecoReferencia.Parameters.Data_alpr)
    End Sub
    
    ''' <summary>
    ''' This composite key is the one used by GetWherePrimaryKey, FindByPrimaryKey and the delete
    ''' command; its order matches the parameter order in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { ColumnNames.NumLista_alpr ,ColumnNames.Usr_alpr}
    End Function


    
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount moves RowCount - 1 times from the first row, to the
        ' last row. A negative index acts like 0. For example, Index 2 rewinds and moves
        ' twice, landing on the third row.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' When RowCount is 0, any non-negative Index takes this branch and the loop runs zero
            ' times, so the cursor is only rewound.
            For i = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()				
                Next 
            End If			
        End If
    End Sub	

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Registers the proxy with Query.SetJoins only when it is first created; later reads return
    ''' the same registered instance.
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

    Private Sub ValidaDados(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)
        Try
            Me.ValidaDadosNotNull(objAprovacaoListaPrecoReferenciaInfo)
        Catch exp As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumLista_alpr As Integer,Usr_alpr As String)
        
    End Sub

    ''' <summary>
    ''' Collects every failing column name before throwing, so a single exception reports all
    ''' problems. For example, a Nothing Usr_alpr together with the unset date gives the list
    ''' "Usr_alpr,Data_alpr,". NumLista_alpr is an Integer and cannot be Nothing, so it is not
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)
Dim Erros As String = ""
        Try        
            If objAprovacaoListaPrecoReferenciaInfo.Usr_alpr Is Nothing Then
                Erros += "Usr_alpr,"
            End If
            ' A Data_alpr equal to the value this midnight literal converts to counts as missing.
            If objAprovacaoListaPrecoReferenciaInfo.Data_alpr = CDate("#12:00:00 AM#") Then
                Erros += "Data_alpr," 
            End If
If Erros <> "" Then
	Throw New ExceptionValoresInvalidos("", Erros)
End If
        Catch exp As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, then either reuses the row with the same key or adds a new one. This makes
    ''' the method update an already loaded row instead of adding a second row with that key.
    ''' </summary>
    Public Overloads Sub AddNew(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)

        Try
            ValidaDados(objAprovacaoListaPrecoReferenciaInfo)
            
            ' With no rows loaded, there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAprovacaoListaPrecoReferenciaInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key; otherwise the found
                ' row stays current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

' All three fields are written to whichever row is current, either the found row or the newly
' added one.
NumLista_alpr = objAprovacaoListaPrecoReferenciaInfo.NumLista_alpr
Usr_alpr = objAprovacaoListaPrecoReferenciaInfo.Usr_alpr
Data_alpr = objAprovacaoListaPrecoReferenciaInfo.Data_alpr
          
        Catch exp As System.Exception

            Throw
            
        End Try

    End Sub

    ''' <summary>
    ''' Only the validation runs here; the write itself is done by the base Insert.
    ''' </summary>
    Public Sub Insert(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)

        Try
            ValidaDados(objAprovacaoListaPrecoReferenciaInfo)
            MyBase.Insert(objAprovacaoListaPrecoReferenciaInfo)
        Catch exp As System.Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)

        Try
            ' Alter applies the same NOT NULL validation as Insert before the base Alter runs.
            ValidaDados(objAprovacaoListaPrecoReferenciaInfo)
            MyBase.Alter(objAprovacaoListaPrecoReferenciaInfo)
        Catch exp As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values, with Data_alpr left at its default,
    ''' and routes it through the info overload.
    ''' </summary>
    Public Sub Delete(NumLista_alpr As Integer,Usr_alpr As String)

        Try
            ValidaDELETE(NumLista_alpr,Usr_alpr)

            Dim objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo = New AprovacaoListaPrecoReferenciaInfo()

            objAprovacaoListaPrecoReferenciaInfo.NumLista_alpr = NumLista_alpr
            objAprovacaoListaPrecoReferenciaInfo.Usr_alpr = Usr_alpr

           Me.Delete(objAprovacaoListaPrecoReferenciaInfo)
        Catch exp As System.Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo)
        Dim objAprovacaoListaPrecoReferencia As AprovacaoListaPrecoReferencia = New AprovacaoListaPrecoReferencia
        Try
            ValidaDELETE(objAprovacaoListaPrecoReferenciaInfo.NumLista_alpr,objAprovacaoListaPrecoReferenciaInfo.Usr_alpr)

            ' The base delete runs first. The steps below then remove the same key from the loaded
            ' recordset, if any rows are loaded.
            MyBase.Delete(objAprovacaoListaPrecoReferenciaInfo)
            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor,
                ' and restores them afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objAprovacaoListaPrecoReferenciaInfoFind As AprovacaoListaPrecoReferenciaInfo = New AprovacaoListaPrecoReferenciaInfo()

                objAprovacaoListaPrecoReferenciaInfoFind.NumLista_alpr = objAprovacaoListaPrecoReferenciaInfo.NumLista_alpr
                objAprovacaoListaPrecoReferenciaInfoFind.Usr_alpr = objAprovacaoListaPrecoReferenciaInfo.Usr_alpr
                

                MyBase.FindByPrimaryKey(objAprovacaoListaPrecoReferenciaInfoFind)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts that change at once, so the row is
                    ' removed from the view rather than left pending.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch exp As System.Exception
            Throw
        End Try

    End Sub

    ''<summary>
    '' Retorna uma AprovacaoListaPrecoReferenciaInfo com os dados do registro corrente
    ''</summary>

    Public Function GetInfoData() As AprovacaoListaPrecoReferenciaInfo

        Dim objAprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo = New AprovacaoListaPrecoReferenciaInfo()

        ' Fields are copied unless the cursor is at BOF or EOF. In that case the
        ' returned info keeps its default values: 0, Nothing and DateTime's default.
        If  Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
             
                objAprovacaoListaPrecoReferenciaInfo.NumLista_alpr = Me.NumLista_alpr
                objAprovacaoListaPrecoReferenciaInfo.Usr_alpr = Me.Usr_alpr
                objAprovacaoListaPrecoReferenciaInfo.Data_alpr = Me.Data_alpr
            
        End If
        Return objAprovacaoListaPrecoReferenciaInfo
    End Function
    
    <ComVisible(False)>
    Public Class Parameters

        
        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read, using the column name prefixed
        ''' with "@". The "@" is stripped again wherever a column name is needed.
        ''' </summary>
        Public Shared ReadOnly Property NumLista_alpr() As UAUADODB.Parameter
            Get
                Return uauadodbutil.CriaADODBAParameter("@NumLista_alpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usr_alpr() As UAUADODB.Parameter
            Get
                ' Usr_alpr is declared as VarChar with size 8; the integer and date parameters
                ' pass size 0.
                Return uauadodbutil.CriaADODBAParameter("@Usr_alpr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Data_alpr() As UAUADODB.Parameter
            Get
                Return uauadodbutil.CriaADODBAParameter("@Data_alpr", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
    
    ''' <summary>
    ''' Holds one Field slot per column, and each property passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields

        Public Property NumLista_alpr As UAUADODB.Field    

        Public Property Usr_alpr As UAUADODB.Field    

        Public Property Data_alpr As UAUADODB.Field    

    End Class
    ''' <summary>
    ''' One MyFields instance per entity, shared by every typed and string property above.
    ''' </summary>
    Private fields As new MyFields()

End Class
