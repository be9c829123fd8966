' Maps one database table, named in the constructor, to a row-set entity: typed and string
' properties read and write its eight columns on the current row, and the Get*Command overrides
' build the parameterized insert, update and delete SQL the base class runs. The Info-object
' methods (AddNew, Insert, Alter, Delete, GetInfoData) move a whole row between this entity and an
' OcorrenciaLoteEventoREINFInfo, and all but Delete run the same not-null validation first. The
' nested Where, Aggregate and Join clause classes register conditions on the shared Me.Query
' object; their cached properties add a condition once, while each TearOff read adds another. The
' Parameters class is the single source of parameter names, SQL types and sizes, so the column
' list, the INSERT text and the key lookups all follow its names.
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Must be subclassed; callers use a concrete OcorrenciaLoteEventoREINF, which Delete also
''' instantiates. The base SqlClientEntity supplies the recordset, cursor, Query and the
''' Load/Find/Insert/Alter/Delete machinery this class feeds.
''' </summary>
Public MustInherit Class _OcorrenciaLoteEventoREINF
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name spliced into every SQL string built here and the source name
    ''' given to each where condition, so it has to be set before any load or command is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "OcorrenciaLoteEventoREINF"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters; the dictionary is passed as Nothing. Unlike
    ''' the other statements in this class, the table name is not wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim dicParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_oloevtr As Integer) As Boolean
        Dim dicParametros As New ListDictionary()
        Dim strWhere As String = ""
        dicParametros.Add(Parameters.Num_oloevtr, Num_oloevtr)
        ' The declaration text is built from the same dictionary later passed to LoadFromSql, so
        ' the names it declares match the values bound at execution.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
        ' strWhere is still empty here, so this line only ends the text with the WHERE keyword;
        ' the key predicate is appended two lines later when the strings are joined for
        ' LoadFromSql.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The predicate comes from the base class, which builds it from the names that
        ' GetPrimaryKeyFields returns, so it covers only Num_oloevtr.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM; created on first call and then reused for the life of this entity.
    ''' </summary>
    Private agg As OcorrenciaLoteEventoREINFColumnNames

    ''' <summary>
    ''' Returns the COM-visible column-name object, creating it only on the first call, so repeated
    ''' callers all share one instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciaLoteEventoREINFColumnNames
        If agg Is Nothing Then
            agg = New OcorrenciaLoteEventoREINFColumnNames()
        End If
        Return agg
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query. Each column property is created on first
    ''' read and then cached, so reading Where.NumLote_oloevtr twice registers one condition;
    ''' reading TearOff.NumLote_oloevtr twice registers two.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off helper is itself created once per WhereClause, but its properties are not
        ''' cached; the caching lives only in the outer properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Every property read here creates a fresh WhereParameter with the Equal operand and adds
        ''' it to the entity's Query under QuerySource. This allows the same column to be filtered
        ''' more than once, for example for a range built from two conditions.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_oloevtr() As WhereParameter
                Get
                    ' The column name and parameter come from ColumnNames and Parameters, so the
                    ' filter uses the same "@Num_oloevtr" name that inserts and deletes use.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_oloevtr, Parameters.Num_oloevtr, WhereParameter.Operand.Equal)
                    ' Registration happens on read, before the caller sets a value, so the
                    ' returned object is already part of the query; the caller fills in its value
                    ' afterwards.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLote_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLote_oloevtr, Parameters.NumLote_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOcorrencia_oloevtr, Parameters.CodOcorrencia_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_oloevtr, Parameters.Descricao_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOcorrencia_oloevtr, Parameters.TipoOcorrencia_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Localizacao_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Localizacao_oloevtr, Parameters.Localizacao_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_oloevtr, Parameters.DataCad_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_oloevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_oloevtr, Parameters.UsrCad_oloevtr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	'TearOff's class

        ''' <summary>
        ''' The first read delegates to TearOff, which registers the condition; later reads return
        ''' the cached object without adding anything, until WhereClauseReset clears the cache. The
        ''' seven properties that follow work the same way for their columns.
        ''' </summary>
        Public ReadOnly Property Num_oloevtr() As WhereParameter 
            Get
                If _Num_oloevtr_W Is Nothing Then
                    _Num_oloevtr_W = TearOff.Num_oloevtr
                End If
                Return _Num_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property NumLote_oloevtr() As WhereParameter 
            Get
                If _NumLote_oloevtr_W Is Nothing Then
                    _NumLote_oloevtr_W = TearOff.NumLote_oloevtr
                End If
                Return _NumLote_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_oloevtr() As WhereParameter 
            Get
                If _CodOcorrencia_oloevtr_W Is Nothing Then
                    _CodOcorrencia_oloevtr_W = TearOff.CodOcorrencia_oloevtr
                End If
                Return _CodOcorrencia_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_oloevtr() As WhereParameter 
            Get
                If _Descricao_oloevtr_W Is Nothing Then
                    _Descricao_oloevtr_W = TearOff.Descricao_oloevtr
                End If
                Return _Descricao_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_oloevtr() As WhereParameter 
            Get
                If _TipoOcorrencia_oloevtr_W Is Nothing Then
                    _TipoOcorrencia_oloevtr_W = TearOff.TipoOcorrencia_oloevtr
                End If
                Return _TipoOcorrencia_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property Localizacao_oloevtr() As WhereParameter 
            Get
                If _Localizacao_oloevtr_W Is Nothing Then
                    _Localizacao_oloevtr_W = TearOff.Localizacao_oloevtr
                End If
                Return _Localizacao_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_oloevtr() As WhereParameter 
            Get
                If _DataCad_oloevtr_W Is Nothing Then
                    _DataCad_oloevtr_W = TearOff.DataCad_oloevtr
                End If
                Return _DataCad_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_oloevtr() As WhereParameter 
            Get
                If _UsrCad_oloevtr_W Is Nothing Then
                    _UsrCad_oloevtr_W = TearOff.UsrCad_oloevtr
                End If
                Return _UsrCad_oloevtr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been created through the
        ''' cached property since construction or the last reset.
        ''' </summary>
        Private _Num_oloevtr_W As WhereParameter = Nothing
        Private _NumLote_oloevtr_W As WhereParameter = Nothing
        Private _CodOcorrencia_oloevtr_W As WhereParameter = Nothing
        Private _Descricao_oloevtr_W As WhereParameter = Nothing
        Private _TipoOcorrencia_oloevtr_W As WhereParameter = Nothing
        Private _Localizacao_oloevtr_W As WhereParameter = Nothing
        Private _DataCad_oloevtr_W As WhereParameter = Nothing
        Private _UsrCad_oloevtr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the state together. If only the Query were flushed, the cached
        ''' properties would keep returning parameters no longer in the query. If only the cache
        ''' were cleared, the old conditions would stay in the query and new reads would add
        ''' duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_oloevtr_W = Nothing
        _NumLote_oloevtr_W = Nothing
        _CodOcorrencia_oloevtr_W = Nothing
        _Descricao_oloevtr_W = Nothing
        _TipoOcorrencia_oloevtr_W = Nothing
        _Localizacao_oloevtr_W = Nothing
        _DataCad_oloevtr_W = Nothing
        _UsrCad_oloevtr_W = Nothing
            ' Removes every where parameter on the Query, including those added through TearOff,
            ' which have no cache slot here.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. Cached properties add one AggregateParameter per
    ''' column, while TearOff reads add a new one on every access; no source name is passed when
    ''' registering.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause and reused; it holds no per-column state of its own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property builds an AggregateParameter from the column constant and the shared
        ''' parameter definition, and adds it to the Query at once, before the caller configures it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Repeated reads of this tear-off property add repeated aggregates on Num_oloevtr,
            ''' which is the way to request two different aggregates over the same column.
            ''' </summary>
            Public ReadOnly Property Num_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_oloevtr, Parameters.Num_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLote_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_oloevtr, Parameters.NumLote_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOcorrencia_oloevtr, Parameters.CodOcorrencia_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_oloevtr, Parameters.Descricao_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOcorrencia_oloevtr, Parameters.TipoOcorrencia_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Localizacao_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Localizacao_oloevtr, Parameters.Localizacao_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_oloevtr, Parameters.DataCad_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_oloevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_oloevtr, Parameters.UsrCad_oloevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class 
#End Region	'AggregateParameter TearOff's

        ''' <summary>
        ''' Cached form: the first read registers through TearOff and later reads return the same
        ''' object. The seven properties after it follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_oloevtr() As AggregateParameter 
            Get
                If _Num_oloevtr_W Is Nothing Then
                    _Num_oloevtr_W = TearOff.Num_oloevtr
                End If
                Return _Num_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property NumLote_oloevtr() As AggregateParameter 
            Get
                If _NumLote_oloevtr_W Is Nothing Then
                    _NumLote_oloevtr_W = TearOff.NumLote_oloevtr
                End If
                Return _NumLote_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_oloevtr() As AggregateParameter 
            Get
                If _CodOcorrencia_oloevtr_W Is Nothing Then
                    _CodOcorrencia_oloevtr_W = TearOff.CodOcorrencia_oloevtr
                End If
                Return _CodOcorrencia_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_oloevtr() As AggregateParameter 
            Get
                If _Descricao_oloevtr_W Is Nothing Then
                    _Descricao_oloevtr_W = TearOff.Descricao_oloevtr
                End If
                Return _Descricao_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_oloevtr() As AggregateParameter 
            Get
                If _TipoOcorrencia_oloevtr_W Is Nothing Then
                    _TipoOcorrencia_oloevtr_W = TearOff.TipoOcorrencia_oloevtr
                End If
                Return _TipoOcorrencia_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property Localizacao_oloevtr() As AggregateParameter 
            Get
                If _Localizacao_oloevtr_W Is Nothing Then
                    _Localizacao_oloevtr_W = TearOff.Localizacao_oloevtr
                End If
                Return _Localizacao_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_oloevtr() As AggregateParameter 
            Get
                If _DataCad_oloevtr_W Is Nothing Then
                    _DataCad_oloevtr_W = TearOff.DataCad_oloevtr
                End If
                Return _DataCad_oloevtr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_oloevtr() As AggregateParameter 
            Get
                If _UsrCad_oloevtr_W Is Nothing Then
                    _UsrCad_oloevtr_W = TearOff.UsrCad_oloevtr
                End If
                Return _UsrCad_oloevtr_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the aggregate properties, separate from the where-clause slots of the
        ''' same names in WhereClause.
        ''' </summary>
        Private _Num_oloevtr_W As AggregateParameter = Nothing
        Private _NumLote_oloevtr_W As AggregateParameter = Nothing
        Private _CodOcorrencia_oloevtr_W As AggregateParameter = Nothing
        Private _Descricao_oloevtr_W As AggregateParameter = Nothing
        Private _TipoOcorrencia_oloevtr_W As AggregateParameter = Nothing
        Private _Localizacao_oloevtr_W As AggregateParameter = Nothing
        Private _DataCad_oloevtr_W As AggregateParameter = Nothing
        Private _UsrCad_oloevtr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cached aggregates and the Query's aggregate list together, so that later
        ''' reads register fresh parameters rather than returning detached ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_oloevtr_W = Nothing
        _NumLote_oloevtr_W = Nothing
        _CodOcorrencia_oloevtr_W = Nothing
        _Descricao_oloevtr_W = Nothing
        _TipoOcorrencia_oloevtr_W = Nothing
        _Localizacao_oloevtr_W = Nothing
        _DataCad_oloevtr_W = Nothing
        _UsrCad_oloevtr_W = Nothing
            ' This also drops aggregates added through TearOff, which were never cached in the
            ' fields above.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region	'Aggregate Clause

#Region "Fields Struct"
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField on every get and set.
    ''' </summary>
    Private Class MyFields
        Public Property Num_oloevtr As Field
        Public Property NumLote_oloevtr As Field
        Public Property CodOcorrencia_oloevtr As Field
        Public Property Descricao_oloevtr As Field
        Public Property TipoOcorrencia_oloevtr As Field
        Public Property Localizacao_oloevtr As Field
        Public Property DataCad_oloevtr As Field
        Public Property UsrCad_oloevtr As Field
    End Class
