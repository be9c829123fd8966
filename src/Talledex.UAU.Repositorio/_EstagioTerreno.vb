' Maps the EstagioTerreno table onto a SqlClientEntity. It builds parameterised SELECT, INSERT and
' DELETE text from positional ADO parameters, and takes its UPDATE text from the base class. Typed
' and string properties read and write the current row of the loaded rows through GetField and the
' column names. The Where, Aggregate and Joins properties each create their wrapper lazily and
' attach conditions to the entity's Query or to a stored JoinParameter. The info-object methods
' run the required-field check before AddNew, Insert and Alter. Delete removes the database row
' before dropping the same row from the loaded rows, and GetInfoData copies the current row back
' out.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the EstagioTerreno table, keyed on CodEstagio_EstTerr, CodTerr_EstTerr and
''' Num_EstTerr. Where, Aggregate and Joins build the query, and the typed and s_ properties
''' read and write the current row.
''' </summary>
Public MustInherit Class _EstagioTerreno
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Keeps one WhereParameter per column once it has been read, on top of a shared tear-off, and
    ''' sends every new condition to the Query of the entity given to its constructor. Where passes
    ''' the entity itself, so all conditions built here end up in that entity's query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Works only through the owning clause: it reads the clause's private _entity field, which
        ''' a nested class may access, to reach the Query and the QuerySource. It keeps no state of
        ''' its own apart from that clause reference.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is the only link back to the entity. It is set once here and used by
            ''' every property of the tear-off.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a new equality parameter and adds it to the entity's query, so
            ''' two reads give two conditions on the column. The cached properties on
            ''' WhereClause read each of these once.
            ''' </summary>
            Public ReadOnly Property CodTerr_EstTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTerr_EstTerr, Parameters.CodTerr_EstTerr, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource goes with each condition. The constructor sets it
                    ' to "EstagioTerreno", so every where condition built here is tied to that
                    ' table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstagio_EstTerr() As WhereParameter
                Get
                    ' Same pattern as CodTerr_EstTerr: a fresh VarChar(20) parameter from the
                    ' Parameters class with the Equal operand, added to the query before it is
                    ' returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEstagio_EstTerr, Parameters.CodEstagio_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_EstTerr() As WhereParameter
                Get
                    ' The condition carries the SmallInt parameter from Parameters.Num_EstTerr,
                    ' not a VarChar one, so the key number column is typed as a short in the
                    ' query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_EstTerr, Parameters.Num_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EstTerr() As WhereParameter
                Get
                    ' UsrCad_EstTerr is a VarChar of size 8, the shortest of the text columns. The
                    ' condition is built and added exactly like the key columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_EstTerr, Parameters.UsrCad_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_EstTerr() As WhereParameter
                Get
                    ' The date column gets a DateTime parameter. Only the operand is fixed here,
                    ' Equal, so the comparison type follows the parameter from the Parameters
                    ' class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_EstTerr, Parameters.DataCad_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_EstTerr() As WhereParameter
                Get
                    ' Anexos_EstTerr is a TinyInt column, so this condition carries a TinyInt
                    ' parameter. Tipo_EstTerr below uses the same type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_EstTerr, Parameters.Anexos_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_EstTerr() As WhereParameter
                Get
                    ' Observacao_EstTerr has the widest parameter, VarChar(2000). It is still
                    ' matched with Equal like every other column on this tear-off.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_EstTerr, Parameters.Observacao_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EstTerr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_EstTerr, Parameters.Tipo_EstTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor and never replaced, so one tear-off always serves the
            ''' same clause and entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The parameter type is BusinessEntity, not this class. Only its Query and QuerySource are
        ''' used, through the tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every cached column property below reads through this single tear-off instance, so they
        ''' all add their conditions to the same entity's query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created once per clause and reused.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached so that repeated reads return one parameter and add it to the query only
        ''' once. Reading the tear-off directly adds a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property CodTerr_EstTerr() As WhereParameter
            Get
                ' A Nothing field means the column has not been read since the clause was created
                ' or since the last WhereClauseReset. Only then is a condition built and added, so
                ' at most one cached condition per column enters the query.
                If _CodTerr_EstTerr_W Is Nothing Then
                    _CodTerr_EstTerr_W = TearOff.CodTerr_EstTerr
                End If
                Return _CodTerr_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property CodEstagio_EstTerr() As WhereParameter
            Get
                ' Same caching rule as CodTerr_EstTerr: the first read adds the condition, and
                ' later reads return the stored object without touching the query.
                If _CodEstagio_EstTerr_W Is Nothing Then
                    _CodEstagio_EstTerr_W = TearOff.CodEstagio_EstTerr
                End If
                Return _CodEstagio_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Num_EstTerr() As WhereParameter
            Get
                ' The first read creates the SmallInt condition through the tear-off. Each later
                ' read returns that same object until the reset.
                If _Num_EstTerr_W Is Nothing Then
                    _Num_EstTerr_W = TearOff.Num_EstTerr
                End If
                Return _Num_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_EstTerr() As WhereParameter
            Get
                ' Cached like the other columns. Reading TearOff.UsrCad_EstTerr directly instead
                ' would add a second condition on this column.
                If _UsrCad_EstTerr_W Is Nothing Then
                    _UsrCad_EstTerr_W = TearOff.UsrCad_EstTerr
                End If
                Return _UsrCad_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_EstTerr() As WhereParameter
            Get
                ' The cached date condition is kept until WhereClauseReset sets the field back to
                ' Nothing.
                If _DataCad_EstTerr_W Is Nothing Then
                    _DataCad_EstTerr_W = TearOff.DataCad_EstTerr
                End If
                Return _DataCad_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_EstTerr() As WhereParameter
            Get
                If _Anexos_EstTerr_W Is Nothing Then
                    _Anexos_EstTerr_W = TearOff.Anexos_EstTerr
                End If
                Return _Anexos_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Observacao_EstTerr() As WhereParameter
            Get
                If _Observacao_EstTerr_W Is Nothing Then
                    _Observacao_EstTerr_W = TearOff.Observacao_EstTerr
                End If
                Return _Observacao_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_EstTerr() As WhereParameter
            Get
                If _Tipo_EstTerr_W Is Nothing Then
                    _Tipo_EstTerr_W = TearOff.Tipo_EstTerr
                End If
                Return _Tipo_EstTerr_W
            End Get
        End Property

        ''' <summary>
        ''' These back the cached properties. Each stays Nothing until its property is first read
        ''' and goes back to Nothing in WhereClauseReset.
        ''' </summary>
        Private _CodTerr_EstTerr_W As WhereParameter = Nothing
        Private _CodEstagio_EstTerr_W As WhereParameter = Nothing
        Private _Num_EstTerr_W As WhereParameter = Nothing
        Private _UsrCad_EstTerr_W As WhereParameter = Nothing
        Private _DataCad_EstTerr_W As WhereParameter = Nothing
        Private _Anexos_EstTerr_W As WhereParameter = Nothing
        Private _Observacao_EstTerr_W As WhereParameter = Nothing
        Private _Tipo_EstTerr_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached properties and the query's parameter list must be cleared together.
        ''' Flushing alone would leave the cached properties returning parameters that are no
        ''' longer in the query. Clearing only the caches would leave the old filters applied.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The eight cache fields are cleared first. Clearing them gives the cached properties
            ' fresh conditions on their next read.
            _CodTerr_EstTerr_W = Nothing
            _CodEstagio_EstTerr_W = Nothing
            _Num_EstTerr_W = Nothing
            _UsrCad_EstTerr_W = Nothing
            _DataCad_EstTerr_W = Nothing
            _Anexos_EstTerr_W = Nothing
            _Observacao_EstTerr_W = Nothing
            _Tipo_EstTerr_W = Nothing
            ' This single call clears the query side. The assignments above clear only this
            ' clause's own caches.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every where condition. The tear-off reads this field
        ''' directly.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on the first read and kept for the lifetime of the entity, so cached where
    ''' conditions survive between reads until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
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
    ''' Same structure as WhereClause. Parameters go to the query's aggregate list through
    ''' AddAggregateParameter, and no QuerySource or operand is passed with them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the clause so that every property can reach the entity's Query through the
            ''' clause's _entity field.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTerr_EstTerr() As AggregateParameter
                Get
                    ' Each read adds another aggregate parameter to the query, the same as the
                    ' where tear-off.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTerr_EstTerr, Parameters.CodTerr_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstagio_EstTerr() As AggregateParameter
                Get
                    ' An aggregate parameter takes only the column name and the typed parameter,
                    ' and has no operand. It is added to the query before it is returned.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEstagio_EstTerr, Parameters.CodEstagio_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_EstTerr() As AggregateParameter
                Get
                    ' Num_EstTerr is given its SmallInt parameter here as well, the same type the
                    ' where and join conditions use for this column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_EstTerr, Parameters.Num_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EstTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_EstTerr, Parameters.UsrCad_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_EstTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_EstTerr, Parameters.DataCad_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_EstTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_EstTerr, Parameters.Anexos_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_EstTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_EstTerr, Parameters.Observacao_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EstTerr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_EstTerr, Parameters.Tipo_EstTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor. It is the only route from these properties to the
            ''' entity's query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Aggregate passes Me, so every aggregate parameter lands in this entity's query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per aggregate clause, so the cached properties below all share it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached so that repeated reads add the aggregate parameter only once.
        ''' </summary>
        Public ReadOnly Property CodTerr_EstTerr() As AggregateParameter
            Get
                ' A Nothing field means the column has not yet been read since construction or
                ' since AggregateClauseReset. The first read adds the parameter, and later reads
                ' reuse it.
                If _CodTerr_EstTerr_W Is Nothing Then
                    _CodTerr_EstTerr_W = TearOff.CodTerr_EstTerr
                End If
                Return _CodTerr_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property CodEstagio_EstTerr() As AggregateParameter
            Get
                If _CodEstagio_EstTerr_W Is Nothing Then
                    _CodEstagio_EstTerr_W = TearOff.CodEstagio_EstTerr
                End If
                Return _CodEstagio_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Num_EstTerr() As AggregateParameter
            Get
                If _Num_EstTerr_W Is Nothing Then
                    _Num_EstTerr_W = TearOff.Num_EstTerr
                End If
                Return _Num_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_EstTerr() As AggregateParameter
            Get
                If _UsrCad_EstTerr_W Is Nothing Then
                    _UsrCad_EstTerr_W = TearOff.UsrCad_EstTerr
                End If
                Return _UsrCad_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_EstTerr() As AggregateParameter
            Get
                If _DataCad_EstTerr_W Is Nothing Then
                    _DataCad_EstTerr_W = TearOff.DataCad_EstTerr
                End If
                Return _DataCad_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_EstTerr() As AggregateParameter
            Get
                If _Anexos_EstTerr_W Is Nothing Then
                    _Anexos_EstTerr_W = TearOff.Anexos_EstTerr
                End If
                Return _Anexos_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Observacao_EstTerr() As AggregateParameter
            Get
                If _Observacao_EstTerr_W Is Nothing Then
                    _Observacao_EstTerr_W = TearOff.Observacao_EstTerr
                End If
                Return _Observacao_EstTerr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_EstTerr() As AggregateParameter
            Get
                If _Tipo_EstTerr_W Is Nothing Then
                    _Tipo_EstTerr_W = TearOff.Tipo_EstTerr
                End If
                Return _Tipo_EstTerr_W
            End Get
        End Property

        ''' <summary>
        ''' Back the cached aggregate properties. AggregateClauseReset puts each of them back to
        ''' Nothing.
        ''' </summary>
        Private _CodTerr_EstTerr_W As AggregateParameter = Nothing
        Private _CodEstagio_EstTerr_W As AggregateParameter = Nothing
        Private _Num_EstTerr_W As AggregateParameter = Nothing
        Private _UsrCad_EstTerr_W As AggregateParameter = Nothing
        Private _DataCad_EstTerr_W As AggregateParameter = Nothing
        Private _Anexos_EstTerr_W As AggregateParameter = Nothing
        Private _Observacao_EstTerr_W As AggregateParameter = Nothing
        Private _Tipo_EstTerr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Caches and query parameters are cleared together for the same reason as in
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodTerr_EstTerr_W = Nothing
            _CodEstagio_EstTerr_W = Nothing
            _Num_EstTerr_W = Nothing
            _UsrCad_EstTerr_W = Nothing
            _DataCad_EstTerr_W = Nothing
            _Anexos_EstTerr_W = Nothing
            _Observacao_EstTerr_W = Nothing
            _Tipo_EstTerr_W = Nothing
            ' Clears the query's aggregate list. The eight assignments above only clear the caches
            ' held by this clause.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query collects the aggregate parameters. The tear-off reads it
        ''' directly.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily and kept, so cached aggregate parameters last until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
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
    ''' Overrides only to forward to the base. The overload below that takes an info object calls
    ''' MyBase.AddNew directly, not this method.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The SELECT text has no placeholders, so no parameter list is passed. Unlike the other
        ' statements in this class, the table name here is not wrapped in brackets.
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments are in key order CodEstagio, CodTerr, Num, matching GetPrimaryKeyFields.
    ''' The parameters are added in column order CodTerr, CodEstagio, Num.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEstagio_EstTerr As String, ByVal CodTerr_EstTerr As String, ByVal Num_EstTerr As Short) As Boolean
        ' ListDictionary enumerates in insertion order, so anything that walks it sees the key
        ' parameters in the order they are added below.
        Dim parametros As New ListDictionary()
        Dim wherePk As String = ""
        ' Each key is a new ADO Parameter object from the Parameters class, and each value is the
        ' matching argument. Num_EstTerr goes in as a Short.
        parametros.Add(Parameters.CodTerr_EstTerr, CodTerr_EstTerr)
        parametros.Add(Parameters.CodEstagio_EstTerr, CodEstagio_EstTerr)
        parametros.Add(Parameters.Num_EstTerr, Num_EstTerr)
        ' Text from CriaDeclaracaoParametros is placed ahead of the SELECT in the same command
        ' text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' With QuerySource "EstagioTerreno", the text at this point is the declaration text
        ' followed by "SELECT * FROM [EstagioTerreno] WHERE ". The key predicate is still to come.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        ' wherePk is still empty when the SELECT text is built on the line above. The key
        ' predicate comes only from this call and is appended on the next line.
        wherePk = MyBase.GetWherePrimaryKey()
        ' LoadFromSql receives the same parametros that produced the declaration text, together
        ' with the full command. Its Boolean result is returned unchanged.
        Return MyBase.LoadFromSql(sql & wherePk, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds an INSERT whose columns are exactly the parameters from CreateParameters. Each column
    ''' name is the parameter name with "@" removed, and each value is a positional placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim params As New StringBuilder
        Dim values As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop, because the loop walks cmd.Parameters to build both the column
        ' list and the placeholder list.
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            params.Append("[")
            ' "@CodTerr_EstTerr" becomes "CodTerr_EstTerr". Each parameter name must therefore
            ' equal its column name once the "@" is removed, or the INSERT names a column that
            ' does not exist.
            params.Append(p.Name.Replace("@", ""))
            params.Append("],")

            ' One "?" per parameter keeps the placeholder count equal to the column count. With
            ' eight parameters, values ends as "?,?,?,?,?,?,?,?," before the trailing comma is
            ' cut.
            values.Append("?,")
        Next

        ' Placeholders are positional "?" marks, so the column list and the values must line
        ' up with the order CreateParameters appends. With the eight parameters the text
        ' becomes "INSERT INTO [EstagioTerreno] ([CodTerr_EstTerr],...,[Tipo_EstTerr]) VALUES
        ' (?,?,?,?,?,?,?,?)". ToString(0, Length - 1) drops the trailing comma, so it needs at
        ' least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, params.ToString(0, params.Length - 1), values.ToString(0, values.Length - 1))
        ' Command text and parameters are both set on cmd. The same parameter order drives the
        ' column list and the placeholders.
        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate, which receives the eight parameters in
    ''' CreateParameters order. Unlike the delete, no declaration text is put in front of it here.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate is given cmd.Parameters after CreateParameters has filled it, so the text
        ' it returns is built against that order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The declaration text is built from them before
    ''' the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command


        Dim x As New StringBuilder()

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Each Parameters property call makes a new Parameter object, so these three are separate
        ' from the ones created for insert and update.
        cmd.Parameters.Append(Parameters.CodTerr_EstTerr)
        cmd.Parameters.Append(Parameters.CodEstagio_EstTerr)
        cmd.Parameters.Append(Parameters.Num_EstTerr)

        ' CommandText starts as the declaration text, and the DELETE is appended next with +=.
        ' This assignment must therefore come first, or the += would build on empty text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The delete is limited to the key columns, whose parameters are appended above in the
        ' order CodTerr, CodEstagio, Num.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function


    ''' <summary>
    ''' This order fixes both the INSERT column list and the parameter order given to
    ''' GetSQLUpdate. A new column needs its parameter added here, in the position the
    ''' statements expect.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Key columns come first, then the five others. The INSERT column list follows this exact
        ' order, so moving a line here also reorders the statement.
        cmd.Parameters.Append(Parameters.CodTerr_EstTerr)
        cmd.Parameters.Append(Parameters.CodEstagio_EstTerr)
        cmd.Parameters.Append(Parameters.Num_EstTerr)
        cmd.Parameters.Append(Parameters.UsrCad_EstTerr)
        cmd.Parameters.Append(Parameters.DataCad_EstTerr)
        cmd.Parameters.Append(Parameters.Anexos_EstTerr)
        cmd.Parameters.Append(Parameters.Observacao_EstTerr)
        cmd.Parameters.Append(Parameters.Tipo_EstTerr)

    End Sub

    ''' <summary>
    ''' The names of the three key columns, in the same order LoadByPrimaryKey takes them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The order here, CodEstagio, CodTerr, Num, differs from the parameter order CodTerr,
        ' CodEstagio, Num used in CreateParameters, GetDeleteCommand and LoadByPrimaryKey.
        Return New String() {"CodEstagio_EstTerr", "CodTerr_EstTerr", "Num_EstTerr"}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting moves from the first row. An index at or below 0 stays
    ''' on the first row. An index at or above RowCount moves RowCount - 1 times, to the last
    ''' row. With 5 rows, Item(2) makes two moves to the third row and Item(9) makes four moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When no rows are loaded, an Index of 0 or more takes this branch. The loop from 0 to -2
        ' then makes no moves, so only the Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index moves from the first row reach the row at that zero-based position. With Index
            ' 1 the loop runs once and stops on the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "Parameters"
    ''' <summary>
    ''' A factory for ADO parameters. The "@" names become the INSERT column names once
    ''' GetInsertCommand strips the "@", and the Parameter objects themselves are the keys in
    ''' LoadByPrimaryKey's ListDictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again, and nothing is cached in this class.
        ''' </summary>
        Public Shared ReadOnly Property CodTerr_EstTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerr_EstTerr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodEstagio_EstTerr As Parameter
            Get
                ' Same type and size as CodTerr_EstTerr, VarChar(20). Both code key columns share
                ' this definition.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEstagio_EstTerr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Num_EstTerr As Parameter
            Get
                ' Size 0 is passed for fixed-size types. The VarChar sizes used here (20, 8
                ' and 2000) are the column lengths.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_EstTerr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_EstTerr As Parameter
            Get
                ' UsrCad_EstTerr is declared with size 8, shorter than the key code columns.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_EstTerr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_EstTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_EstTerr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_EstTerr As Parameter
            Get
                ' Anexos_EstTerr and Tipo_EstTerr are both TinyInt and match the Byte-typed
                ' properties of the entity.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_EstTerr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_EstTerr As Parameter
            Get
                ' At 2000 this is the largest size among the eight parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_EstTerr", System.Data.SqlDbType.VarChar, 2000)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_EstTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_EstTerr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Const strings used as keys for GetField, IsColumnNull and SetColumnNull, and as the keys
    ''' under which the join tear-off stores conditions. Each value equals its member name and the
    ''' parameter name without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodTerr_EstTerr As String = "CodTerr_EstTerr"
        Public Const CodEstagio_EstTerr As String = "CodEstagio_EstTerr"
        Public Const Num_EstTerr As String = "Num_EstTerr"
        Public Const UsrCad_EstTerr As String = "UsrCad_EstTerr"
        Public Const DataCad_EstTerr As String = "DataCad_EstTerr"
        Public Const Anexos_EstTerr As String = "Anexos_EstTerr"
        Public Const Observacao_EstTerr As String = "Observacao_EstTerr"
        Public Const Tipo_EstTerr As String = "Tipo_EstTerr"
    End Class

    ''' <summary>
    ''' Exposes the column names as COM-visible properties. The nested ColumnNames class with
    ''' Const members is marked not COM-visible.
    ''' </summary>
    <ComClass()> _
    Public Class EstagioTerrenoColumnNames

        ''' <summary>
        ''' Each literal matches the ColumnNames constant of the same name. Renaming a column means
        ''' changing both places.
        ''' </summary>
        Public ReadOnly Property CodTerr_EstTerr() As String
            Get
                Return "CodTerr_EstTerr"
            End Get
        End Property

        Public ReadOnly Property CodEstagio_EstTerr() As String
            Get
                Return "CodEstagio_EstTerr"
            End Get
        End Property

        Public ReadOnly Property Num_EstTerr() As String
            Get
                Return "Num_EstTerr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_EstTerr() As String
            Get
                Return "UsrCad_EstTerr"
            End Get
        End Property

        Public ReadOnly Property DataCad_EstTerr() As String
            Get
                Return "DataCad_EstTerr"
            End Get
        End Property

        Public ReadOnly Property Anexos_EstTerr() As String
            Get
                Return "Anexos_EstTerr"
            End Get
        End Property

        Public ReadOnly Property Observacao_EstTerr() As String
            Get
                Return "Observacao_EstTerr"
            End Get
        End Property

        Public ReadOnly Property Tipo_EstTerr() As String
            Get
                Return "Tipo_EstTerr"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created on the first call and reused afterwards. Shadows hides any base member with the
    ''' same name.
    ''' </summary>
    Public Shadows Function ColumnNamesCOM() As EstagioTerrenoColumnNames
        ' rf is a per-entity field, so each entity gets its own instance and no instance is shared
        ' between entities.
        If Me.rf Is Nothing Then
            Me.rf = New EstagioTerrenoColumnNames()
        End If
        Return Me.rf
    End Function
    Private rf As EstagioTerrenoColumnNames

#End Region

#Region "Properties"

    ''' <summary>
    ''' Per-entity holder of one ADO Field reference per column. Its properties are simple get and
    ''' set with no logic, and the typed accessors below read them on every call.
    ''' </summary>
    Private Class MyFields
        Private _CodTerr_EstTerr As UAUADODB.Field
        Private _CodEstagio_EstTerr As UAUADODB.Field
        Private _Num_EstTerr As UAUADODB.Field
        Private _UsrCad_EstTerr As UAUADODB.Field
        Private _DataCad_EstTerr As UAUADODB.Field
        Private _Anexos_EstTerr As UAUADODB.Field
        Private _Observacao_EstTerr As UAUADODB.Field
        Private _Tipo_EstTerr As UAUADODB.Field

        Public Property CodTerr_EstTerr As UAUADODB.Field
            Get
                Return _CodTerr_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodTerr_EstTerr = value
            End Set
        End Property

        Public Property CodEstagio_EstTerr As UAUADODB.Field
            Get
                Return _CodEstagio_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodEstagio_EstTerr = value
            End Set
        End Property

        Public Property Num_EstTerr As UAUADODB.Field
            Get
                Return _Num_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_EstTerr = value
            End Set
        End Property

        Public Property UsrCad_EstTerr As UAUADODB.Field
            Get
                Return _UsrCad_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_EstTerr = value
            End Set
        End Property

        Public Property DataCad_EstTerr As UAUADODB.Field
            Get
                Return _DataCad_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_EstTerr = value
            End Set
        End Property

        Public Property Anexos_EstTerr As UAUADODB.Field
            Get
                Return _Anexos_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_EstTerr = value
            End Set
        End Property

        Public Property Observacao_EstTerr As UAUADODB.Field
            Get
                Return _Observacao_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Observacao_EstTerr = value
            End Set
        End Property

        Public Property Tipo_EstTerr As UAUADODB.Field
            Get
                Return _Tipo_EstTerr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_EstTerr = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' One holder per entity. Its Field references start as Nothing and are passed with the
    ''' column name to every GetField call.
    ''' </summary>
    Private fields As New MyFields()

    Public Overridable Property CodTerr_EstTerr As String
        Get
            ' GetField resolves the Field from the holder slot and the column name, and GetString
            ' then reads it as a String. The setter goes through the same GetField call before
            ' SetString.
            Return MyBase.GetString(MyBase.GetField(fields.CodTerr_EstTerr, ColumnNames.CodTerr_EstTerr))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTerr_EstTerr, ColumnNames.CodTerr_EstTerr), value)
        End Set
    End Property

    Public Overridable Property CodEstagio_EstTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEstagio_EstTerr, ColumnNames.CodEstagio_EstTerr))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEstagio_EstTerr, ColumnNames.CodEstagio_EstTerr), value)
        End Set
    End Property

    Public Overridable Property Num_EstTerr As Short
        Get
            ' Num_EstTerr is read with GetShort and written with SetShort, matching its SmallInt
            ' parameter.
            Return MyBase.GetShort(MyBase.GetField(fields.Num_EstTerr, ColumnNames.Num_EstTerr))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_EstTerr, ColumnNames.Num_EstTerr), value)
        End Set
    End Property

    Public Overridable Property UsrCad_EstTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_EstTerr, ColumnNames.UsrCad_EstTerr))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_EstTerr, ColumnNames.UsrCad_EstTerr), value)
        End Set
    End Property

    Public Overridable Property DataCad_EstTerr As Date
        Get
            ' The date column uses GetDateTime and SetDateTime and is exposed as a VB Date.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_EstTerr, ColumnNames.DataCad_EstTerr))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_EstTerr, ColumnNames.DataCad_EstTerr), value)
        End Set
    End Property

    Public Overridable Property Anexos_EstTerr As Byte
        Get
            ' TinyInt columns are read with GetByte and written with SetByte. Tipo_EstTerr below
            ' follows the same pattern.
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_EstTerr, ColumnNames.Anexos_EstTerr))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_EstTerr, ColumnNames.Anexos_EstTerr), value)
        End Set
    End Property

    Public Overridable Property Observacao_EstTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_EstTerr, ColumnNames.Observacao_EstTerr))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_EstTerr, ColumnNames.Observacao_EstTerr), value)
        End Set
    End Property

    Public Overridable Property Tipo_EstTerr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_EstTerr, ColumnNames.Tipo_EstTerr))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_EstTerr, ColumnNames.Tipo_EstTerr), value)
        End Set
    End Property


