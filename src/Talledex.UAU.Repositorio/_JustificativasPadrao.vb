' Wraps the JustificativasPadrao table as an abstract entity on top of SqlClientEntity. It maps
' five columns to typed properties and to string properties that treat empty text as NULL, and it
' builds the text of the insert, update and delete commands that the base class runs. The nested
' Where, Aggregate and Join clause classes create their parameters lazily and register each one
' with the base Query object. Reading a column property is therefore what adds that condition to
' the next query, and the Reset methods must clear the cached objects and the Query lists
' together. The Info-based AddNew, Insert and Alter first validate the Info object and then
' delegate to the base class. Delete also removes the matching row from the locally loaded view so
' that it stays in step with the database.
Option Strict On
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Public MustInherit Class _JustificativasPadrao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, all starting as Nothing. Every property passes its slot
    ''' together with the column name to GetField, so all column access goes through this single
    ''' instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is read by LoadAll, LoadByPrimaryKey, the insert and delete command builders
        ' and every Where tear-off, so it has to be set here, before any of them can run.
        Me.QuerySource = "JustificativasPadrao"
    End Sub

    ''' <summary>
    ''' Only defers to the base class and leaves the new row blank; the Info overload further down
    ''' is the one that also copies values into the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters (Nothing) and a plain text command, so every row of the table is loaded
    ''' into this entity. The Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_jp As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' The dictionary key is a fresh Parameter object from the Parameters class, and the value
        ' is the key passed in. CriaDeclaracaoParametros then turns this dictionary into the
        ' declaration text that is placed in front of the SELECT.
        parameters.Add(_JustificativasPadrao.Parameters.Num_jp, Num_jp)
        Dim declaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point wherePrimaryKey is still empty, so the text ends in " WHERE ". The
        ' primary-key condition fetched on the next line is appended only inside the LoadFromSql
        ' call, and dropping that append would leave the WHERE with no condition.
        Dim sqlComParam As String = declaracaoParametros + "SELECT * FROM " + "[" + QuerySource + "]" + " WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlComParam + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Function ColumnNamesCOM() As JustificativasPadraoColumnNames

        ' A Static local in an instance method lives once per object, so each entity creates its
        ' names object on the first call and returns that same object on every later call.
        Static _colunas As JustificativasPadraoColumnNames

        If _colunas Is Nothing Then
            _colunas = New JustificativasPadraoColumnNames()
        End If

        Return _colunas

    End Function