#End Region	'Fields Struct

    ''' <summary>
    ''' Created with the entity; the two clause fields below start as Nothing and are built on
    ''' demand.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause Properties"
    ''' <summary>
    ''' Returns one WhereClause per entity, created on first access, so its cached conditions
    ''' persist across calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region	'Where Clause Properties

#Region "Aggregate Clause Properties"
    ''' <summary>
    ''' Returns one AggregateClause per entity, created on first access and reused.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region	'Aggregate Clause Properties

    ''' <summary>
    ''' Builds "INSERT INTO [table] (cols) VALUES (?,...) SELECT ? = SCOPE_IDENTITY()" with
    ''' positional placeholders. Each placeholder binds to parameters in append order, so the
    ''' sequence in CreateParameters decides which value lands in which column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New Command
        Dim columns As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Appends all eight parameters, with the identity key last, which is what lets the final
        ' "?" below bind to it.
        Me.CreateParameters(cmd)

        ' The key is left out of the column list because the database assigns it. With the seven
        ' other columns the result is "[NumLote_oloevtr],...,[UsrCad_oloevtr]," and
        ' "?,?,?,?,?,?,?," before trimming.
        For Each parameter As Parameter In cmd.Parameters
            If parameter.Name <> Parameters.Num_oloevtr.Name Then
                columns.Append("[")
                columns.Append(parameter.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        ' The one remaining placeholder stands for @Num_oloevtr, which CreateParameters appended
        ' last.
        Dim SelectParams as String = "?"
        ' Marking the key as output is what carries the SCOPE_IDENTITY value back out of the
        ' command. The lookup by name only works because CreateParameters has already added a
        ' parameter with that name.
        cmd.Parameters(Parameters.Num_oloevtr.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each builder. The builders are
        ' never empty, since CreateParameters always adds seven non-key parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            columns.ToString(0, columns.Length - 1), _
            values.ToString(0, values.Length - 1), _
            SelectParams)

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eight parameters as insert, in the same order, and lets the base GetSQLUpdate
    ''' build the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key and deletes by the predicate from GetWherePrimaryKey, so exactly the row
    ''' matching Num_oloevtr is targeted.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Each read of Parameters.Num_oloevtr calls CriaADODBAParameter again; the key is appended
        ' before the declaration text is built from the command.
        cmd.Parameters.Append(Parameters.Num_oloevtr)

        ' The declaration text replaces CommandText here and the DELETE is appended after it, so
        ' this assignment must come first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            ' The table name is wrapped in brackets, and the predicate covers only the columns
            ' named by GetPrimaryKeyFields.
            .CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' The append order is significant for insert: the seven data columns come first and the
    ''' identity key comes last, matching the trailing "SELECT ? = SCOPE_IDENTITY()". Reordering
    ''' these calls would shift every positional binding.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumLote_oloevtr)
        cmd.Parameters.Append(Parameters.CodOcorrencia_oloevtr)
        cmd.Parameters.Append(Parameters.Descricao_oloevtr)
        cmd.Parameters.Append(Parameters.TipoOcorrencia_oloevtr)
        cmd.Parameters.Append(Parameters.Localizacao_oloevtr)
        cmd.Parameters.Append(Parameters.DataCad_oloevtr)
        cmd.Parameters.Append(Parameters.UsrCad_oloevtr)
        ' Must stay last; see the output binding in GetInsertCommand.
        cmd.Parameters.Append(Parameters.Num_oloevtr)
    End Sub

    ''' <summary>
    ''' The single key column. GetWherePrimaryKey and the FindByPrimaryKey calls in this class
    ''' depend on it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_oloevtr"}
    End Function

    ''' <summary>
    ''' The key is also the identity column, which is why the insert omits it from its column list
    ''' and reads it back as an output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_oloevtr"
    End Function

