' Maps the CobrancaPadraoOcorrencias table onto an ADO recordset-backed entity. Rows are loaded
' with SQL text built from the table name and a four-column key, and the current row's five
' columns are read and written through typed and string properties. Where, Aggregate and Joins
' each lazily create one helper per entity, and that helper records conditions in the base Query
' object, so reading one of its properties both builds and registers a condition. Insert, update
' and delete commands are built from a shared set of ADO parameters whose names, without the @,
' double as column names. The info-object operations validate first and then call the base class;
' Delete also removes the matching row from the loaded set while restoring the caller's cursor
' position and filter.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' Encapsulates the 'CobrancaPadraoOcorrencias' table
''' </summary>
Public MustInherit Class _CobrancaPadraoOcorrencias
    Inherits SqlClientEntity

#Region "Construtor e Carga"
    ''' <summary>
    ''' QuerySource must hold the table name before any load, command or condition is built, because
    ''' every SQL string and each where-parameter registration in this class reads it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CobrancaPadraoOcorrencias"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Reads every row of the table with no filter. The parameter dictionary is Nothing because the
    ''' text has no placeholders, and the Boolean result comes straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads rows matching all four key values. The SQL is built in three parts: the declaration
    ''' text that CriaDeclaracaoParametros produces from the dictionary, then SELECT * FROM [table]
    ''' WHERE, then the key predicate from GetWherePrimaryKey, which is appended in the return
    ''' statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_cpo As Int16, ByVal CodigoOcorrencia_cpo As String, ByVal TipoCobranca_cpo As Byte, ByVal Tipo_cpo As Boolean) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlAccess As String = ""
        parametros.Add(_CobrancaPadraoOcorrencias.Parameters.Banco_cpo, Banco_cpo)
        parametros.Add(_CobrancaPadraoOcorrencias.Parameters.TipoCobranca_cpo, TipoCobranca_cpo)
        parametros.Add(_CobrancaPadraoOcorrencias.Parameters.CodigoOcorrencia_cpo, CodigoOcorrencia_cpo)
        parametros.Add(_CobrancaPadraoOcorrencias.Parameters.Tipo_cpo, Tipo_cpo)

        Dim sql As String = CriaDeclaracaoParametros(parametros)

        ' sqlAccess is still empty at this point, so this line ends the text at WHERE. The
        ' predicate is fetched on the next line and concatenated inside the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlAccess
        sqlAccess = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlAccess, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached instance behind ColumnNamesCOM. It is created on the first request and reused
    ''' afterwards.
    ''' </summary>
    Private hw As CobrancaPadraoOcorrenciasColumnNames

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so COM callers get this instance instead; its
    ''' read-only properties return the same column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As CobrancaPadraoOcorrenciasColumnNames
        If hw Is Nothing Then
            hw = New CobrancaPadraoOcorrenciasColumnNames()
        End If
        Return hw
    End Function
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and its column name to GetField, then converts
    ''' with the matching Get or Set helper. Banco_cpo is Int16, which pairs with the SmallInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property Banco_cpo() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_cpo, ColumnNames.Banco_cpo))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Banco_cpo, ColumnNames.Banco_cpo), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with the TinyInt parameter, so the language itself rejects values outside 0 to
    ''' 255 here.
    ''' </summary>
    Public Overridable Property TipoCobranca_cpo() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_cpo, ColumnNames.TipoCobranca_cpo))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_cpo, ColumnNames.TipoCobranca_cpo), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column; its parameter is declared VarChar with size 5.
    ''' </summary>
    Public Overridable Property CodigoOcorrencia_cpo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoOcorrencia_cpo, ColumnNames.CodigoOcorrencia_cpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoOcorrencia_cpo, ColumnNames.CodigoOcorrencia_cpo), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean pairs with the Bit parameter.
    ''' </summary>
    Public Overridable Property Tipo_cpo() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Tipo_cpo, ColumnNames.Tipo_cpo))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Tipo_cpo, ColumnNames.Tipo_cpo), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the one non-key column, so it is absent from GetPrimaryKeyFields and from the delete
    ''' command. Its parameter is declared VarChar with size 150.
    ''' </summary>
    Public Overridable Property Descricao_cpo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_cpo, ColumnNames.Descricao_cpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_cpo, ColumnNames.Descricao_cpo), value)
        End Set
    End Property


    ''' <summary>
    ''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
    ''' writes null, so null survives a round trip through the string form. Any other text is
    ''' converted by the base SetXAsString helper and then stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Banco_cpo() As String
        Get
            If Me.IsColumnNull(ColumnNames.Banco_cpo) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_cpo, ColumnNames.Banco_cpo))
            End If
        End Get
        Set(value As String)
' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also sets the
' column to null.
If String.Empty = value Then
	Me.SetColumnNull(ColumnNames.Banco_cpo)
Else
	Me.Banco_cpo = MyBase.SetShortAsString(value)
End If
End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty mapping as s_Banco_cpo, converting through the Byte helpers.
    ''' </summary>
    Public Overridable Property s_TipoCobranca_cpo() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoCobranca_cpo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_cpo, ColumnNames.TipoCobranca_cpo))
            End If
        End Get
        Set(value As String)
