' Data access for the NotasFiscaisEntArquivosXML table, whose rows hold an integer identity key,
' two byte-sized codes, a text key, a binary XML payload and a registration date. Load methods
' fill the entity's recordset through LoadFromSql, and the typed properties then read and write
' the current row through GetField and the fields holder. The Info-based AddNew, Insert, Alter and
' Delete methods check the info with ValidaDados before handing it to the base class, which uses
' the GetInsertCommand, GetUpdateCommand and GetDeleteCommand builders. Where, Aggregate and Joins
' register parameters with the entity's Query for dynamic queries. The table name in QuerySource
' and the parameter order from CreateParameters are shared by every statement built here.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _NotasFiscaisEntArquivosXML
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' command text and every where parameter, so this one assignment decides which table all of
    ''' them target.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotasFiscaisEntArquivosXML"
    End Sub

    ''' <summary>
    ''' Only forwards to the base; the AddNew overload that takes an info object is the one that
    ''' validates and copies field values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter; the Boolean result is whatever the base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The query has no placeholders, so no parameter list is passed.
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Identificador_nfe As Integer) As Boolean
        Dim lstParametros As ListDictionary = New ListDictionary
        Dim sWhere As String = ""

        lstParametros.Add(Parameters.Identificador_nfe, Identificador_nfe)

        ' CriaDeclaracaoParametros produces the text that precedes the SELECT, built from the same
        ' list that is later passed to LoadFromSql, so both must hold the same parameters.
        Dim sSql As String = CriaDeclaracaoParametros(lstParametros)
        ' sWhere is still empty at this point, so this text ends in "WHERE " and the condition
        ' only reaches the query through the concatenation in the Return.
        sSql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sSql & sWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Gives COM callers the column names, because ColumnNames is hidden from COM and holds only
    ''' constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntArquivosXMLColumnNames
        ' A Static local in an instance method keeps one copy per entity instance, so each entity
        ' builds its names object once and returns that same object on later calls.
        Static objColumnNames As NotasFiscaisEntArquivosXMLColumnNames

        If objColumnNames Is Nothing Then
            objColumnNames = New NotasFiscaisEntArquivosXMLColumnNames
        End If

        Return objColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters for this table's columns on the entity's Query. Each column
    ''' property returns one cached WhereParameter, while the TearOff properties build and register
    ''' a new one on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept, so all cached column properties register through the same
        ''' tear-off.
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
        ''' Each property registers a fresh WhereParameter every time it is read, so reading one
        ''' twice adds two conditions on the same column, such as two bounds of a range.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_nfe() As WhereParameter
                Get
                    ' The parameter starts with the Equal operand and is paired with the column
                    ' name and the matching parameter from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_nfe,Parameters.Identificador_nfe, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the table name from QuerySource, and the
                    ' same object is returned so the caller can still change its value or operand
                    ' after registration.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_nfe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoArquivo_nfe,Parameters.TipoArquivo_nfe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_nfe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_nfe,Parameters.Chave_nfe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_nfe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_nfe,Parameters.ArquivoXML_nfe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nfe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nfe,Parameters.DataCad_nfe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nfe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_nfe,Parameters.Status_nfe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read registers a condition through TearOff; later reads return the same object
        ''' without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Identificador_nfe() As WhereParameter 
            Get
                If _Identificador_nfe_W Is Nothing Then
                    _Identificador_nfe_W = TearOff.Identificador_nfe
                End If
                Return _Identificador_nfe_W
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_nfe() As WhereParameter 
            Get
                If _TipoArquivo_nfe_W Is Nothing Then
                    _TipoArquivo_nfe_W = TearOff.TipoArquivo_nfe
                End If
                Return _TipoArquivo_nfe_W
            End Get
        End Property

        Public ReadOnly Property Chave_nfe() As WhereParameter 
            Get
                If _Chave_nfe_W Is Nothing Then
                    _Chave_nfe_W = TearOff.Chave_nfe
                End If
                Return _Chave_nfe_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_nfe() As WhereParameter 
            Get
                If _ArquivoXML_nfe_W Is Nothing Then
                    _ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
                End If
                Return _ArquivoXML_nfe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_nfe() As WhereParameter 
            Get
                If _DataCad_nfe_W Is Nothing Then
                    _DataCad_nfe_W = TearOff.DataCad_nfe
                End If
                Return _DataCad_nfe_W
            End Get
        End Property

        Public ReadOnly Property Status_nfe() As WhereParameter 
            Get
                If _Status_nfe_W Is Nothing Then
                    _Status_nfe_W = TearOff.Status_nfe
                End If
                Return _Status_nfe_W
            End Get
        End Property


        ''' <summary>
        ''' Caches for the column properties above; Nothing means the column has no registered
        ''' condition yet.
        ''' </summary>
        Private _Identificador_nfe_W As WhereParameter = Nothing
        Private _TipoArquivo_nfe_W As WhereParameter = Nothing
        Private _Chave_nfe_W As WhereParameter = Nothing
        Private _ArquivoXML_nfe_W As WhereParameter = Nothing
        Private _DataCad_nfe_W As WhereParameter = Nothing
        Private _Status_nfe_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and empties the Query's where list together, so the next
        ''' read of a column property registers a new condition instead of returning one that is no
        ''' longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Identificador_nfe_W = Nothing
        _TipoArquivo_nfe_W = Nothing
        _Chave_nfe_W = Nothing
        _ArquivoXML_nfe_W = Nothing
        _DataCad_nfe_W = Nothing
        _Status_nfe_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every registered condition.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity, so its cached parameters
    ''' persist between reads.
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
    ''' Works like WhereClause but registers aggregate parameters: cached column properties register
    ''' once, TearOff properties register on every read.
    ''' </summary>
    <ComVisible(False)> _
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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Identificador_nfe() As AggregateParameter
                Get
                    ' Unlike the where parameters, the aggregate parameter is registered without
                    ' the table name, only with the column name and parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_nfe, Parameters.Identificador_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_nfe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoArquivo_nfe, Parameters.TipoArquivo_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_nfe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_nfe, Parameters.Chave_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nfe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nfe, Parameters.DataCad_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_nfe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_nfe, Parameters.Status_nfe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' The first read registers the aggregate through TearOff; later reads return that same
        ''' object until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Identificador_nfe() As AggregateParameter 
            Get
                If _Identificador_nfe_W Is Nothing Then
                    _Identificador_nfe_W = TearOff.Identificador_nfe
                End If
                Return _Identificador_nfe_W
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_nfe() As AggregateParameter 
            Get
                If _TipoArquivo_nfe_W Is Nothing Then
                    _TipoArquivo_nfe_W = TearOff.TipoArquivo_nfe
                End If
                Return _TipoArquivo_nfe_W
            End Get
        End Property

        Public ReadOnly Property Chave_nfe() As AggregateParameter 
            Get
                If _Chave_nfe_W Is Nothing Then
                    _Chave_nfe_W = TearOff.Chave_nfe
                End If
                Return _Chave_nfe_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter 
            Get
                If _ArquivoXML_nfe_W Is Nothing Then
                    _ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
                End If
                Return _ArquivoXML_nfe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_nfe() As AggregateParameter 
            Get
                If _DataCad_nfe_W Is Nothing Then
                    _DataCad_nfe_W = TearOff.DataCad_nfe
                End If
                Return _DataCad_nfe_W
            End Get
        End Property

        Public ReadOnly Property Status_nfe() As AggregateParameter 
            Get
                If _Status_nfe_W Is Nothing Then
                    _Status_nfe_W = TearOff.Status_nfe
                End If
                Return _Status_nfe_W
            End Get
        End Property

        Private _Identificador_nfe_W As AggregateParameter = Nothing
        Private _TipoArquivo_nfe_W As AggregateParameter = Nothing
        Private _Chave_nfe_W As AggregateParameter = Nothing
        Private _ArquivoXML_nfe_W As AggregateParameter = Nothing
        Private _DataCad_nfe_W As AggregateParameter = Nothing
        Private _Status_nfe_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached aggregate parameters and the Query's aggregate list, so the two
        ''' stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Identificador_nfe_W = Nothing
        _TipoArquivo_nfe_W = Nothing
        _Chave_nfe_W = Nothing
        _ArquivoXML_nfe_W = Nothing
        _DataCad_nfe_W = Nothing
        _Status_nfe_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first access, like Where.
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
    ''' Builds a parameterised INSERT that omits the identity column and returns the generated key
    ''' through the last parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New CommandClass()
    
        Dim strFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim strParameters As System.Text.StringBuilder = New System.Text.StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' CreateParameters appends all six parameters with the identity last; that order sets
        ' which value fills each ? marker.
        CreateParameters(cmd)
        
        ' Every non-identity parameter adds one bracketed column name and one ? marker, so both
        ' lists keep the same order and length.
        For Each Param As UAUADODB.Parameter In cmd.Parameters

            ' Parameters are compared by name, so the identity is recognised by its
            ' "@Identificador_nfe" name and not by its position.
            If Param.Name <> Parameters.Identificador_nfe.Name Then
                strFields.Append("[")
                ' Removing "@" turns the parameter name into the column name, so "@Chave_nfe"
                ' becomes the column [Chave_nfe].
                strFields.Append(Param.Name.Replace("@", ""))
                strFields.Append("],")
                strParameters.Append("?,")
            End If
        Next

        Dim paramOutput As UAUADODB.Parameter = New ParameterClass()
        
        ' Making the identity parameter an output is what lets the value assigned by SELECT ? =
        ' SCOPE_IDENTITY() come back to the caller after execution.
        cmd.Parameters(Parameters.Identificador_nfe.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
    
        ' The resulting text is INSERT INTO [NotasFiscaisEntArquivosXML]
        ' ([TipoArquivo_nfe],[Chave_nfe],[ArquivoXML_nfe],[DataCad_nfe],[Status_nfe]) VALUES
        ' (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The ToString(0, Length - 1) calls drop each
        ' trailing comma and need at least one non-identity parameter. The sixth ? lines up with
        ' the identity because it was appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?"})
    
        Return cmd
    
    End Function

    ''' <summary>
    ''' The SET and WHERE text comes from the base GetSQLUpdate, which receives all six parameters
    ''' in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New CommandClass()
    
        cmd.CommandType = CommandTypeEnum.adCmdText
    
        CreateParameters(cmd)
    
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    
        Return cmd
    
    End Function

    ''' <summary>
    ''' Deletes by identity key only, so only that one parameter is appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
        Dim strDelete As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
    
        cmd.CommandType = CommandTypeEnum.adCmdText
    
        cmd.Parameters.Append(Parameters.Identificador_nfe)
    

        ' The declaration text built from the command's parameters goes first and the DELETE
        ' follows with the primary-key condition from GetWherePrimaryKey.
        cmd.CommandText = CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] " & "WHERE " & GetWherePrimaryKey()
            
        Return cmd
    
    End Function

    ''' <summary>
    ''' Order matters for the insert command, whose ? markers are filled by position: the five value
    ''' columns first and Identificador_nfe last to match the trailing SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.TipoArquivo_nfe)
        cmd.Parameters.Append(Parameters.Chave_nfe)
        cmd.Parameters.Append(Parameters.ArquivoXML_nfe)
        cmd.Parameters.Append(Parameters.DataCad_nfe)
        cmd.Parameters.Append(Parameters.Status_nfe)
        cmd.Parameters.Append(Parameters.Identificador_nfe)
    End Sub

    ''' <summary>
    ''' The identity column is also the sole primary key. GetInsertCommand excludes it by its
    ''' parameter name separately, so renaming the column means changing both places.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { "Identificador_nfe" }
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Identificador_nfe"
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so cost grows with Index. An
    ''' Index of 3 makes three MoveNext calls and lands on the fourth row. An Index of zero or
    ''' less stays on the first row. An Index of RowCount or more steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then

            Me.Rewind()
            ' The loop runs RowCount - 1 times, so with 5 rows it makes four MoveNext calls and
            ' stops on the fifth row. With no rows, an Index of zero or more takes this branch and
            ' the loop runs zero times after the rewind.
            For i As Integer = 0 To Me.RowCount - 2
                MoveNext()
            Next

        ElseIf Index <= 0 Then

            Me.Rewind()

        Else

            Me.Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next

        End If

    End Sub