#Region "Functions for Read at a Row"

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so its cost grows with Index.
    ''' Index 0 or any negative value stays where Rewind leaves it. Index 3 calls MoveNext three
    ''' times. Any Index at or above RowCount calls it RowCount - 1 times, e.g. 5 rows and Index
    ''' 9 give the same four moves as Index 5.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty row set RowCount is 0, so any Index of 0 or more takes this branch; the
        ' loop runs from 0 to -2 and never executes, leaving only the Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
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
#End Region

#Region "Methods Related to Joins"

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and handed to the Query once through SetJoins, so later join edits
    ''' go to the proxy the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Object.ReferenceEquals(Me._joins, Nothing) Then
                Me._joins = New JoinsProxy()
                ' Runs only on the first access; without it the joins built through the proxy
                ' would never reach the query.
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

''' <summary>
''' Currently the only validation is the not-null check; it runs before any row or database change
''' in AddNew, Insert and Alter.
''' </summary>
Private Sub ValidaDados(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo)
Try

Me.ValidaDadosNotNull(objOcorrenciaLoteEventoREINFInfo)

Catch ex As Exception
Throw
End Try
End Sub


Private Sub ValidaDELETE(Num_oloevtr As Integer)
End Sub

''' <summary>
''' Gathers every missing required column before throwing, so a single exception names them all. For
''' example, null Descricao and UsrCad give "Descricao_oloevtr,UsrCad_oloevtr,", trailing comma
''' included. NumLote, TipoOcorrencia and Localizacao are not checked here.
''' </summary>
Private Sub ValidaDadosNotNull(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo)

    Dim strNomeColunaTmp As String = ""

    Try
  ' String columns count as missing only when they are Nothing; an empty string passes this check.
  If objOcorrenciaLoteEventoREINFInfo.CodOcorrencia_oloevtr Is Nothing Then
   strNomeColunaTmp &= "CodOcorrencia_oloevtr,"
  End If
  If objOcorrenciaLoteEventoREINFInfo.Descricao_oloevtr Is Nothing Then
   strNomeColunaTmp &= "Descricao_oloevtr,"
  End If
  ' DataCad is a Date value type and cannot be Nothing, so a value equal to the midnight constant
  ' is treated as unset instead.
  If objOcorrenciaLoteEventoREINFInfo.DataCad_oloevtr = CDate("#12:00:00 AM#") Then
   strNomeColunaTmp &= "DataCad_oloevtr,"
  End If
  If objOcorrenciaLoteEventoREINFInfo.UsrCad_oloevtr Is Nothing Then
   strNomeColunaTmp &= "UsrCad_oloevtr,"
  End If
        ' Throws only if at least one name was collected; the first constructor argument is passed
        ' as an empty string.
        If strNomeColunaTmp <> "" Then
            Throw New ExceptionValoresInvalidos("", strNomeColunaTmp)
        End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack, so callers catch
            ' ExceptionValoresInvalidos as thrown above.
            Throw
        End Try

    End Sub

''' <summary>
''' Validates, then chooses the row to write. When rows are loaded it looks up the info's key and
''' overwrites the matching row if found, otherwise it appends a new row. It then copies every
''' column except the identity key.
''' </summary>
Public Overloads Sub AddNew(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo)
Try
Me.ValidaDados(objOcorrenciaLoteEventoREINFInfo)