If String.Empty = value Then
	Me.SetColumnNull(ColumnNames.TipoCobranca_cpo)
Else
	Me.TipoCobranca_cpo = MyBase.SetByteAsString(value)
End If
End Set
    End Property

    ''' <summary>
    ''' For a text column this means an empty string cannot be stored through this property, because
    ''' it is turned into null instead.
    ''' </summary>
    Public Overridable Property s_CodigoOcorrencia_cpo() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoOcorrencia_cpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoOcorrencia_cpo, ColumnNames.CodigoOcorrencia_cpo))
            End If
        End Get
        Set(value As String)
If String.Empty = value Then
	Me.SetColumnNull(ColumnNames.CodigoOcorrencia_cpo)
Else
	Me.CodigoOcorrencia_cpo = MyBase.SetStringAsString(value)
End If
End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty mapping, converting through the Boolean helpers.
    ''' </summary>
    Public Overridable Property s_Tipo_cpo() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cpo) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Tipo_cpo, ColumnNames.Tipo_cpo))
            End If
        End Get
        Set(value As String)
If String.Empty = value Then
	Me.SetColumnNull(ColumnNames.Tipo_cpo)
Else
	Me.Tipo_cpo = MyBase.SetBooleanAsString(value)
End If
End Set
    End Property

    Public Overridable Property s_Descricao_cpo() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_cpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cpo, ColumnNames.Descricao_cpo))
            End If
        End Get
        Set(value As String)
If String.Empty = value Then
	Me.SetColumnNull(ColumnNames.Descricao_cpo)
Else
	Me.Descricao_cpo = MyBase.SetStringAsString(value)
End If
End Set
    End Property

    ''' <summary>
    ''' Builds equality where-conditions for this entity's query. The cached properties register at
    ''' most one condition per column, while the TearOff properties register a new condition on
    ''' every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Its properties are the uncached path: every read builds and
        ''' registers a fresh WhereParameter.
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
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Banco_cpo() As WhereParameter
                Get
                    ' Each read adds another equality condition for the column to the entity's
                    ' query under its QuerySource, so reading this property twice yields two
                    ' conditions.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Banco_cpo, Parameters.Banco_cpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cpo() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_cpo, Parameters.TipoCobranca_cpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodigoOcorrencia_cpo() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodigoOcorrencia_cpo, Parameters.CodigoOcorrencia_cpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_cpo() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_cpo, Parameters.Tipo_cpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descricao_cpo() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_cpo, Parameters.Descricao_cpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached path. The first read registers a condition through TearOff, and later reads
        ''' return that same object, so a column gets one condition until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Banco_cpo() As WhereParameter
            Get
                If _Banco_cpo_W Is Nothing Then
                    _Banco_cpo_W = TearOff.Banco_cpo
                End If
                Return _Banco_cpo_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cpo() As WhereParameter
            Get
                If _TipoCobranca_cpo_W Is Nothing Then
                    _TipoCobranca_cpo_W = TearOff.TipoCobranca_cpo
                End If
                Return _TipoCobranca_cpo_W
            End Get
        End Property

        Public ReadOnly Property CodigoOcorrencia_cpo() As WhereParameter
            Get
                If _CodigoOcorrencia_cpo_W Is Nothing Then
                    _CodigoOcorrencia_cpo_W = TearOff.CodigoOcorrencia_cpo
                End If
                Return _CodigoOcorrencia_cpo_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cpo() As WhereParameter
            Get
                If _Tipo_cpo_W Is Nothing Then
                    _Tipo_cpo_W = TearOff.Tipo_cpo
                End If
                Return _Tipo_cpo_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cpo() As WhereParameter
            Get
                If _Descricao_cpo_W Is Nothing Then
                    _Descricao_cpo_W = TearOff.Descricao_cpo
                End If
                Return _Descricao_cpo_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache of registered where-parameters. Nothing means no condition has been
        ''' added through the cached path since the last reset.
        ''' </summary>
        Private _Banco_cpo_W As WhereParameter = Nothing
        Private _TipoCobranca_cpo_W As WhereParameter = Nothing
        Private _CodigoOcorrencia_cpo_W As WhereParameter = Nothing
        Private _Tipo_cpo_W As WhereParameter = Nothing
        Private _Descricao_cpo_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the local cache and the query's where list together. Clearing only one would
        ''' leave cached parameters that the query no longer holds, or conditions in the query that
        ''' the cache no longer knows about.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Banco_cpo_W = Nothing
            _TipoCobranca_cpo_W = Nothing
            _CodigoOcorrencia_cpo_W = Nothing
            _Tipo_cpo_W = Nothing
            _Descricao_cpo_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every registered condition.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and given Me, so its conditions land in
    ''' this entity's Query.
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
    ''' Mirrors WhereClause for aggregate columns. Cached properties register an AggregateParameter
    ''' once per column, and TearOff properties register a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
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

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_cpo() As AggregateParameter
                Get
                    ' Unlike where-parameters, aggregate parameters are registered without the
                    ' QuerySource.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cpo, Parameters.Banco_cpo)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cpo() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_cpo, Parameters.TipoCobranca_cpo)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodigoOcorrencia_cpo() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodigoOcorrencia_cpo, Parameters.CodigoOcorrencia_cpo)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_cpo() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cpo, Parameters.Tipo_cpo)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descricao_cpo() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cpo, Parameters.Descricao_cpo)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the aggregate through TearOff, and later reads return the
        ''' cached object.
        ''' </summary>
        Public ReadOnly Property Banco_cpo() As AggregateParameter
            Get
                If _Banco_cpo_W Is Nothing Then
                    _Banco_cpo_W = TearOff.Banco_cpo
                End If
                Return _Banco_cpo_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cpo() As AggregateParameter
            Get
                If _TipoCobranca_cpo_W Is Nothing Then
                    _TipoCobranca_cpo_W = TearOff.TipoCobranca_cpo
                End If
                Return _TipoCobranca_cpo_W
            End Get
        End Property

        Public ReadOnly Property CodigoOcorrencia_cpo() As AggregateParameter
            Get
                If _CodigoOcorrencia_cpo_W Is Nothing Then
                    _CodigoOcorrencia_cpo_W = TearOff.CodigoOcorrencia_cpo
                End If
                Return _CodigoOcorrencia_cpo_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cpo() As AggregateParameter
            Get
                If _Tipo_cpo_W Is Nothing Then
                    _Tipo_cpo_W = TearOff.Tipo_cpo
                End If
                Return _Tipo_cpo_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cpo() As AggregateParameter
            Get
                If _Descricao_cpo_W Is Nothing Then
                    _Descricao_cpo_W = TearOff.Descricao_cpo
                End If
                Return _Descricao_cpo_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column aggregate cache, emptied by AggregateClauseReset.
        ''' </summary>
        Private _Banco_cpo_W As AggregateParameter = Nothing
        Private _TipoCobranca_cpo_W As AggregateParameter = Nothing
        Private _CodigoOcorrencia_cpo_W As AggregateParameter = Nothing
        Private _Tipo_cpo_W As AggregateParameter = Nothing
        Private _Descricao_cpo_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Banco_cpo_W = Nothing
            _TipoCobranca_cpo_W = Nothing
            _CodigoOcorrencia_cpo_W = Nothing
            _Tipo_cpo_W = Nothing
            _Descricao_cpo_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and reused for the life of the entity.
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
    ''' Builds a positional INSERT. Each parameter name, minus its @, becomes a bracketed column and
    ''' gets one ? placeholder, so column and value order follow the append order in
    ''' CreateParameters. With the five parameters the text is INSERT INTO
    ''' [CobrancaPadraoOcorrencias]
    ''' ([Banco_cpo],[TipoCobranca_cpo],[CodigoOcorrencia_cpo],[Tipo_cpo],[Descricao_cpo]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New UAUADODB.CommandClass()
        Dim strColumns As Text.StringBuilder = New Text.StringBuilder()
        Dim strValues As Text.StringBuilder = New Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            strColumns.Append("[")
            strColumns.Append(param.Name.Replace("@", ""))
            strColumns.Append("],")

            strValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma. It needs at least one parameter,
        ' because an empty builder would ask for length -1 and throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses all five parameters, keys included, and leaves the SET and WHERE text to GetSQLUpdate
    ''' in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, since no description value is needed. The text is
    ''' the declaration prefix from CriaDeclaracaoParametros, followed by DELETE FROM [table] WHERE
    ''' and the base key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strEdit As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Banco_cpo)
        cmd.Parameters.Append(Parameters.TipoCobranca_cpo)
        cmd.Parameters.Append(Parameters.CodigoOcorrencia_cpo)
        cmd.Parameters.Append(Parameters.Tipo_cpo)

        cmd.CommandText = CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by insert and update. The append order here fixes the column order of the INSERT text
    ''' and keeps it aligned with the ? placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Banco_cpo)
        cmd.Parameters.Append(Parameters.TipoCobranca_cpo)
        cmd.Parameters.Append(Parameters.CodigoOcorrencia_cpo)
        cmd.Parameters.Append(Parameters.Tipo_cpo)
        cmd.Parameters.Append(Parameters.Descricao_cpo)

    End Sub

    ''' <summary>
    ''' Descricao_cpo is the one column left outside the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Banco_cpo, ColumnNames.CodigoOcorrencia_cpo, ColumnNames.TipoCobranca_cpo, ColumnNames.Tipo_cpo}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row index by rewinding and then stepping forward.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim row As Integer
        ' An index at or past RowCount steps RowCount - 1 times from the first row, leaving
        ' the cursor on the last row rather than raising an error.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With no rows loaded, Index 0 already takes this branch. The loop then runs 0 To -2,
            ' which does nothing after the rewind.
            For row = 0 To MyBase.RowCount - 2 Step 1
                MyBase.MoveNext()
            Next row
        ElseIf Index <= 0 Then
            ' Reached for zero and for any negative index; both land on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Runs Index times. For example, Index 3 with ten rows steps three times and stops on
            ' the fourth row.
            For row = 0 To (Index - 1) Step 1
                MyBase.MoveNext()
            Next row
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on first access. Later reads return
    ''' the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "Parameters Colletion"
''' <summary>
''' Each property builds its column's ADO parameter by calling CriaADODBAParameter on every read.
''' Other code strips the @ to obtain the column name, so each name must equal its column name once
''' the @ is removed.
''' </summary>
<ComVisible(False)> _
    Public Class Parameters