#Region "Joins"
    
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access, so every later read
    ''' returns the same list the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
    Private _joins As JoinsProxy = Nothing
    
    ''' <summary>
    ''' A thin wrapper over one JoinParameter. Join conditions and result columns are stored in that
    ''' JoinParameter, and only the cached condition fields live in the wrapper itself.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Built once per wrapper over the same JoinParameter, so conditions it creates go into the
        ''' shared condition list.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column straight to the JoinParameter, so the choice survives even though
        ''' JoinsProxy hands out a new wrapper on each lookup.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached fields together; clearing only the list
        ''' would leave the properties returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Identificador_nfe_J = Nothing
            _TipoArquivo_nfe_J = Nothing
            _Chave_nfe_J = Nothing
            _ArquivoXML_nfe_J = Nothing
            _DataCad_nfe_J = Nothing
            _Status_nfe_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only when no condition under the same
        ''' key exists yet. When the key is already present, the Operand argument is ignored and the
        ''' earlier condition is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
        ByVal ColumnParameter As Parameter, _
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As _
        JoinCondition

            Dim Condition As JoinCondition
            Dim PropertyName As String

            ' Without another join clause the key is the bare column name, so
            ' AddJoinCondition(Nothing, Parameters.Status_nfe) uses "Status_nfe", the same string
            ' the TearOff property looks up.
            If FromJoinClause Is Nothing Then
                PropertyName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another clause whose alias is NF and the parameter @Chave_nfe, the key
                ' becomes "[NF].[Chave_nfe]", so conditions against different joined tables do not
                ' collide.
                PropertyName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(PropertyName)) Then
                Condition = _joinparameter.JoinConditions(PropertyName)
            Else
                'A ligação será feita com a propriedade especificada
                Condition = New JoinCondition(PropertyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Condition)
            End If

            Return Condition

        End Function

        ''' <summary>
        ''' Caches the condition for the life of this wrapper; because JoinsProxy builds a new
        ''' wrapper per lookup, a new wrapper finds the existing condition again through the TearOff
        ''' lookup instead of adding a duplicate.
        ''' </summary>
        ReadOnly Property Identificador_nfe As JoinCondition
            Get
                If _Identificador_nfe_J Is Nothing Then
                    _Identificador_nfe_J = TearOff.Identificador_nfe
                End If
                Return _Identificador_nfe_J
            End Get
        End Property
        ReadOnly Property TipoArquivo_nfe As JoinCondition
            Get
                If _TipoArquivo_nfe_J Is Nothing Then
                    _TipoArquivo_nfe_J = TearOff.TipoArquivo_nfe
                End If
                Return _TipoArquivo_nfe_J
            End Get
        End Property
        ReadOnly Property Chave_nfe As JoinCondition
            Get
                If _Chave_nfe_J Is Nothing Then
                    _Chave_nfe_J = TearOff.Chave_nfe
                End If
                Return _Chave_nfe_J
            End Get
        End Property
        ReadOnly Property ArquivoXML_nfe As JoinCondition
            Get
                If _ArquivoXML_nfe_J Is Nothing Then
                    _ArquivoXML_nfe_J = TearOff.ArquivoXML_nfe
                End If
                Return _ArquivoXML_nfe_J
            End Get
        End Property
        ReadOnly Property DataCad_nfe As JoinCondition
            Get
                If _DataCad_nfe_J Is Nothing Then
                    _DataCad_nfe_J = TearOff.DataCad_nfe
                End If
                Return _DataCad_nfe_J
            End Get
        End Property
        ReadOnly Property Status_nfe As JoinCondition
            Get
                If _Status_nfe_J Is Nothing Then
                    _Status_nfe_J = TearOff.Status_nfe
                End If
                Return _Status_nfe_J
            End Get
        End Property

        Private _Identificador_nfe_J As JoinCondition = Nothing
        Private _TipoArquivo_nfe_J As JoinCondition = Nothing
        Private _Chave_nfe_J As JoinCondition = Nothing
        Private _ArquivoXML_nfe_J As JoinCondition = Nothing
        Private _DataCad_nfe_J As JoinCondition = Nothing
        Private _Status_nfe_J As JoinCondition = Nothing
        
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        
        ''' <summary>
        ''' Each property returns the existing condition for its column, or creates one with the
        ''' Equal operand and adds it to the JoinParameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Identificador_nfe")) Then
                        Return Me._clause.JoinConditions("Identificador_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Identificador_nfe, _
                                          Parameters.Identificador_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("TipoArquivo_nfe")) Then
                        Return Me._clause.JoinConditions("TipoArquivo_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.TipoArquivo_nfe, _
                                          Parameters.TipoArquivo_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property Chave_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Chave_nfe")) Then
                        Return Me._clause.JoinConditions("Chave_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Chave_nfe, _
                                          Parameters.Chave_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("ArquivoXML_nfe")) Then
                        Return Me._clause.JoinConditions("ArquivoXML_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.ArquivoXML_nfe, _
                                          Parameters.ArquivoXML_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_nfe")) Then
                        Return Me._clause.JoinConditions("DataCad_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataCad_nfe, _
                                          Parameters.DataCad_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property Status_nfe As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Status_nfe")) Then
                        Return Me._clause.JoinConditions("Status_nfe")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Status_nfe, _
                                          Parameters.Status_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntArquivosXML")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

    End Class
    ''' <summary>
    ''' Keyed by joined alias; the base list holds the JoinParameter objects.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
    
        ''' <summary>
        ''' Wraps the stored JoinParameter in a new JoinClause on every call and returns Nothing for
        ''' an unknown alias, so callers must check for Nothing before using the result.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