' With no rows loaded there is nothing to search, so a new row is added directly.
If MyBase.RowCount <> 0 Then
	MyBase.FindByPrimaryKey(objOcorrenciaLoteEventoREINFInfo)
	' EOF after the search means no loaded row has the info's key. If a row is found, it stays
	' current and is overwritten below rather than duplicated.
	If Me.DefaultView.EOF Then
		MyBase.AddNew()
	End If
Else
	MyBase.AddNew()
End If

            ' Num_oloevtr is not copied; on a new row the identity is left for the database
            ' insert, and on a found row it already matches.
            Me.NumLote_oloevtr = objOcorrenciaLoteEventoREINFInfo.NumLote_oloevtr
            Me.CodOcorrencia_oloevtr = objOcorrenciaLoteEventoREINFInfo.CodOcorrencia_oloevtr
            Me.Descricao_oloevtr = objOcorrenciaLoteEventoREINFInfo.Descricao_oloevtr
            Me.TipoOcorrencia_oloevtr = objOcorrenciaLoteEventoREINFInfo.TipoOcorrencia_oloevtr
   ' Localizacao is the only nullable column copied here; a null in the info becomes a null column
   ' instead of being assigned through the string property.
   If objOcorrenciaLoteEventoREINFInfo.IsColumnNull(objOcorrenciaLoteEventoREINFInfo.ColumnNames.Localizacao_oloevtr) Then
    Me.SetColumnNull(objOcorrenciaLoteEventoREINFInfo.ColumnNames.Localizacao_oloevtr)
   Else
                Me.Localizacao_oloevtr = objOcorrenciaLoteEventoREINFInfo.Localizacao_oloevtr
            End If
            Me.DataCad_oloevtr = objOcorrenciaLoteEventoREINFInfo.DataCad_oloevtr
            Me.UsrCad_oloevtr = objOcorrenciaLoteEventoREINFInfo.UsrCad_oloevtr

Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Validates, then hands the info to the base Insert and returns the Num_oloevtr the info holds
''' once that call returns.
''' </summary>
Public Function Insert(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo) As Integer
Try
Me.ValidaDados(objOcorrenciaLoteEventoREINFInfo)
MyBase.Insert(objOcorrenciaLoteEventoREINFInfo)
' This reads the info object, not the entity's current row, so the result is whatever key value
' MyBase.Insert leaves on it.
Return objOcorrenciaLoteEventoREINFInfo.Num_oloevtr
Catch ex As Exception
Throw
End Try
End Function