Public Shared ReadOnly Property Banco_cpo() As UAUADODB.Parameter
Get
	Return CriaADODBAParameter("@Banco_cpo", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property TipoCobranca_cpo() As UAUADODB.Parameter
Get
	Return CriaADODBAParameter("@TipoCobranca_cpo", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property CodigoOcorrencia_cpo() As UAUADODB.Parameter
Get
	' Size 5 is the declared VarChar length; the fixed-size types above pass 0.
	Return CriaADODBAParameter("@CodigoOcorrencia_cpo", SqlDbType.VarChar, 5)
End Get
End Property

Public Shared ReadOnly Property Tipo_cpo() As UAUADODB.Parameter
Get
	Return CriaADODBAParameter("@Tipo_cpo", SqlDbType.Bit, 0)
End Get
End Property

Public Shared ReadOnly Property Descricao_cpo() As UAUADODB.Parameter
Get
	Return CriaADODBAParameter("@Descricao_cpo", SqlDbType.VarChar, 150)
End Get
End Property

End Class
#End Region

#Region "ColumnNames"
''' <summary>
''' COM-visible instance counterpart of ColumnNames, reached through ColumnNamesCOM.
''' </summary>
<ComClass()> _
Public Class CobrancaPadraoOcorrenciasColumnNames

Public ReadOnly Property Banco_cpo() As String
Get
	Return "Banco_cpo"
End Get
End Property

Public ReadOnly Property TipoCobranca_cpo() As String
Get
	Return "TipoCobranca_cpo"
End Get
End Property

Public ReadOnly Property CodigoOcorrencia_cpo() As String
Get
	Return "CodigoOcorrencia_cpo"
End Get
End Property

Public ReadOnly Property Tipo_cpo() As String
Get
	Return "Tipo_cpo"
End Get
End Property

Public ReadOnly Property Descricao_cpo() As String
Get
	Return "Descricao_cpo"
End Get
End Property

End Class

''' <summary>
''' Constants used by the typed properties, by the where, aggregate and join conditions, and by
''' validation. They must match both the table columns and the parameter names without @.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
Public Const Banco_cpo As String = "Banco_cpo"
Public Const TipoCobranca_cpo As String = "TipoCobranca_cpo"
Public Const CodigoOcorrencia_cpo As String = "CodigoOcorrencia_cpo"
Public Const Tipo_cpo As String = "Tipo_cpo"
Public Const Descricao_cpo As String = "Descricao_cpo"
End Class
#End Region

#Region "Properties"
''' <summary>
''' Holds one Field slot per column; every typed accessor hands its slot to GetField along with the
''' column name.
''' </summary>
Private Class MyFields
Public Property Banco_cpo As UAUADODB.Field
Public Property TipoCobranca_cpo As UAUADODB.Field
Public Property CodigoOcorrencia_cpo As UAUADODB.Field
Public Property Tipo_cpo As UAUADODB.Field
Public Property Descricao_cpo As UAUADODB.Field
End Class

Private fields As MyFields = New MyFields()
#End Region

#Region "Validações"
    ''' <summary>
    ''' Runs the not-null checks. The bare Throw rethrows the same exception with its original
    ''' stack, so callers see the ExceptionValoresInvalidos raised below.
    ''' </summary>
    Private Sub ValidaDados(objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)
        Try
            ValidaDadosNotNull(objCobrancaPadraoOcorrenciasInfo)

        Catch ee As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_cpo As Short, ByVal CodigoOcorrencia_cpo As String, ByVal TipoCobranca_cpo As Byte, ByVal Tipo_cpo As Boolean)
        Try

        Catch ee As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends the name of each missing required field to a comma-terminated list, giving
    ''' CodigoOcorrencia_cpo, when that value is Nothing, and raises a single
    ''' ExceptionValoresInvalidos carrying the list. An empty string is not Nothing and passes this
    ''' check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)

        Dim strCamposObrigatorios As String = ""

        Try

            If objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo Is Nothing Then
                strCamposObrigatorios += "CodigoOcorrencia_cpo" & ","
            End If


            If strCamposObrigatorios <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
            End If
        Catch ee As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Operações"
    ''' <summary>
    ''' Acts as an in-memory upsert. When rows are loaded, FindByPrimaryKey positions on a row with
    ''' the same key and that row is overwritten; a new row is appended only when the search ends at
    ''' EOF or nothing is loaded. Validation runs first, so a missing CodigoOcorrencia_cpo throws
    ''' before any row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)

        Try
            ValidaDados(objCobrancaPadraoOcorrenciasInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCobrancaPadraoOcorrenciasInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key fields are copied unconditionally; only Descricao_cpo carries the info
            ' object's null state across.
            Me.Banco_cpo = objCobrancaPadraoOcorrenciasInfo.Banco_cpo
            Me.TipoCobranca_cpo = objCobrancaPadraoOcorrenciasInfo.TipoCobranca_cpo
            Me.CodigoOcorrencia_cpo = objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo
            Me.Tipo_cpo = objCobrancaPadraoOcorrenciasInfo.Tipo_cpo

            ' A null description on the info object becomes a null column here rather than an
            ' assigned value.
            If objCobrancaPadraoOcorrenciasInfo.IsColumnNull(objCobrancaPadraoOcorrenciasInfo.ColumnNames.Descricao_cpo) Then
                MyBase.SetColumnNull(objCobrancaPadraoOcorrenciasInfo.ColumnNames.Descricao_cpo)
            Else
                Me.Descricao_cpo = objCobrancaPadraoOcorrenciasInfo.Descricao_cpo
            End If

        Catch ee As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. An invalid object throws before
    ''' the base call is made.
    ''' </summary>
    Public Sub Insert(ByVal objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)
        Try
            ValidaDados(objCobrancaPadraoOcorrenciasInfo)
            MyBase.Insert(objCobrancaPadraoOcorrenciasInfo)
        Catch ee As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Alter. An invalid object throws before the
    ''' base call is made.
    ''' </summary>
    Public Sub Alter(ByVal objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)
        Try
            ValidaDados(objCobrancaPadraoOcorrenciasInfo)
            MyBase.Alter(objCobrancaPadraoOcorrenciasInfo)
        Catch ee As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the four key values and forwards it to the other Delete
    ''' overload; Descricao_cpo is left unset on it.
    ''' </summary>
    Public Sub Delete(ByVal Banco_cpo As Short, ByVal CodigoOcorrencia_cpo As String, ByVal TipoCobranca_cpo As Byte, ByVal Tipo_cpo As Boolean)
        Try

            ValidaDELETE(Banco_cpo, CodigoOcorrencia_cpo, TipoCobranca_cpo, Tipo_cpo)
            Dim objCobrancaPadraoOcorrenciasInfo As New CobrancaPadraoOcorrenciasInfo()

            objCobrancaPadraoOcorrenciasInfo.Banco_cpo = Banco_cpo
            objCobrancaPadraoOcorrenciasInfo.TipoCobranca_cpo = TipoCobranca_cpo
            objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo = CodigoOcorrencia_cpo
            objCobrancaPadraoOcorrenciasInfo.Tipo_cpo = Tipo_cpo
            Delete(objCobrancaPadraoOcorrenciasInfo)

        Catch ee As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes the info object to the base Delete. Then, if rows are loaded, it also removes the
    ''' matching row from the local set so that the row drops out of DefaultView.
    ''' </summary>
    Public Sub Delete(ByVal objCobrancaPadraoOcorrenciasInfo As CobrancaPadraoOcorrenciasInfo)
        Dim objCobrancaPadraoOcorrencias = New CobrancaPadraoOcorrencias()
        Try
            ValidaDELETE(objCobrancaPadraoOcorrenciasInfo.Banco_cpo, objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo, objCobrancaPadraoOcorrenciasInfo.TipoCobranca_cpo, objCobrancaPadraoOcorrenciasInfo.Tipo_cpo)
            MyBase.Delete(objCobrancaPadraoOcorrenciasInfo)

            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey repositions the view, as
                ' the EOF check after it relies on. RestaurarPosicaoFiltro puts them back whether
                ' or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info object carrying only the four keys is used for the search.
                Dim objInfo As New CobrancaPadraoOcorrenciasInfo
                objInfo.Banco_cpo = objCobrancaPadraoOcorrenciasInfo.Banco_cpo
                objInfo.TipoCobranca_cpo = objCobrancaPadraoOcorrenciasInfo.TipoCobranca_cpo
                objInfo.CodigoOcorrencia_cpo = objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo
                objInfo.Tipo_cpo = objCobrancaPadraoOcorrenciasInfo.Tipo_cpo
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts the change for that row only, so
                    ' other pending edits in the set are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ee As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' When the view is at BOF or EOF, for example with no rows loaded, an info object with
    ''' default field values is returned.
    ''' </summary>
    Public Function GetInfoData() As CobrancaPadraoOcorrenciasInfo
        Dim objCobrancaPadraoOcorrenciasInfo As New CobrancaPadraoOcorrenciasInfo
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objCobrancaPadraoOcorrenciasInfo.Banco_cpo = Me.Banco_cpo
            objCobrancaPadraoOcorrenciasInfo.TipoCobranca_cpo = Me.TipoCobranca_cpo
            objCobrancaPadraoOcorrenciasInfo.CodigoOcorrencia_cpo = Me.CodigoOcorrencia_cpo
            objCobrancaPadraoOcorrenciasInfo.Tipo_cpo = Me.Tipo_cpo
            ' Descricao_cpo is copied only when the column is not null; otherwise the info object
            ' keeps its default.
            If Not MyBase.IsColumnNull(ColumnNames.Descricao_cpo) Then
                objCobrancaPadraoOcorrenciasInfo.Descricao_cpo = Me.Descricao_cpo
            End If

        End If

        Return objCobrancaPadraoOcorrenciasInfo
    End Function
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. Its per-column properties return join conditions on this table's
    ''' columns and reuse any condition already stored under the column name, so repeated reads do
    ''' not add duplicates.
    ''' </summary>
    <ComVisible(False)> _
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

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached ones together. Clearing only the
        ''' JoinParameter would leave the cached properties returning conditions it no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Banco_cpo_J = Nothing
            Me._TipoCobranca_cpo_J = Nothing
            Me._CodigoOcorrencia_cpo_J = Nothing
            Me._Tipo_cpo_J = Nothing
            Me._Descricao_cpo_J = Nothing
        End Sub


#Region "TearOffs"

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the condition up by column name first. Only when none is stored does it create
            ''' an equality condition tagged with this table and add it, so reading the property
            ''' again returns the same object.
            ''' </summary>
            Public ReadOnly Property Banco_cpo() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Banco_cpo") Then
                        condicao = _clause.JoinConditions("Banco_cpo")
                    Else
                        condicao = New JoinCondition(ColumnNames.Banco_cpo, Parameters.Banco_cpo, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadraoOcorrencias")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cpo() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoCobranca_cpo") Then
                        condicao = _clause.JoinConditions("TipoCobranca_cpo")
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoCobranca_cpo, Parameters.TipoCobranca_cpo, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadraoOcorrencias")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodigoOcorrencia_cpo() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodigoOcorrencia_cpo") Then
                        condicao = _clause.JoinConditions("CodigoOcorrencia_cpo")
                    Else
                        condicao = New JoinCondition(ColumnNames.CodigoOcorrencia_cpo, Parameters.CodigoOcorrencia_cpo, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadraoOcorrencias")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_cpo() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_cpo") Then
                        condicao = _clause.JoinConditions("Tipo_cpo")
                    Else
                        condicao = New JoinCondition(ColumnNames.Tipo_cpo, Parameters.Tipo_cpo, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadraoOcorrencias")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Descricao_cpo() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_cpo") Then
                        condicao = _clause.JoinConditions("Descricao_cpo")
                    Else
                        condicao = New JoinCondition(ColumnNames.Descricao_cpo, Parameters.Descricao_cpo, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadraoOcorrencias")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condicao As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condicao = _joinparameter.JoinConditions(ColumnName)
            Else
                condicao = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' Caches the tear-off result in this JoinClause. JoinsProxy.Item returns a new JoinClause
        ''' on each lookup, so this cache lasts only as long as the caller keeps the instance, while
        ''' the name lookup in the tear-off still prevents duplicate conditions.
        ''' </summary>
        Public ReadOnly Property Banco_cpo() As JoinCondition
            Get
                If _Banco_cpo_J Is Nothing Then
                    _Banco_cpo_J = TearOff.Banco_cpo
                End If
                Return _Banco_cpo_J
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cpo() As JoinCondition
            Get
                If _TipoCobranca_cpo_J Is Nothing Then
                    _TipoCobranca_cpo_J = TearOff.TipoCobranca_cpo
                End If
                Return _TipoCobranca_cpo_J
            End Get
        End Property

        Public ReadOnly Property CodigoOcorrencia_cpo() As JoinCondition
            Get
                If _CodigoOcorrencia_cpo_J Is Nothing Then
                    _CodigoOcorrencia_cpo_J = TearOff.CodigoOcorrencia_cpo
                End If
                Return _CodigoOcorrencia_cpo_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cpo() As JoinCondition
            Get
                If _Tipo_cpo_J Is Nothing Then
                    _Tipo_cpo_J = TearOff.Tipo_cpo
                End If
                Return _Tipo_cpo_J
            End Get
        End Property

        Public ReadOnly Property Descricao_cpo() As JoinCondition
            Get
                If _Descricao_cpo_J Is Nothing Then
                    _Descricao_cpo_J = TearOff.Descricao_cpo
                End If
                Return _Descricao_cpo_J
            End Get
        End Property


        ''' <summary>
        ''' Per-column cache for this JoinClause instance, reset by ClearJoinConditions.
        ''' </summary>
        Private _Banco_cpo_J As JoinCondition = Nothing

        Private _TipoCobranca_cpo_J As JoinCondition = Nothing

        Private _CodigoOcorrencia_cpo_J As JoinCondition = Nothing

        Private _Tipo_cpo_J As JoinCondition = Nothing

        Private _Descricao_cpo_J As JoinCondition = Nothing


        ''' <summary>
        ''' The join this clause edits. The tear-off is given the same object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Alias-keyed list of joins that Joins hands to the query. It adds a default indexer that
    ''' wraps each stored join in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing. For a known alias, every read
        ''' wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