#End Region	

    ''' <summary>
    ''' Common check run by AddNew, Insert and Alter before any data is written; it currently runs
    ''' only the required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo)

        Try

            ValidaDadosNotNull(objNotasFiscaisEntArquivosXMLInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    Private Sub ValidaDELETE(ByVal Identificador_nfe As Int32)

    End Sub

    ''' <summary>
    ''' Gathers every missing required field before throwing, so the exception names all of them at
    ''' once instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo)
        Dim sValida As String = ""
        Try

                ' Only Nothing fails here; an empty string passes this check.
                If objNotasFiscaisEntArquivosXMLInfo.Chave_nfe Is Nothing Then
                    sValida &= "Chave_nfe,"
                End If

                ' A time-only date literal has the date part 1/1/0001, so this matches a DateTime
                ' left at its default value, which counts as not filled in.
                If objNotasFiscaisEntArquivosXMLInfo.DataCad_nfe = #12:00:00 AM# Then
                    sValida &= "DataCad_nfe,"
                End If


                ' With both fields missing, the list passed to the exception is
                ' "Chave_nfe,DataCad_nfe," including the trailing comma.
                If sValida <> "" Then
                    Throw New ExceptionValoresInvalidos("", sValida)
                End If


        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Adds a row or overwrites one in the in-memory recordset without touching the database. The
    ''' key is not copied, since it comes from the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo)

        Try
            ValidaDados(objNotasFiscaisEntArquivosXMLInfo)

        ' With an empty recordset a new row is always added; otherwise FindByPrimaryKey runs
        ' first, and a new row is added only when the view ends at EOF, so a found row has its
        ' fields overwritten in place.
        if RowCount <> 0 then
            FindByPrimaryKey(objNotasFiscaisEntArquivosXMLInfo)
        
If Me.DefaultView.EOF Then
	MyBase.AddNew()
End If
	
Else
MyBase.AddNew()
End If

            ' The values are written to whichever row is current after the branch above, either
            ' the new row or the row that was found.
            Me.TipoArquivo_nfe = objNotasFiscaisEntArquivosXMLInfo.TipoArquivo_nfe
            Me.Chave_nfe = objNotasFiscaisEntArquivosXMLInfo.Chave_nfe
            Me.ArquivoXML_nfe = objNotasFiscaisEntArquivosXMLInfo.ArquivoXML_nfe
            Me.DataCad_nfe = objNotasFiscaisEntArquivosXMLInfo.DataCad_nfe
            Me.Status_nfe = objNotasFiscaisEntArquivosXMLInfo.Status_nfe
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base insert and returns the Identificador_nfe the info
    ''' holds afterwards.
    ''' </summary>
    Public Function Insert(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo) As Int32

        Try

            ValidaDados(objNotasFiscaisEntArquivosXMLInfo)

            MyBase.Insert(CType(objNotasFiscaisEntArquivosXMLInfo, Info))

            ' The value is read from the info after MyBase.Insert, so it reflects the generated
            ' key only if the base insert writes the output parameter back into the info.
            Return objNotasFiscaisEntArquivosXMLInfo.Identificador_nfe

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Validates the whole info before the base update, so an update with Chave_nfe = Nothing or an
    ''' unset DataCad_nfe throws before any command runs.
    ''' </summary>
    Public Sub Alter(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo)

        Try

            ValidaDados(objNotasFiscaisEntArquivosXMLInfo)

            MyBase.Alter(CType(objNotasFiscaisEntArquivosXMLInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info with only the key set, leaving the other fields at their defaults, and
    ''' delegates to the info overload.
    ''' </summary>
    Public Sub Delete(ByVal Identificador_nfe As Int32)

        Try

            ValidaDELETE(Identificador_nfe)

            Dim entity As NotasFiscaisEntArquivosXMLInfo = New NotasFiscaisEntArquivosXMLInfo
            entity.Identificador_nfe = Identificador_nfe

            Me.Delete(entity)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database and then removes the same row from the in-memory recordset.
    ''' </summary>
    Public Sub Delete(ByVal objNotasFiscaisEntArquivosXMLInfo As NotasFiscaisEntArquivosXMLInfo)

        Dim objNF As NotasFiscaisEntArquivosXML = New NotasFiscaisEntArquivosXML

        Try
            ValidaDELETE(objNotasFiscaisEntArquivosXMLInfo.Identificador_nfe)

            ' The database delete runs first; the in-memory cleanup below only follows if it does
            ' not throw.
            MyBase.Delete(CType(objNotasFiscaisEntArquivosXMLInfo, Info))

            ' With no loaded rows there is nothing to remove, and exiting here also skips the
            ' store and restore pair below.
            If Me.RowCount = 0 Then Exit Sub

            ' Position and filter are saved before FindByPrimaryKey moves the cursor, so the
            ' caller's place can be restored afterwards.
            Me.ArmazenarPosicaoEFiltro()

            Dim key As NotasFiscaisEntArquivosXMLInfo = New NotasFiscaisEntArquivosXMLInfo
            key.Identificador_nfe = objNotasFiscaisEntArquivosXMLInfo.Identificador_nfe

            ' The search key carries only Identificador_nfe, so the row is matched by identity
            ' alone.
            Me.FindByPrimaryKey(CType(key, Info))

            ' The row is removed from the view and its change accepted only when the search found
            ' it; a key that was never loaded leaves the recordset untouched.
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(1)
                Me.AcceptChanges(1)
            End If

            ' Runs on both the found and not-found paths, so the earlier store is always matched
            ' by a restore.
            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Public Function GetInfoData() As NotasFiscaisEntArquivosXMLInfo

        Dim info As NotasFiscaisEntArquivosXMLInfo = New NotasFiscaisEntArquivosXMLInfo

        ' Fields are copied only when there is a current row, that is, when the recordset is
        ' at neither EOF nor BOF. With no current row the returned info holds default
        ' values, never Nothing.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then


                ' The key is copied too, unlike AddNew, so the returned info can be passed
                ' straight to Alter or Delete.
                info.Identificador_nfe = Me.Identificador_nfe


                info.TipoArquivo_nfe = Me.TipoArquivo_nfe


                info.Chave_nfe = Me.Chave_nfe


                info.ArquivoXML_nfe = Me.ArquivoXML_nfe


                info.DataCad_nfe = Me.DataCad_nfe


                info.Status_nfe = Me.Status_nfe

        End If

        Return info
    
    End Function