''' <summary>
''' Validates the info before the base Alter runs, so an update with missing required columns throws
''' before reaching the base call.
''' </summary>
Public Sub Alter(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo)
Try
Me.ValidaDados(objOcorrenciaLoteEventoREINFInfo)
MyBase.Alter(objOcorrenciaLoteEventoREINFInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Convenience overload: it wraps the key in an otherwise empty info object and forwards it to the
''' info overload of Delete.
''' </summary>
Public Sub Delete(Num_oloevtr As Integer)
Try
Me.ValidaDELETE(Num_oloevtr)
' Only Num_oloevtr is set; the other fields keep the info's defaults, which is enough because
' deletion works by key.
Dim objOcorrenciaLoteEventoREINFInfo As New OcorrenciaLoteEventoREINFInfo()
objOcorrenciaLoteEventoREINFInfo.Num_oloevtr = Num_oloevtr
Me.Delete(objOcorrenciaLoteEventoREINFInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Deletes through the base class, then also removes the same key from the rows loaded in this
''' entity, so the in-memory set matches the table.
''' </summary>
Public Sub Delete(objOcorrenciaLoteEventoREINFInfo As OcorrenciaLoteEventoREINFInfo)
    Dim objOcorrenciaLoteEventoREINF = New OcorrenciaLoteEventoREINF()
    Try
        Me.ValidaDELETE(objOcorrenciaLoteEventoREINFInfo.Num_oloevtr)

   ' The base delete runs first; the local cleanup below happens only if it returns without
   ' throwing.
   MyBase.Delete(objOcorrenciaLoteEventoREINFInfo)
            ' With no rows loaded there is nothing local to remove, so the position and filter
            ' calls are skipped.
            If MyBase.RowCount <> 0 Then
    ' Paired with RestaurarPosicaoFiltro below; the key lookup and the row removal run between the
    ' two calls.
    MyBase.ArmazenarPosicaoEFiltro()
                Dim objOcorrenciaLoteEventoREINFInfoTmp As New OcorrenciaLoteEventoREINFInfo()
                objOcorrenciaLoteEventoREINFInfoTmp.Num_oloevtr = objOcorrenciaLoteEventoREINFInfo.Num_oloevtr
                MyBase.FindByPrimaryKey(objOcorrenciaLoteEventoREINFInfoTmp)
    If Not (Me.DefaultView.EOF) Then
	    ' Removes only the current row, which is the one FindByPrimaryKey positioned on.
	    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
	    ' Accepting the change for the current row applies the removal locally; the database side
	    ' was handled by MyBase.Delete above.
	    Me.AcceptChanges(AffectEnum.adAffectCurrent)
    End If
    ' Called whether or not the key was found, so the restore always follows the store when this
    ' block runs to completion.
    MyBase.RestaurarPosicaoFiltro()
   End If
Catch ex As Exception
Throw
End Try
End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, one column per property.
    ''' </summary>
    Public Function GetInfoData() As OcorrenciaLoteEventoREINFInfo
        Dim infoData As New OcorrenciaLoteEventoREINFInfo

        ' EOF or BOF means there is no current row. The info is then returned with no
        ' values copied.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            infoData.Num_oloevtr = Me.Num_oloevtr
            infoData.NumLote_oloevtr = Me.NumLote_oloevtr
            infoData.CodOcorrencia_oloevtr = Me.CodOcorrencia_oloevtr
            infoData.Descricao_oloevtr = Me.Descricao_oloevtr
            infoData.TipoOcorrencia_oloevtr = Me.TipoOcorrencia_oloevtr
            ' A null Localizacao is not copied, so the info keeps whatever value it was
            ' constructed with for that field.
            If Not Me.IsColumnNull(ColumnNames.Localizacao_oloevtr) Then
                infoData.Localizacao_oloevtr = Me.Localizacao_oloevtr
            End If
            infoData.DataCad_oloevtr = Me.DataCad_oloevtr
            infoData.UsrCad_oloevtr = Me.UsrCad_oloevtr
        End If

        Return infoData
    End Function


#End Region

#Region "Custom Properties"

    ''' <summary>
    ''' Central parameter definitions. Each property calls CriaADODBAParameter again on every read,
    ''' and its "@" name is what GetInsertCommand strips to form column names.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters
        
        ''' <summary>
        ''' Int, size 0; matches the Integer property and is the identity key.
        ''' </summary>
        Public Shared ReadOnly Property Num_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_oloevtr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLote_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLote_oloevtr", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodOcorrencia_oloevtr As Parameter
            Get
                ' VarChar parameters carry their maximum length: 6 here, 250 for Descricao and
                ' Localizacao, and 8 for UsrCad. Fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CodOcorrencia_oloevtr", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_oloevtr", System.Data.SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOcorrencia_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOcorrencia_oloevtr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Localizacao_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Localizacao_oloevtr", System.Data.SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_oloevtr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_oloevtr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_oloevtr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

End Class

#End Region	

#Region "COM Column Names"
    ''' <summary>
    ''' COM-facing copy of the column names. ColumnNames is marked not COM-visible and holds
    ''' constants, so these instance properties return the same strings to COM callers.
    ''' </summary>
    <ComClass()>
    Public Class OcorrenciaLoteEventoREINFColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_oloevtr() As String
            Get
                Return "Num_oloevtr"
            End Get
        End Property

        Public ReadOnly Property NumLote_oloevtr() As String
            Get
                Return "NumLote_oloevtr"
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_oloevtr() As String
            Get
                Return "CodOcorrencia_oloevtr"
            End Get
        End Property

        Public ReadOnly Property Descricao_oloevtr() As String
            Get
                Return "Descricao_oloevtr"
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_oloevtr() As String
            Get
                Return "TipoOcorrencia_oloevtr"
            End Get
        End Property

        Public ReadOnly Property Localizacao_oloevtr() As String
            Get
                Return "Localizacao_oloevtr"
            End Get
        End Property

        Public ReadOnly Property DataCad_oloevtr() As String
            Get
                Return "DataCad_oloevtr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_oloevtr() As String
            Get
                Return "UsrCad_oloevtr"
            End Get
        End Property

    End Class
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Compile-time column names used by the typed properties, the clauses and IsColumnNull; each
    ''' value equals its parameter name without the "@".
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames

        Public Const Num_oloevtr As String = "Num_oloevtr"
        Public Const NumLote_oloevtr As String = "NumLote_oloevtr"
        Public Const CodOcorrencia_oloevtr As String = "CodOcorrencia_oloevtr"
        Public Const Descricao_oloevtr As String = "Descricao_oloevtr"
        Public Const TipoOcorrencia_oloevtr As String = "TipoOcorrencia_oloevtr"
        Public Const Localizacao_oloevtr As String = "Localizacao_oloevtr"
        Public Const DataCad_oloevtr As String = "DataCad_oloevtr"
        Public Const UsrCad_oloevtr As String = "UsrCad_oloevtr"

    End Class
#End Region	

#Region "Properties Related to a ColumnName"
    ''' <summary>
    ''' Each typed property reads or writes the current row's column through GetField with this
    ''' column's Field slot and name. Its .NET type follows the parameter's SQL type: Int to
    ''' Integer, BigInt to Int64, TinyInt to Byte, DateTime to Date.
    ''' </summary>
    Public Overridable Property Num_oloevtr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_oloevtr, ColumnNames.Num_oloevtr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_oloevtr, ColumnNames.Num_oloevtr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 matches the BigInt parameter, so values beyond the Integer range survive the round
    ''' trip.
    ''' </summary>
    Public Overridable Property NumLote_oloevtr() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.NumLote_oloevtr, ColumnNames.NumLote_oloevtr))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.NumLote_oloevtr, ColumnNames.NumLote_oloevtr), Value)
        End Set
    End Property

    Public Overridable Property CodOcorrencia_oloevtr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodOcorrencia_oloevtr, ColumnNames.CodOcorrencia_oloevtr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodOcorrencia_oloevtr, ColumnNames.CodOcorrencia_oloevtr), Value)
        End Set
    End Property

    Public Overridable Property Descricao_oloevtr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_oloevtr, ColumnNames.Descricao_oloevtr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_oloevtr, ColumnNames.Descricao_oloevtr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, which limits the column to values from 0 to 255.
    ''' </summary>
    Public Overridable Property TipoOcorrencia_oloevtr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoOcorrencia_oloevtr, ColumnNames.TipoOcorrencia_oloevtr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoOcorrencia_oloevtr, ColumnNames.TipoOcorrencia_oloevtr), Value)
        End Set
    End Property

    Public Overridable Property Localizacao_oloevtr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Localizacao_oloevtr, ColumnNames.Localizacao_oloevtr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Localizacao_oloevtr, ColumnNames.Localizacao_oloevtr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date matches DateTime; ValidaDadosNotNull rejects the midnight constant for this column.
    ''' </summary>
    Public Overridable Property DataCad_oloevtr() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_oloevtr, ColumnNames.DataCad_oloevtr))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_oloevtr, ColumnNames.DataCad_oloevtr), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_oloevtr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_oloevtr, ColumnNames.UsrCad_oloevtr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_oloevtr, ColumnNames.UsrCad_oloevtr), Value)
        End Set
    End Property


#End Region  	

#Region "String Property Related to a ColumnName"

    ''' <summary>
    ''' The string views turn database null into String.Empty on read and String.Empty back into
    ''' null on write. An empty string therefore cannot be stored through the s_ properties; it
    ''' always becomes a null.
    ''' </summary>
    Public Overridable Property s_Num_oloevtr() As String
        Get
            ' IsColumnNull is checked first, so the conversion helper only runs on a non-null
            ' value.
            Return If(MyBase.IsColumnNull(ColumnNames.Num_oloevtr), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_oloevtr, ColumnNames.Num_oloevtr)))
        End Get
        Set(ByVal Value As String)
            ' In VB string comparison Nothing equals String.Empty, so assigning Nothing also sets
            ' the column to null. Any other text is parsed and assigned through the typed
            ' property.
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.Num_oloevtr)
            Else
                Me.Num_oloevtr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumLote_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.NumLote_oloevtr), String.Empty, MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumLote_oloevtr, ColumnNames.NumLote_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.NumLote_oloevtr)
            Else
                Me.NumLote_oloevtr = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodOcorrencia_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.CodOcorrencia_oloevtr), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodOcorrencia_oloevtr, ColumnNames.CodOcorrencia_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.CodOcorrencia_oloevtr)
            Else
                Me.CodOcorrencia_oloevtr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Descricao_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Descricao_oloevtr), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_oloevtr, ColumnNames.Descricao_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.Descricao_oloevtr)
            Else
                Me.Descricao_oloevtr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoOcorrencia_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.TipoOcorrencia_oloevtr), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoOcorrencia_oloevtr, ColumnNames.TipoOcorrencia_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.TipoOcorrencia_oloevtr)
            Else
                Me.TipoOcorrencia_oloevtr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Localizacao_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Localizacao_oloevtr), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Localizacao_oloevtr, ColumnNames.Localizacao_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.Localizacao_oloevtr)
            Else
                Me.Localizacao_oloevtr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCad_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.DataCad_oloevtr), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_oloevtr, ColumnNames.DataCad_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.DataCad_oloevtr)
            Else
                Me.DataCad_oloevtr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_oloevtr() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.UsrCad_oloevtr), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_oloevtr, ColumnNames.UsrCad_oloevtr)))
        End Get
        Set(ByVal Value As String)
            If(String.Empty = Value) Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_oloevtr)
            Else
                Me.UsrCad_oloevtr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region  		