#End Region

#Region "String Properties"


    Public Overridable Property s_CodTerr_EstTerr As String
        Get
            ' IsColumnNull is checked first, so a null column gives String.Empty without calling
            ' GetStringAsString on it.
            If MyBase.IsColumnNull(ColumnNames.CodTerr_EstTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTerr_EstTerr, ColumnNames.CodTerr_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string is stored as a database null, and a null reads back as an empty
            ' string. These properties therefore cannot tell an empty value from null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodTerr_EstTerr)
            Else
                ' The text is converted by SetStringAsString and then passed through the typed
                ' setter. It therefore follows the same GetField and SetString path as a direct
                ' assignment.
                Me.CodTerr_EstTerr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEstagio_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEstagio_EstTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEstagio_EstTerr, ColumnNames.CodEstagio_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodEstagio_EstTerr)
            Else
                Me.CodEstagio_EstTerr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_EstTerr) Then
                Return String.Empty
            Else
                ' A non-null short is turned into text by GetShortAsString. A null column never
                ' reaches that call.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_EstTerr, ColumnNames.Num_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_EstTerr)
            Else
                ' The column is SmallInt, so only values from -32768 to 32767 can be stored.
                Me.Num_EstTerr = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_EstTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_EstTerr, ColumnNames.UsrCad_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_EstTerr)
            Else
                Me.UsrCad_EstTerr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_EstTerr) Then
                Return String.Empty
            Else
                ' The text form of the date comes from GetDateTimeAsString in the base class. A
                ' null date returns String.Empty before that call.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_EstTerr, ColumnNames.DataCad_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_EstTerr)
            Else
                ' Text written here is parsed by SetDateTimeAsString before it reaches the Date
                ' setter.
                Me.DataCad_EstTerr = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_EstTerr) Then
                Return String.Empty
            Else
                ' A non-null byte is turned into text by GetByteAsString. Tipo_EstTerr below reads
                ' the same way.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_EstTerr, ColumnNames.Anexos_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_EstTerr)
            Else
                ' The column is TinyInt, so only values from 0 to 255 can be stored.
                Me.Anexos_EstTerr = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observacao_EstTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_EstTerr, ColumnNames.Observacao_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Observacao_EstTerr)
            Else
                Me.Observacao_EstTerr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_EstTerr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_EstTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_EstTerr, ColumnNames.Tipo_EstTerr))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_EstTerr)
            Else
                Me.Tipo_EstTerr = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter rather than the entity. Conditions are stored on that JoinParameter,
    ''' so they outlive any one JoinClause wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself, not the JoinClause, so every property reads and adds
            ''' conditions directly on the stored join.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTerr_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Conditions are keyed by column name. An existing condition is returned,
                    ' so repeated reads never add a second join condition for the same column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTerr_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CodTerr_EstTerr)
                    Else
                        ' The table name is written out here as well as in the constructor's
                        ' QuerySource. Both must change together.
                        where = New JoinCondition(ColumnNames.CodTerr_EstTerr, Parameters.CodTerr_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        ' The CType changes nothing here, because where is already a
                        ' JoinCondition. After this call the ContainsKey check above finds the new
                        ' condition on the next read.
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstagio_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEstagio_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CodEstagio_EstTerr)
                    Else
                        ' Only the column name and the parameter differ from the CodTerr_EstTerr
                        ' property. The empty string, False, Nothing and the table name are passed
                        ' the same way.
                        where = New JoinCondition(ColumnNames.CodEstagio_EstTerr, Parameters.CodEstagio_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Num_EstTerr)
                    Else
                        ' The Num_EstTerr condition carries the SmallInt parameter, while the two
                        ' code key columns carry VarChar(20).
                        where = New JoinCondition(ColumnNames.Num_EstTerr, Parameters.Num_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrCad_EstTerr)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_EstTerr, Parameters.UsrCad_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataCad_EstTerr)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_EstTerr, Parameters.DataCad_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Anexos_EstTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_EstTerr, Parameters.Anexos_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Observacao_EstTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Observacao_EstTerr, Parameters.Observacao_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EstTerr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_EstTerr) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Tipo_EstTerr)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_EstTerr, Parameters.Tipo_EstTerr, "", WhereParameter.Operand.Equal, False, Nothing, "EstagioTerreno")
                        _clause.AddJoinCondition(CType(where, JoinCondition))
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter whose conditions these properties look up and add to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region
        ''' <summary>
        ''' JoinsProxy.Item calls this with the JoinParameter stored under an alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' Created once per wrapper and given the same JoinParameter, so the tear-off and this
        ''' wrapper work on one set of conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are kept on the JoinParameter. This wrapper only forwards the call.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Apaga todas as Condições de Join do objeto de Join
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Removes every condition, including ones the cached properties of this wrapper
            ' still hold, and sets those cached fields back to Nothing.
            _joinparameter.JoinConditions.Clear()
            _CodTerr_EstTerr_J = Nothing
            _CodEstagio_EstTerr_J = Nothing
            _Num_EstTerr_J = Nothing
            _UsrCad_EstTerr_J = Nothing
            _DataCad_EstTerr_J = Nothing
            _Anexos_EstTerr_J = Nothing
            _Observacao_EstTerr_J = Nothing
            _Tipo_EstTerr_J = Nothing
        End Sub
        ''' <summary>
        ''' Links a column from another join to ColumnParameter, or uses the bare column name when
        ''' FromJoinClause is Nothing. When a condition already exists under the same text it is
        ''' returned as is, so the Operand of a repeated call is not applied.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim FromColumnName As String
            If FromJoinClause Is Nothing Then
                ' With no source clause, "@Tipo_EstTerr" becomes "Tipo_EstTerr", the same key the
                ' tear-off uses for that column.
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' A column from another joined table is qualified with that table's alias. For
                ' example, alias T1 and parameter "@CodTerr_EstTerr" give
                ' "[T1].[CodTerr_EstTerr]". Without a source clause the bare column name is
                ' used. The resulting text is also the key used to find an existing condition.
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                jc = _joinparameter.JoinConditions.Item(FromColumnName)
            Else
                ' Unlike the tear-off, this passes Nothing as the table name.
                jc = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(CType(jc, JoinCondition))
            End If

            Return jc

        End Function

        Public ReadOnly Property CodTerr_EstTerr() As JoinCondition
            Get
                ' A Nothing field means this wrapper has not read the column yet, or
                ' ClearJoinConditions has run. The tear-off then returns any condition already
                ' stored on the join, or adds a new one.
                If _CodTerr_EstTerr_J Is Nothing Then
                    _CodTerr_EstTerr_J = TearOff.CodTerr_EstTerr
                End If
                Return _CodTerr_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property CodEstagio_EstTerr() As JoinCondition
            Get
                ' Cached like CodTerr_EstTerr. A condition found through the tear-off is kept in
                ' the field for later reads on this wrapper.
                If _CodEstagio_EstTerr_J Is Nothing Then
                    _CodEstagio_EstTerr_J = TearOff.CodEstagio_EstTerr
                End If
                Return _CodEstagio_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property Num_EstTerr() As JoinCondition
            Get
                If _Num_EstTerr_J Is Nothing Then
                    _Num_EstTerr_J = TearOff.Num_EstTerr
                End If
                Return _Num_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_EstTerr() As JoinCondition
            Get
                If _UsrCad_EstTerr_J Is Nothing Then
                    _UsrCad_EstTerr_J = TearOff.UsrCad_EstTerr
                End If
                Return _UsrCad_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_EstTerr() As JoinCondition
            Get
                If _DataCad_EstTerr_J Is Nothing Then
                    _DataCad_EstTerr_J = TearOff.DataCad_EstTerr
                End If
                Return _DataCad_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property Anexos_EstTerr() As JoinCondition
            Get
                If _Anexos_EstTerr_J Is Nothing Then
                    _Anexos_EstTerr_J = TearOff.Anexos_EstTerr
                End If
                Return _Anexos_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property Observacao_EstTerr() As JoinCondition
            Get
                If _Observacao_EstTerr_J Is Nothing Then
                    _Observacao_EstTerr_J = TearOff.Observacao_EstTerr
                End If
                Return _Observacao_EstTerr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_EstTerr() As JoinCondition
            Get
                If _Tipo_EstTerr_J Is Nothing Then
                    _Tipo_EstTerr_J = TearOff.Tipo_EstTerr
                End If
                Return _Tipo_EstTerr_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches that ClearJoinConditions sets back to Nothing.
        ''' </summary>
        Private _CodTerr_EstTerr_J As JoinCondition = Nothing
        Private _CodEstagio_EstTerr_J As JoinCondition = Nothing
        Private _Num_EstTerr_J As JoinCondition = Nothing
        Private _UsrCad_EstTerr_J As JoinCondition = Nothing
        Private _DataCad_EstTerr_J As JoinCondition = Nothing
        Private _Anexos_EstTerr_J As JoinCondition = Nothing
        Private _Observacao_EstTerr_J As JoinCondition = Nothing
        Private _Tipo_EstTerr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored join in a new JoinClause, so its cached properties last
        ''' only as long as that wrapper. The tear-off still finds conditions already stored on
        ''' the join. An unknown alias yields Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias gives Nothing rather than falling
                ' through to the base Item.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The list is registered with the query only once, on first access. Later reads return the
    ''' same list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read, and the query has no joins list from this entity
    ''' before then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Currently only the required-field check. Any exception passes up unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)
        ' The bare Throw in the Catch rethrows the original exception with its stack trace.
        Try
            '=== testa se vieram com valor ====================
            ValidaDadosNotNull(objEstagioTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub New()
        ' Every SQL statement built here uses QuerySource. The join tear-off also names this
        ' table explicitly.
        Me.QuerySource = "EstagioTerreno"
    End Sub

    Private Sub ValidaDELETE(ByVal CodEstagio_EstTerr As String, ByVal CodTerr_EstTerr As String, ByVal Num_EstTerr As Short)
    End Sub


    ''' <summary>
    ''' Checks the required fields. Num_EstTerr, Anexos_EstTerr, Observacao_EstTerr and
    ''' Tipo_EstTerr are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)

        ' Missing names are collected and thrown together, so the caller sees every missing
        ' field at once. For example, "CodTerr_EstTerr,UsrCad_EstTerr," keeps its trailing
        ' comma.
        Dim listNotNull As String = ""
        Try

            ' Only Nothing counts as missing, so an empty string passes this check.
            If objEstagioTerrenoInfo.CodTerr_EstTerr Is Nothing Then
                listNotNull &= "CodTerr_EstTerr,"
            End If

            If objEstagioTerrenoInfo.CodEstagio_EstTerr Is Nothing Then
                listNotNull &= "CodEstagio_EstTerr,"
            End If


            If objEstagioTerrenoInfo.UsrCad_EstTerr Is Nothing Then
                listNotNull &= "UsrCad_EstTerr,"
            End If


            ' Date is a value type and cannot be Nothing, so an unset date is detected by
            ' comparing it with a fixed midnight value instead.
            If objEstagioTerrenoInfo.DataCad_EstTerr = CDate("#12:00:00 AM#") Then
                ' The date test depends on the info object's default date, and only that exact
                ' value is reported as missing.
                listNotNull &= "DataCad_EstTerr,"
            End If

            If listNotNull <> "" Then
                ' The first argument is an empty string and the second is the comma list of
                ' missing field names. The exception is thrown only when at least one field is
                ' missing.
                Throw New ExceptionValoresInvalidos("", listNotNull)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are loaded, the row with the same key is looked up and reused, so its values
    ''' are overwritten instead of a second row being added. A new row is added only when no
    ''' such row exists or nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)
        ' Validation runs first, so an info object that fails the check leaves the rows and the
        ' cursor untouched.
        Try
            ValidaDados(objEstagioTerrenoInfo)

            If Not MyBase.RowCount = 0 Then
                ' Whether a match was found is read from DefaultView.EOF right after this call, so
                ' nothing may move the cursor between these two lines.
                MyBase.FindByPrimaryKey(objEstagioTerrenoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The five required columns are copied with no null check. On a reused row the key
            ' columns receive the same values they already had.
            Me.CodTerr_EstTerr = objEstagioTerrenoInfo.CodTerr_EstTerr
            Me.CodEstagio_EstTerr = objEstagioTerrenoInfo.CodEstagio_EstTerr
            Me.Num_EstTerr = objEstagioTerrenoInfo.Num_EstTerr
            Me.UsrCad_EstTerr = objEstagioTerrenoInfo.UsrCad_EstTerr
            Me.DataCad_EstTerr = objEstagioTerrenoInfo.DataCad_EstTerr

            ' Optional columns keep their null state: a null in the info object becomes a null
            ' column instead of a copy of the info property's value.
            If objEstagioTerrenoInfo.IsColumnNull(objEstagioTerrenoInfo.ColumnNames().Anexos_EstTerr) Then
                ' The column name comes from the info object's ColumnNames(), and the null is set
                ' on the current row of this entity.
                MyBase.SetColumnNull(objEstagioTerrenoInfo.ColumnNames().Anexos_EstTerr)
            Else
                Me.Anexos_EstTerr = objEstagioTerrenoInfo.Anexos_EstTerr
            End If

            If objEstagioTerrenoInfo.IsColumnNull(objEstagioTerrenoInfo.ColumnNames().Observacao_EstTerr) Then
                MyBase.SetColumnNull(objEstagioTerrenoInfo.ColumnNames().Observacao_EstTerr)
            Else
                Me.Observacao_EstTerr = objEstagioTerrenoInfo.Observacao_EstTerr
            End If

            If objEstagioTerrenoInfo.IsColumnNull(objEstagioTerrenoInfo.ColumnNames().Tipo_EstTerr) Then
                MyBase.SetColumnNull(objEstagioTerrenoInfo.ColumnNames().Tipo_EstTerr)
            Else
                Me.Tipo_EstTerr = objEstagioTerrenoInfo.Tipo_EstTerr
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub


    ''' <summary>
    ''' Validation runs before the base insert, so an info object that fails the required-field
    ''' check never reaches the insert.
    ''' </summary>
    Public Sub Insert(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)
        Try
            ValidaDados(objEstagioTerrenoInfo)
            ' The info object goes to the base class unchanged once validation has passed.
            MyBase.Insert(objEstagioTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same required-field check as Insert, run before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)
        Try
            ValidaDados(objEstagioTerrenoInfo)
            ' If validation throws, the base Alter is never called.
            MyBase.Alter(objEstagioTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding just the three key fields and deletes through the other
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal CodEstagio_EstTerr As String, ByVal CodTerr_EstTerr As String, ByVal Num_EstTerr As Short)
        Try
            ValidaDELETE(CodEstagio_EstTerr, CodTerr_EstTerr, Num_EstTerr)
            ' Only the key fields are set. The required-field check does not run on this path, so
            ' the unset UsrCad_EstTerr and date do not stop the delete.
            Dim objtemp As New EstagioTerrenoInfo
            objtemp.CodTerr_EstTerr = CodTerr_EstTerr
            objtemp.CodEstagio_EstTerr = CodEstagio_EstTerr
            objtemp.Num_EstTerr = Num_EstTerr
            Delete(objtemp)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Removes the row in the database through the base class, then drops the same row from the
    ''' loaded rows so they match the table.
    ''' </summary>
    Public Sub Delete(ByVal objEstagioTerrenoInfo As EstagioTerrenoInfo)
        Dim objtemp As New EstagioTerreno
        Try
            ValidaDELETE(objEstagioTerrenoInfo.CodEstagio_EstTerr, objEstagioTerrenoInfo.CodTerr_EstTerr, objEstagioTerrenoInfo.Num_EstTerr)
            ' The database delete runs first. If it throws, the loaded rows are left as they were
            ' and the local step below is skipped.
            MyBase.Delete(objEstagioTerrenoInfo)

            If Not MyBase.RowCount = 0 Then
                ' Position and filter are saved first because FindByPrimaryKey moves the
                ' cursor. They are restored after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info object holding only the keys is built for the lookup.
                Dim objEstagioTerrenoInfoTemp As New EstagioTerrenoInfo
                objEstagioTerrenoInfoTemp.CodTerr_EstTerr = objEstagioTerrenoInfo.CodTerr_EstTerr
                objEstagioTerrenoInfoTemp.CodEstagio_EstTerr = objEstagioTerrenoInfo.CodEstagio_EstTerr
                objEstagioTerrenoInfoTemp.Num_EstTerr = objEstagioTerrenoInfo.Num_EstTerr
                MyBase.FindByPrimaryKey(objEstagioTerrenoInfoTemp)
                If Not Me.DefaultView.EOF Then
                    ' The database row is already gone, so the local removal is accepted at
                    ' once instead of being left pending.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs only when rows were loaded, which matches the save made at the start of
                ' this block.
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As EstagioTerrenoInfo
        ' The info object starts empty, and the fields are copied only when the view is on a row.
        Dim objEstagioTerrenoInfo As New EstagioTerrenoInfo
        ' When the view has no current row (EOF or BOF), an info object with nothing
        ' filled is returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' The five required columns are copied through the typed getters with no null check.
            objEstagioTerrenoInfo.CodTerr_EstTerr = Me.CodTerr_EstTerr

            objEstagioTerrenoInfo.CodEstagio_EstTerr = Me.CodEstagio_EstTerr

            objEstagioTerrenoInfo.Num_EstTerr = Me.Num_EstTerr

            objEstagioTerrenoInfo.UsrCad_EstTerr = Me.UsrCad_EstTerr

            objEstagioTerrenoInfo.DataCad_EstTerr = Me.DataCad_EstTerr

            ' The null checks use string literals rather than the ColumnNames constants, and both
            ' must name the same column. A null optional column is left unset on the info object,
            ' which AddNew turns back into a column null.
            If Not MyBase.IsColumnNull("Anexos_EstTerr") Then
                objEstagioTerrenoInfo.Anexos_EstTerr = Me.Anexos_EstTerr
            End If

            If Not MyBase.IsColumnNull("Observacao_EstTerr") Then
                objEstagioTerrenoInfo.Observacao_EstTerr = Me.Observacao_EstTerr
            End If

            If Not MyBase.IsColumnNull("Tipo_EstTerr") Then
                objEstagioTerrenoInfo.Tipo_EstTerr = Me.Tipo_EstTerr
            End If

        End If
        ' A new object is returned on each call, so it is separate from the entity's row.
        Return objEstagioTerrenoInfo
    End Function


End Class