#Region "Class Property Declarations"

    ''' <summary>
    ''' Builds the ADO parameter for each column. Each "@" name doubles as the column name once the
    ''' "@" is removed, which GetInsertCommand and AddJoinCondition rely on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls the factory again, so commands receive the result of a separate call
        ''' rather than a field stored here.
        ''' </summary>
        Public Shared ReadOnly Property Identificador_nfe() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@Identificador_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoArquivo_nfe() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@TipoArquivo_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Chave_nfe() As UAUADODB.Parameter
            Get
                ' The size of 50 matches the VarChar column width, so Chave_nfe values are sized
                ' for at most 50 characters.
                Return CriaADODBAParameter("@Chave_nfe", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property ArquivoXML_nfe() As UAUADODB.Parameter
            Get
                ' Integer.MaxValue is used as the size for the variable-length binary XML column.
                Return CriaADODBAParameter("@ArquivoXML_nfe", System.Data.SqlDbType.VarBinary, Integer.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_nfe() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@DataCad_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_nfe() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@Status_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Marked ComClass so COM clients can read the column names as instance properties;
    ''' ColumnNamesCOM returns this class.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisEntArquivosXMLColumnNames
    
        Public ReadOnly Property Identificador_nfe() As String
            Get
                Return ColumnNames.Identificador_nfe
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_nfe() As String
            Get
                Return ColumnNames.TipoArquivo_nfe
            End Get
        End Property

        Public ReadOnly Property Chave_nfe() As String
            Get
                Return ColumnNames.Chave_nfe
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_nfe() As String
            Get
                Return ColumnNames.ArquivoXML_nfe
            End Get
        End Property

        Public ReadOnly Property DataCad_nfe() As String
            Get
                Return ColumnNames.DataCad_nfe
            End Get
        End Property

        Public ReadOnly Property Status_nfe() As String
            Get
                Return ColumnNames.Status_nfe
            End Get
        End Property
    
    End Class

    ''' <summary>
    ''' The single source of the column name strings used by the where, aggregate and join builders
    ''' and by GetField.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Identificador_nfe As String = "Identificador_nfe"
        Public Const TipoArquivo_nfe As String = "TipoArquivo_nfe"
        Public Const Chave_nfe As String = "Chave_nfe"
        Public Const ArquivoXML_nfe As String = "ArquivoXML_nfe"
        Public Const DataCad_nfe As String = "DataCad_nfe"
        Public Const Status_nfe As String = "Status_nfe"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, passed to GetField together with that column's name
    ''' whenever a typed property is read or written.
    ''' </summary>
    Private Class MyFields
        Public Property Identificador_nfe As UAUADODB.Field
        Public Property TipoArquivo_nfe As UAUADODB.Field
        Public Property Chave_nfe As UAUADODB.Field
        Public Property ArquivoXML_nfe As UAUADODB.Field
        Public Property DataCad_nfe As UAUADODB.Field
        Public Property Status_nfe As UAUADODB.Field
    End Class

#End Region

    ''' <summary>
    ''' The string-form properties map a NULL column to String.Empty and String.Empty back to NULL,
    ''' so an empty value and NULL cannot be told apart through them. ArquivoXML_nfe has no string
    ''' form.
    ''' </summary>
    Public Overridable Property s_Identificador_nfe() As String
        Get
            If IsColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Identificador_nfe) Then
               Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Identificador_nfe, ColumnNames.Identificador_nfe))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Identificador_nfe)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed Identificador_nfe property.
                Me.Identificador_nfe = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoArquivo_nfe() As String
        Get
            If IsColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.TipoArquivo_nfe) Then
               Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoArquivo_nfe, ColumnNames.TipoArquivo_nfe))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.TipoArquivo_nfe)
            Else
                Me.TipoArquivo_nfe = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Chave_nfe() As String
        Get
            If IsColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Chave_nfe) Then
               Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Chave_nfe, ColumnNames.Chave_nfe))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because the empty string maps to NULL, an empty Chave_nfe cannot be stored through
            ' this property; it becomes NULL, which ValidaDadosNotNull then rejects if the value
            ' is loaded into an info.
            If Value = String.Empty Then
                SetColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Chave_nfe)
            Else
                Me.Chave_nfe = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_nfe() As String
        Get
            If IsColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.DataCad_nfe) Then
               Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_nfe, ColumnNames.DataCad_nfe))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.DataCad_nfe)
            Else
                ' Text is converted by SetDateTimeAsString before being stored through the typed
                ' DataCad_nfe property.
                Me.DataCad_nfe = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_nfe() As String
        Get
            If IsColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Status_nfe) Then
               Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Status_nfe, ColumnNames.Status_nfe))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull(Talledex.UAU.Repositorio._NotasFiscaisEntArquivosXML.ColumnNames.Status_nfe)
            Else
                Me.Status_nfe = SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The typed properties read and write the current row; GetInteger and SetInteger do the
    ''' conversion between the Field and Int32.
    ''' </summary>
    Public Overridable Property Identificador_nfe As System.Int32
        Get
            Return GetInteger(GetField(Me.fields.Identificador_nfe, ColumnNames.Identificador_nfe))
        End Get
        Set
            Me.SetInteger(GetField(Me.fields.Identificador_nfe, ColumnNames.Identificador_nfe), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, the same range as the TinyInt parameter for this column.
    ''' </summary>
    Public Overridable Property TipoArquivo_nfe As System.Byte
        Get
            Return GetByte(GetField(Me.fields.TipoArquivo_nfe, ColumnNames.TipoArquivo_nfe))
        End Get
        Set
            Me.SetByte(GetField(Me.fields.TipoArquivo_nfe, ColumnNames.TipoArquivo_nfe), Value)
        End Set
    End Property

    Public Overridable Property Chave_nfe As System.String
        Get
            Return GetString(GetField(Me.fields.Chave_nfe, ColumnNames.Chave_nfe))
        End Get
        Set
            Me.SetString(GetField(Me.fields.Chave_nfe, ColumnNames.Chave_nfe), Value)
        End Set
    End Property

    ''' <summary>
    ''' The XML file is stored as raw bytes, matching the VarBinary parameter, so any text encoding
    ''' is the caller's concern.
    ''' </summary>
    Public Overridable Property ArquivoXML_nfe As System.Byte()
        Get
            Return GetByteArray(GetField(Me.fields.ArquivoXML_nfe, ColumnNames.ArquivoXML_nfe))
        End Get
        Set
            Me.SetByteArray(GetField(Me.fields.ArquivoXML_nfe, ColumnNames.ArquivoXML_nfe), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime left at its default value here is what ValidaDadosNotNull reports as missing.
    ''' </summary>
    Public Overridable Property DataCad_nfe As System.DateTime
        Get
            Return GetDateTime(GetField(Me.fields.DataCad_nfe, ColumnNames.DataCad_nfe))
        End Get
        Set
            Me.SetDateTime(GetField(Me.fields.DataCad_nfe, ColumnNames.DataCad_nfe), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte like TipoArquivo_nfe, matching its TinyInt parameter.
    ''' </summary>
    Public Overridable Property Status_nfe As System.Byte
        Get
            Return GetByte(GetField(Me.fields.Status_nfe, ColumnNames.Status_nfe))
        End Get
        Set
            Me.SetByte(GetField(Me.fields.Status_nfe, ColumnNames.Status_nfe), Value)
        End Set
    End Property



    ''' <summary>
    ''' Each entity instance owns its own MyFields, so Field slots are never shared between
    ''' entities.
    ''' </summary>
    Private fields As MyFields = New MyFields

End Class