#Region "Join Struct"

    ''' <summary>
    ''' Wraps one JoinParameter held by the Query. Cached properties add or reuse one condition per
    ''' column, and AddJoinCondition links a column of another joined table to this one.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Each property first looks the column name up in the JoinParameter's JoinConditions. It
        ''' returns an existing condition if one is there; otherwise it creates an equality
        ''' condition tagged with this table's name and adds it.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

    
            ''' <summary>
            ''' Because the dictionary is checked before creating anything, repeated reads, even
            ''' through new JoinClause wrappers, return the stored condition instead of stacking new
            ''' ones.
            ''' </summary>
            Public ReadOnly Property Num_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The lookup key is the literal column name, so this check only finds
                    ' conditions stored under that key.
                    If Me._clause.JoinConditions.ContainsKey("Num_oloevtr")
                        where = Me._clause.JoinConditions("Num_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.Num_oloevtr, Parameters.Num_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLote_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumLote_oloevtr")
                        where = Me._clause.JoinConditions("NumLote_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.NumLote_oloevtr, Parameters.NumLote_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodOcorrencia_oloevtr")
                        where = Me._clause.JoinConditions("CodOcorrencia_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.CodOcorrencia_oloevtr, Parameters.CodOcorrencia_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Descricao_oloevtr")
                        where = Me._clause.JoinConditions("Descricao_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_oloevtr, Parameters.Descricao_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoOcorrencia_oloevtr")
                        where = Me._clause.JoinConditions("TipoOcorrencia_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.TipoOcorrencia_oloevtr, Parameters.TipoOcorrencia_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Localizacao_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Localizacao_oloevtr")
                        where = Me._clause.JoinConditions("Localizacao_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.Localizacao_oloevtr, Parameters.Localizacao_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataCad_oloevtr")
                        where = Me._clause.JoinConditions("DataCad_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_oloevtr, Parameters.DataCad_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_oloevtr() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_oloevtr")
                        where = Me._clause.JoinConditions("UsrCad_oloevtr")
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_oloevtr, Parameters.UsrCad_oloevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaLoteEventoREINF")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Holds the JoinParameter this clause edits; every condition and result column below goes
        ''' to it.
        ''' </summary>
        Public Sub New (ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. It shares the same JoinParameter, not this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache on top of the dictionary lookup in TearOff. Since JoinsProxy.Item
        ''' returns a new JoinClause each time, this cache lasts only as long as one wrapper. The
        ''' other seven properties behave the same way.
        ''' </summary>
        Public ReadOnly Property Num_oloevtr() As JoinCondition 
            Get
                If _Num_oloevtr_J Is Nothing Then
                    _Num_oloevtr_J = TearOff.Num_oloevtr
                End If
                Return _Num_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property NumLote_oloevtr() As JoinCondition 
            Get
                If _NumLote_oloevtr_J Is Nothing Then
                    _NumLote_oloevtr_J = TearOff.NumLote_oloevtr
                End If
                Return _NumLote_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_oloevtr() As JoinCondition 
            Get
                If _CodOcorrencia_oloevtr_J Is Nothing Then
                    _CodOcorrencia_oloevtr_J = TearOff.CodOcorrencia_oloevtr
                End If
                Return _CodOcorrencia_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property Descricao_oloevtr() As JoinCondition 
            Get
                If _Descricao_oloevtr_J Is Nothing Then
                    _Descricao_oloevtr_J = TearOff.Descricao_oloevtr
                End If
                Return _Descricao_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_oloevtr() As JoinCondition 
            Get
                If _TipoOcorrencia_oloevtr_J Is Nothing Then
                    _TipoOcorrencia_oloevtr_J = TearOff.TipoOcorrencia_oloevtr
                End If
                Return _TipoOcorrencia_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property Localizacao_oloevtr() As JoinCondition 
            Get
                If _Localizacao_oloevtr_J Is Nothing Then
                    _Localizacao_oloevtr_J = TearOff.Localizacao_oloevtr
                End If
                Return _Localizacao_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_oloevtr() As JoinCondition 
            Get
                If _DataCad_oloevtr_J Is Nothing Then
                    _DataCad_oloevtr_J = TearOff.DataCad_oloevtr
                End If
                Return _DataCad_oloevtr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_oloevtr() As JoinCondition 
            Get
                If _UsrCad_oloevtr_J Is Nothing Then
                    _UsrCad_oloevtr_J = TearOff.UsrCad_oloevtr
                End If
                Return _UsrCad_oloevtr_J
            End Get
        End Property


        ''' <summary>
        ''' Adds a column of the joined table to the result set; the name is passed through to the
        ''' JoinParameter as is.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
             Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
             Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Per-wrapper caches for the join conditions; ClearJoinConditions resets them together
        ''' with the shared dictionary.
        ''' </summary>
        Private _Num_oloevtr_J As JoinCondition = Nothing
        Private _NumLote_oloevtr_J As JoinCondition = Nothing
        Private _CodOcorrencia_oloevtr_J As JoinCondition = Nothing
        Private _Descricao_oloevtr_J As JoinCondition = Nothing
        Private _TipoOcorrencia_oloevtr_J As JoinCondition = Nothing
        Private _Localizacao_oloevtr_J As JoinCondition = Nothing
        Private _DataCad_oloevtr_J As JoinCondition = Nothing
        Private _UsrCad_oloevtr_J As JoinCondition = Nothing
        

        ''' <summary>
        ''' Clears the shared dictionary and this wrapper's cache together, so cached properties
        ''' cannot return conditions that were removed from the JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
             Me._joinparameter.JoinConditions.Clear()
             Me._Num_oloevtr_J = Nothing
             Me._NumLote_oloevtr_J = Nothing
             Me._CodOcorrencia_oloevtr_J = Nothing
             Me._Descricao_oloevtr_J = Nothing
             Me._TipoOcorrencia_oloevtr_J = Nothing
             Me._Localizacao_oloevtr_J = Nothing
             Me._DataCad_oloevtr_J = Nothing
             Me._UsrCad_oloevtr_J = Nothing
        End Sub
        ''' <summary>
        ''' Links a column to this join and returns the existing condition when the same reference
        ''' was already added. The default operand is Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

Dim FromJoinedAlias As String
' Without a source clause the reference is the bare column name. For example, "@NumLote_oloevtr"
' becomes "NumLote_oloevtr", while with a joined alias L it becomes "[L].[NumLote_oloevtr]".
If FromJoinClause Is Nothing Then
	 FromJoinedAlias = ColumnParameter.Name.Replace("@", "")
Else
	 FromJoinedAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" &  ColumnParameter.Name.Replace("@", "") & "]" 
End If
            ' The built reference is also the dictionary key, so linking the same column from the
            ' same alias twice returns the first condition.
            If Me._joinparameter.JoinConditions.ContainsKey(FromJoinedAlias)
                Return Me._joinparameter.JoinConditions(FromJoinedAlias)
            Else
                Dim join As JoinCondition = New JoinCondition(FromJoinedAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
                Return join
            End If
        End Function
    
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Joins collection registered with the Query through the Joins property; its indexer returns
    ''' typed JoinClause wrappers over the base entries.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        Public Sub New ()
            MyBase.New
        End Sub
        ''' <summary>
        ''' Shadows the base indexer. An unknown alias returns Nothing, so callers must check for
        ''' Nothing before using the result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
            Get
                If Me.Contains(JoinedAlias)
                    ' Builds a new wrapper on every access; state lives in the underlying
                    ' JoinParameter, not in the wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
        
    End Class
#End Region	

End Class