#Region "Class Property Declarations"

    ''' <summary>
    ''' The typed accessors read and write the current row. Each one resolves its column through
    ''' GetField and converts the value with the matching Get or Set helper of the base class; the
    ''' s_ properties below are the forms that check for NULL.
    ''' </summary>
    Public Overridable Property Num_jp As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Num_jp, ColumnNames.Num_jp))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(fields.Num_jp, ColumnNames.Num_jp), value)
        End Set
    End Property

    Public Overridable Property Descricao_jp As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_jp, ColumnNames.Descricao_jp))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Descricao_jp, ColumnNames.Descricao_jp), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for this column in the Parameters class. Tipo_jp
    ''' follows the same mapping.
    ''' </summary>
    Public Overridable Property Anexo_jp As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexo_jp, ColumnNames.Anexo_jp))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Anexo_jp, ColumnNames.Anexo_jp), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean matches the Bit parameter declared for this column in the Parameters class.
    ''' </summary>
    Public Overridable Property AtivoInativo_jp As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.AtivoInativo_jp, ColumnNames.AtivoInativo_jp))
        End Get
        Set(value As Boolean)
            Me.SetBoolean(Me.GetField(fields.AtivoInativo_jp, ColumnNames.AtivoInativo_jp), value)
        End Set
    End Property

    Public Overridable Property Tipo_jp As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Tipo_jp, ColumnNames.Tipo_jp))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Tipo_jp, ColumnNames.Tipo_jp), value)
        End Set
    End Property


    ''' <summary>
    ''' The empty string stands for NULL in both directions: a NULL column reads as "", and
    ''' assigning "" calls SetColumnNull instead of converting. In VB the = comparison also treats
    ''' Nothing as equal to "", so assigning Nothing makes the column NULL as well. For example,
    ''' "42" is converted by SetIntegerAsString and written through the Num_jp setter, so it passes
    ''' through the same typed path as a direct assignment.
    ''' </summary>
    Public Overridable Property s_Num_jp As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_jp) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Num_jp, ColumnNames.Num_jp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_jp)
            Else
                Num_jp = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because "" is turned into NULL, this property can never store an empty description; only the
    ''' typed Descricao_jp setter can write text without that check.
    ''' </summary>
    Public Overridable Property s_Descricao_jp As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_jp) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Descricao_jp, ColumnNames.Descricao_jp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_jp)
            Else
                Descricao_jp = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Any non-empty text is converted by SetByteAsString and then stored through the typed
    ''' Anexo_jp setter.
    ''' </summary>
    Public Overridable Property s_Anexo_jp As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexo_jp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexo_jp, ColumnNames.Anexo_jp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexo_jp)
            Else
                Anexo_jp = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Non-empty text goes through SetBooleanAsString, so the spellings accepted are whatever that
    ''' base helper parses.
    ''' </summary>
    Public Overridable Property s_AtivoInativo_jp As String
        Get
            If Me.IsColumnNull(ColumnNames.AtivoInativo_jp) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.AtivoInativo_jp, ColumnNames.AtivoInativo_jp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtivoInativo_jp)
            Else
                AtivoInativo_jp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Tipo_jp uses the same Byte conversion as Anexo_jp: "" makes the column NULL, and any other
    ''' text is converted by SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Tipo_jp As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_jp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Tipo_jp, ColumnNames.Tipo_jp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_jp)
            Else
                Tipo_jp = Me.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property keeps returning the same
    ''' WhereParameter until WhereClauseReset runs, so assigning a value twice edits one filter
    ''' instead of adding a second one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created on first access and then reused for the life of this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each read here creates a new WhereParameter
        ''' with the Equal operand and registers it at once. Reading Num_jp twice therefore adds two
        ''' conditions on the same column, which is how one column can be filtered more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_jp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_jp, Parameters.Num_jp, WhereParameter.Operand.Equal)
                    ' The condition is registered together with QuerySource, so it is tied to this
                    ' entity's table name within the Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_jp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_jp, Parameters.Descricao_jp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_jp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_jp, Parameters.Anexo_jp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInativo_jp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtivoInativo_jp, Parameters.AtivoInativo_jp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_jp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_jp, Parameters.Tipo_jp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff, which registers the parameter with Query. Later
        ''' reads return the cached object without registering it again.
        ''' </summary>
        Public ReadOnly Property Num_jp() As WhereParameter
            Get
                If _Num_jp_W Is Nothing Then
                    _Num_jp_W = TearOff.Num_jp
                End If
                Return _Num_jp_W
            End Get
        End Property

        Public ReadOnly Property Descricao_jp() As WhereParameter
            Get
                If _Descricao_jp_W Is Nothing Then
                    _Descricao_jp_W = TearOff.Descricao_jp
                End If
                Return _Descricao_jp_W
            End Get
        End Property

        Public ReadOnly Property Anexo_jp() As WhereParameter
            Get
                If _Anexo_jp_W Is Nothing Then
                    _Anexo_jp_W = TearOff.Anexo_jp
                End If
                Return _Anexo_jp_W
            End Get
        End Property

        Public ReadOnly Property AtivoInativo_jp() As WhereParameter
            Get
                If _AtivoInativo_jp_W Is Nothing Then
                    _AtivoInativo_jp_W = TearOff.AtivoInativo_jp
                End If
                Return _AtivoInativo_jp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_jp() As WhereParameter
            Get
                If _Tipo_jp_W Is Nothing Then
                    _Tipo_jp_W = TearOff.Tipo_jp
                End If
                Return _Tipo_jp_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. If only the cache were cleared, the old conditions would stay in
        ''' Query. If only Query were flushed, the next property read would return a cached
        ''' parameter that is no longer registered and so filters nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_jp_W = Nothing
            _Descricao_jp_W = Nothing
            _Anexo_jp_W = Nothing
            _AtivoInativo_jp_W = Nothing
            _Tipo_jp_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Each cache field stays Nothing until its property is first read, and it goes back to
        ''' Nothing in WhereClauseReset.
        ''' </summary>
        Private _Num_jp_W As WhereParameter = Nothing
        Private _Descricao_jp_W As WhereParameter = Nothing
        Private _Anexo_jp_W As WhereParameter = Nothing
        Private _AtivoInativo_jp_W As WhereParameter = Nothing
        Private _Tipo_jp_W As WhereParameter = Nothing

        ''' <summary>
        ''' This is the entity whose Query receives the conditions. The nested tear-off reaches it
        ''' through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Creates one WhereClause per entity, on first access, and hands it this entity so its
    ''' conditions go to this entity's Query.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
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
    ''' Uses the same lazy, cached pattern as WhereClause, but registers AggregateParameter objects
    ''' through AddAggregateParameter, which takes no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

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

        ''' <summary>
        ''' Each read creates and registers a new aggregate entry, so repeated reads add repeated
        ''' aggregates on the same column; the cached properties of AggregateClause avoid that.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_jp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_jp, Parameters.Num_jp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_jp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_jp, Parameters.Descricao_jp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_jp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_jp, Parameters.Anexo_jp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInativo_jp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtivoInativo_jp, Parameters.AtivoInativo_jp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_jp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_jp, Parameters.Tipo_jp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate through TearOff; later reads return the same
        ''' cached object without adding it again.
        ''' </summary>
        Public ReadOnly Property Num_jp() As AggregateParameter
            Get
                If _Num_jp_W Is Nothing Then
                    _Num_jp_W = TearOff.Num_jp
                End If
                Return _Num_jp_W
            End Get
        End Property

        Public ReadOnly Property Descricao_jp() As AggregateParameter
            Get
                If _Descricao_jp_W Is Nothing Then
                    _Descricao_jp_W = TearOff.Descricao_jp
                End If
                Return _Descricao_jp_W
            End Get
        End Property

        Public ReadOnly Property Anexo_jp() As AggregateParameter
            Get
                If _Anexo_jp_W Is Nothing Then
                    _Anexo_jp_W = TearOff.Anexo_jp
                End If
                Return _Anexo_jp_W
            End Get
        End Property

        Public ReadOnly Property AtivoInativo_jp() As AggregateParameter
            Get
                If _AtivoInativo_jp_W Is Nothing Then
                    _AtivoInativo_jp_W = TearOff.AtivoInativo_jp
                End If
                Return _AtivoInativo_jp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_jp() As AggregateParameter
            Get
                If _Tipo_jp_W Is Nothing Then
                    _Tipo_jp_W = TearOff.Tipo_jp
                End If
                Return _Tipo_jp_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregates and the Query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_jp_W = Nothing
            _Descricao_jp_W = Nothing
            _Anexo_jp_W = Nothing
            _AtivoInativo_jp_W = Nothing
            _Tipo_jp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_jp_W As AggregateParameter = Nothing
        Private _Descricao_jp_W As AggregateParameter = Nothing
        Private _Anexo_jp_W As AggregateParameter = Nothing
        Private _AtivoInativo_jp_W As AggregateParameter = Nothing
        Private _Tipo_jp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Creates one AggregateClause per entity, on first access.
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
    ''' Builds a positional ("?") INSERT that leaves out the identity column and reads the generated
    ''' key back through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim camposString As StringBuilder = New StringBuilder()
        Dim paranterosString As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' Every parameter except Num_jp adds one bracketed column and one "?", and each entry ends
        ' with a comma that is trimmed further down.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_jp.Name Then
                ' Stripping "@" turns the parameter name into the column name, for example
                ' "@Descricao_jp" becomes [Descricao_jp]. This only works because the names in
                ' Parameters are the ColumnNames values with "@" in front.
                camposString.Append("[") : camposString.Append(param.Name.Replace("@", "")) : camposString.Append("],")
                paranterosString.Append("?,")
            End If
        Next

        Dim param1 As Parameter = New UAUADODB.ParameterClass()
        ' The lookup is by name ("@Num_jp"): the fresh Parameter object from the Parameters class
        ' is created only to read its name, and the parameter already in cmd is the one that
        ' becomes the output.
        param1 = cmd.Parameters.Item(Parameters.Num_jp.Name)
        param1.Direction = ParameterDirectionEnum.adParamOutput


        ' Removing the last character drops the trailing comma, which needs at least one non-key
        ' parameter; CreateParameters supplies four. The resulting text is INSERT INTO
        ' [JustificativasPadrao] ([Descricao_jp],[Anexo_jp],[AtivoInativo_jp],[Tipo_jp]) VALUES
        ' (?,?,?,?)  SELECT ? = SCOPE_IDENTITY(). ADO binds "?" placeholders by position, and
        ' Num_jp is appended last, so it lands on the final placeholder and receives the new
        ' identity.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, camposString.ToString(0, camposString.Length - 1), paranterosString.ToString(0, paranterosString.Length - 1), "?"})

        Return cmd

    End Function



    ''' <summary>
    ''' All five parameters, in the order set by CreateParameters, are handed to GetSQLUpdate in the
    ''' base class, which produces the command text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because the DELETE needs nothing but the primary-key
    ''' condition that GetWherePrimaryKey supplies.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strbPrimaryKeys As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        'Só para criar a parte comum da declaração de parâmetros
        cmd.Parameters.Append(Parameters.Num_jp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Com isso tem-se a parte "DECLARE" da consulta com os parametros
        ' Agora tem que ter a parte SELECT dessa consulta, ou seja, o comando
        ' padrão CommandText.
        cmd.CommandText += "DELETE " + "FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order matters to GetInsertCommand: the four value columns come first and Num_jp is last,
    ''' so it matches the trailing output placeholder. Each call gets new Parameter objects, because
    ''' every property of Parameters creates one.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Descricao_jp)
        cmd.Parameters.Append(Parameters.Anexo_jp)
        cmd.Parameters.Append(Parameters.AtivoInativo_jp)
        cmd.Parameters.Append(Parameters.Tipo_jp)
        cmd.Parameters.Append(Parameters.Num_jp)

    End Sub

    ''' <summary>
    ''' The single key column. Its name must stay equal to ColumnNames.Num_jp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_jp"}
    End Function

    ''' <summary>
    ''' Num_jp is the identity column, which is why GetInsertCommand leaves it out of the column
    ''' list and reads it back with SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_jp"
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index
    ''' 0 or below stays on the first row. Index 2 makes two MoveNext calls and lands on the
    ''' third row. Index at or above RowCount moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Makes RowCount - 1 moves from the first row. With RowCount 5, i runs from 0 to 3, so
            ' there are four moves and the cursor ends on the fifth row. With RowCount 0 or 1 the
            ' loop body never runs.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' Index 3 gives i from 0 to 2: three moves, ending on the fourth row.
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub

#Region "JoinClause"


    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins, so the query and this
    ''' entity share the same join list from then on.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns a new JoinClause wrapper on each lookup, or Nothing for an alias not in the
        ''' list. The wrapper's cached _J fields are therefore lost between lookups, but conditions
        ''' are not duplicated, because the tear-off checks JoinConditions by column name first.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
    ''' Wraps one JoinParameter and exposes its conditions per column, using the same cached
    ''' tear-off pattern as the Where and Aggregate clauses.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the Where tear-off, this property first looks in the existing conditions
            ''' under the column name and reuses a match. A new Equal condition, tagged with the
            ''' table name "JustificativasPadrao", is created and added only when no match exists.
            ''' </summary>
            Public ReadOnly Property Num_jp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_jp) Then
                        where = _clause.JoinConditions(ColumnNames.Num_jp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_jp, Parameters.Num_jp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativasPadrao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_jp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_jp) Then
                        where = _clause.JoinConditions(ColumnNames.Descricao_jp)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_jp, Parameters.Descricao_jp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativasPadrao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_jp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexo_jp) Then
                        where = _clause.JoinConditions(ColumnNames.Anexo_jp)
                    Else
                        where = New JoinCondition(ColumnNames.Anexo_jp, Parameters.Anexo_jp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativasPadrao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInativo_jp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtivoInativo_jp) Then
                        where = _clause.JoinConditions(ColumnNames.AtivoInativo_jp)
                    Else
                        where = New JoinCondition(ColumnNames.AtivoInativo_jp, Parameters.AtivoInativo_jp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativasPadrao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_jp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_jp) Then
                        where = _clause.JoinConditions(ColumnNames.Tipo_jp)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_jp, Parameters.Tipo_jp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativasPadrao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Forwards the column name to the JoinParameter, which adds it to the result columns taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached properties together. Otherwise a cached
        ''' condition would be returned that the JoinParameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _Num_jp_J = Nothing
            _Descricao_jp_J = Nothing
            _Anexo_jp_J = Nothing
            _AtivoInativo_jp_J = Nothing
            _Tipo_jp_J = Nothing

        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            Dim jc As JoinCondition

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' [alias join cliente].[nome]
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Caches the condition from the tear-off in this wrapper, so repeated reads on the same
        ''' wrapper skip the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_jp() As JoinCondition
            Get
                If _Num_jp_J Is Nothing Then
                    _Num_jp_J = TearOff.Num_jp
                End If
                Return _Num_jp_J
            End Get
        End Property

        Public ReadOnly Property Descricao_jp() As JoinCondition
            Get
                If _Descricao_jp_J Is Nothing Then
                    _Descricao_jp_J = TearOff.Descricao_jp
                End If
                Return _Descricao_jp_J
            End Get
        End Property

        Public ReadOnly Property Anexo_jp() As JoinCondition
            Get
                If _Anexo_jp_J Is Nothing Then
                    _Anexo_jp_J = TearOff.Anexo_jp
                End If
                Return _Anexo_jp_J
            End Get
        End Property

        Public ReadOnly Property AtivoInativo_jp() As JoinCondition
            Get
                If _AtivoInativo_jp_J Is Nothing Then
                    _AtivoInativo_jp_J = TearOff.AtivoInativo_jp
                End If
                Return _AtivoInativo_jp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_jp() As JoinCondition
            Get
                If _Tipo_jp_J Is Nothing Then
                    _Tipo_jp_J = TearOff.Tipo_jp
                End If
                Return _Tipo_jp_J
            End Get
        End Property

        Private _Num_jp_J As JoinCondition = Nothing
        Private _Descricao_jp_J As JoinCondition = Nothing
        Private _Anexo_jp_J As JoinCondition = Nothing
        Private _AtivoInativo_jp_J As JoinCondition = Nothing
        Private _Tipo_jp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Maintains a instance of JoinClause
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

    ''' <summary>
    ''' Any exception from the not-null check propagates unchanged, since a bare Throw keeps the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo)

        Try
            ValidaDadosNotNull(objJustificativasPadraoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_jp As Integer)

    End Sub

    ''' <summary>
    ''' Only Descricao_jp is checked, and only for Nothing, so an empty string passes. When it is
    ''' Nothing, ExceptionValoresInvalidos is raised with "Descricao_jp," as the list of invalid
    ''' fields. A Nothing Info object fails earlier, with a NullReferenceException on the property
    ''' access.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo)

        Dim CamposInvalidos As String = ""

        Try

            If (objJustificativasPadraoInfo.Descricao_jp Is Nothing) Then CamposInvalidos = CamposInvalidos + "Descricao_jp,"
            If CamposInvalidos <> "" Then Throw New ExceptionValoresInvalidos("", CamposInvalidos)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#Region "AddNew"

    ''' <summary>
    ''' Cria um novo registro em branco e atribui valores as colunas do mesmo 
    ''' de acordo com o parâmetro fornecido através de um objeto do tipo Info.
    ''' </summary>
    ''' <param name="objJustificativasPadraoInfo">Objeto do tipo Info a ser inserido.</param>
    Public Overloads Sub AddNew(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo)

        Try
            ValidaDados(objJustificativasPadraoInfo)
            ' When rows are loaded, the Info's key is looked up first. If a matching row is found,
            ' it becomes current and is overwritten below instead of a duplicate being added. If
            ' there is no match, or nothing is loaded, a blank row is added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objJustificativasPadraoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_jp is never copied from the Info object, so a new row leaves its key to the
            ' identity column. Anexo_jp is the only column whose NULL state is carried over
            ' explicitly.
            Descricao_jp = objJustificativasPadraoInfo.Descricao_jp
            If objJustificativasPadraoInfo.IsColumnNull(objJustificativasPadraoInfo.ColumnNames().Anexo_jp) Then
                MyBase.SetColumnNull(objJustificativasPadraoInfo.ColumnNames().Anexo_jp)
            Else
                Anexo_jp = objJustificativasPadraoInfo.Anexo_jp
            End If
            AtivoInativo_jp = objJustificativasPadraoInfo.AtivoInativo_jp
            Tipo_jp = objJustificativasPadraoInfo.Tipo_jp
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    '''	Insere um novo registro na tabela de objetos, com valores fornecidos através
    '''	de um objeto do tipo Info.
    '''	Retorna o valor da chave primária gerado automaticamente 
    ''' pelo SGBD de dados.
    ''' </summary>
    ''' <param name="objJustificativasPadraoInfo">Objeto do tipo Info a ser inserido.</param>
    Public Function Insert(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo) As Integer
        Try
            ValidaDados(objJustificativasPadraoInfo)
            ' The returned key is read from the Info object after the base Insert, so it is
            ' whatever Num_jp that call leaves in the Info.
            MyBase.Insert(objJustificativasPadraoInfo)
            Return objJustificativasPadraoInfo.Num_jp
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alter"

    ''' <summary>
    '''	Altera as informações de um registro na tabela de objetos, com valores 
    ''' fornecidos através de um objeto do tipo Info.
    ''' </summary>
    ''' <param name="objJustificativasPadraoInfo">Objeto do tipo Info com o
    ''' novo conteúdo do registro.</param>
    Public Sub Alter(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo)
        Try

            ' Validation runs first, so an Info object with a Nothing Descricao_jp never reaches
            ' the base Alter.
            ValidaDados(objJustificativasPadraoInfo)

            MyBase.Alter(objJustificativasPadraoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


#Region "Delete"

    ''' <summary>
    ''' Exclui um registro na tabela com base em valores fornecidos através 
    '''	das propriedades de um objeto do tipo Info.
    '''
    ''' Obs: deve ser fornecido o valor de cada coluna declarada como 
    ''' sendo chave primária, as demais são ignoradas.
    '''
    ''' Important: each column which is declared as being part of the 
    ''' primary key must have its value set.
    ''' </summary>
    ''' <param name="Num_jp">Chave primária.</param>
    Public Sub Delete(ByVal Num_jp As Integer)
        Try

            ValidaDELETE(Num_jp)

            ' Only the key is set; the other fields of the Info object keep their defaults, and
            ' the Info overload uses just the key.
            Dim objJustificativasPadraoInfo As JustificativasPadraoInfo = New JustificativasPadraoInfo()

            objJustificativasPadraoInfo.Num_jp = Num_jp
            Delete(objJustificativasPadraoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    '''	Exclui um registro na tabela com base em valores do parâmetro.
    '''
    ''' Obs: deve ser fornecido o valor de cada coluna declarada como 
    ''' sendo chave primária, as demais são ignoradas.
    '''
    ''' Important: each column which is declared as being part of the 
    ''' primary key must have its value set.
    ''' </summary>
    ''' <param name="objJustificativasPadraoInfo">Objeto do tipo Info a 
    ''' ser excluído.</param>
    Public Sub Delete(ByVal objJustificativasPadraoInfo As JustificativasPadraoInfo)

        Dim objJustificativasPadrao As JustificativasPadrao = New JustificativasPadrao

        Try

            ValidaDELETE(objJustificativasPadraoInfo.Num_jp)

            ' The database row is deleted by the base class before the local copy is touched.
            MyBase.Delete(objJustificativasPadraoInfo)

            ' This keeps the loaded rows in step with the database: the current position and
            ' filter are saved, the row with the same key is found, it is removed from the view
            ' and the change is accepted for that row only, and then the position and filter are
            ' restored. When nothing is loaded, this whole step is skipped.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objJustificativasPadraoInfoPrimariKey As JustificativasPadraoInfo = New JustificativasPadraoInfo
                objJustificativasPadraoInfoPrimariKey.Num_jp = objJustificativasPadraoInfo.Num_jp
                MyBase.FindByPrimaryKey(objJustificativasPadraoInfoPrimariKey)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Get/Set Info Data"

    ''' <summary>
    '''	Retorna a informação corrente da tabela como sendo um objeto do tipo Info.
    ''' </summary>
    ''' <example>Item = Tabela.GetInfoData()</example>
    ''' <returns>JustificativasPadraoInfo</returns>
    Public Function GetInfoData() As JustificativasPadraoInfo
        ' When the view is at BOF or EOF, the info comes back with default values and no
        ' row is read.
        Dim objJustificativasPadraoInfo As JustificativasPadraoInfo = New JustificativasPadraoInfo

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objJustificativasPadraoInfo.Num_jp = Num_jp
            objJustificativasPadraoInfo.Descricao_jp = Descricao_jp

            ' A NULL Anexo_jp is not copied, so the Info object keeps its default for that field.
            ' This mirrors the NULL check that AddNew makes in the other direction.
            If Not MyBase.IsColumnNull(ColumnNames.Anexo_jp) Then
                objJustificativasPadraoInfo.Anexo_jp = Anexo_jp
            End If
            objJustificativasPadraoInfo.AtivoInativo_jp = AtivoInativo_jp
            objJustificativasPadraoInfo.Tipo_jp = Tipo_jp
        End If

        Return objJustificativasPadraoInfo
    End Function

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' These constants are the keys used by GetField, IsColumnNull, SetColumnNull and the
    ''' join-condition lookups. They must match the Parameters names once "@" is removed, because
    ''' GetInsertCommand builds column names that way.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_jp As String = "Num_jp"
        Public Const Descricao_jp As String = "Descricao_jp"
        Public Const Anexo_jp As String = "Anexo_jp"
        Public Const AtivoInativo_jp As String = "AtivoInativo_jp"
        Public Const Tipo_jp As String = "Tipo_jp"
    End Class

#End Region

#Region "_JustificativasPadraoParameters"

    ''' <summary>
    ''' Each property builds a new Parameter on every read, so no two commands or dictionaries share
    ''' one instance. Only Descricao_jp declares a size (250 for VarChar); the fixed-size types pass
    ''' 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_jp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_jp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_jp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_jp", SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property Anexo_jp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_jp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtivoInativo_jp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtivoInativo_jp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_jp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_jp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' A plain holder with one Field per column, all starting as Nothing and used only through
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Num_jp
        ''' </summary>
        Public Property Num_jp() As UAUADODB.Field
            Get
                Return _Num_jp
            End Get
            Set(value As UAUADODB.Field)
                _Num_jp = value
            End Set
        End Property
        Private _Num_jp As UAUADODB.Field

        ''' <summary>
        ''' Descricao_jp
        ''' </summary>
        Public Property Descricao_jp() As UAUADODB.Field
            Get
                Return _Descricao_jp
            End Get
            Set(value As UAUADODB.Field)
                _Descricao_jp = value
            End Set
        End Property
        Private _Descricao_jp As UAUADODB.Field

        ''' <summary>
        ''' Anexo_jp
        ''' </summary>
        Public Property Anexo_jp() As UAUADODB.Field
            Get
                Return _Anexo_jp
            End Get
            Set(value As UAUADODB.Field)
                _Anexo_jp = value
            End Set
        End Property
        Private _Anexo_jp As UAUADODB.Field

        ''' <summary>
        ''' AtivoInativo_jp
        ''' </summary>
        Public Property AtivoInativo_jp() As UAUADODB.Field
            Get
                Return _AtivoInativo_jp
            End Get
            Set(value As UAUADODB.Field)
                _AtivoInativo_jp = value
            End Set
        End Property
        Private _AtivoInativo_jp As UAUADODB.Field

        ''' <summary>
        ''' Tipo_jp
        ''' </summary>
        Public Property Tipo_jp() As UAUADODB.Field
            Get
                Return _Tipo_jp
            End Get
            Set(value As UAUADODB.Field)
                _Tipo_jp = value
            End Set
        End Property
        Private _Tipo_jp As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Returns the same strings as the ColumnNames constants, but as instance properties of a
    ''' COM-exposed class that ColumnNamesCOM hands out. The literals appear in both classes, so
    ''' renaming a column means changing both.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class JustificativasPadraoColumnNames

        ''' <summary>
        ''' Num_jp
        ''' </summary>
        Public ReadOnly Property Num_jp() As String
            Get
                Return "Num_jp"
            End Get
        End Property

        ''' <summary>
        ''' Descricao_jp
        ''' </summary>
        Public ReadOnly Property Descricao_jp() As String
            Get
                Return "Descricao_jp"
            End Get
        End Property

        ''' <summary>
        ''' Anexo_jp
        ''' </summary>
        Public ReadOnly Property Anexo_jp() As String
            Get
                Return "Anexo_jp"
            End Get
        End Property

        ''' <summary>
        ''' AtivoInativo_jp
        ''' </summary>
        Public ReadOnly Property AtivoInativo_jp() As String
            Get
                Return "AtivoInativo_jp"
            End Get
        End Property

        ''' <summary>
        ''' Tipo_jp
        ''' </summary>
        Public ReadOnly Property Tipo_jp() As String
            Get
                Return "Tipo_jp"
            End Get
        End Property

    End Class
End Class
