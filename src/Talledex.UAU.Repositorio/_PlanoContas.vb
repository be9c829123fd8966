' Maps the PlanoContas table, named in QuerySource, onto an entity that loads rows, exposes the
' current row through typed and string properties, and supplies the insert, update and delete
' commands that the SqlClientEntity base runs. Nested clause objects build up filters, aggregates
' and joins by registering parameters on the entity's Query, so that state accumulates there until
' it is reset. The Parameters class is the one source of SQL names, types and sizes, and
' ColumnNames is the one source of column strings; the command builders and clause classes read
' from both. The info-object methods first validate a PlanoContasInfo. They then copy it into the
' current row or pass it to the base Insert, Alter or Delete, and Delete also removes the matching
' row from the loaded rows.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

''' <summary>
''' Abstract base that holds all the column-specific logic for the table, so it cannot be created
''' directly. Its state is the recordset position inherited from SqlClientEntity plus the Where,
''' Aggregate, Joins and column-name helper objects, each created lazily once per instance.
''' </summary>
Public MustInherit Class _PlanoContas
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed property below passes its slot, together with the
    ''' column name, to Getfield.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As PlanoContasColumnNames

    ''' <summary>
    ''' Sets the table name that is written verbatim into the SQL text of LoadAll, LoadByPrimaryKey,
    ''' the insert command and the delete command.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PlanoContas"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a PlanoContasInfo is the one that also
    ''' fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row and column of the table with no filter. paramList stays Nothing because the
    ''' text has no placeholders, and the Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads rows that match the three-part key NumMsc_plc, Conta_plc, Ano_plc. The values go into
    ''' paramList in that order, which is the same order that GetPrimaryKeyFields and
    ''' GetDeleteCommand use.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumMsc_plc As Int16, ByVal Conta_plc As String, ByVal Ano_plc As Int16) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""
        paramList.Add(Parameters.NumMsc_plc, NumMsc_plc)
        paramList.Add(Parameters.Conta_plc, Conta_plc)
        paramList.Add(Parameters.Ano_plc, Ano_plc)
        ' CriaDeclaracaoParametros turns the parameter list into leading SQL text, so the SELECT
        ' is appended after that text rather than placed first.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' whereSql is still empty at this point, so the text here ends at 'WHERE '. The key
        ' predicate is filled in on the next line and appended to sql inside the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily creates one PlanoContasColumnNames per entity so COM callers can read column names as
    ''' properties. Later calls return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanoContasColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PlanoContasColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds per-column equality filters on the owning entity's Query. The properties of this
    ''' class return one cached WhereParameter per column, so reading Where.Conta_plc twice yields
    ''' the same object and adds only one condition. TearOff, by contrast, adds a fresh condition on
    ''' every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query receives every parameter created through this clause and
        ''' through its tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        ''' <summary>
        ''' Factory side of the clause: each property read creates a new WhereParameter with operand
        ''' EQUAL and registers it on the query at once. Reading TearOff.Ano_plc twice therefore
        ''' gives two separate conditions on Ano_plc, which is how more than one condition is placed
        ''' on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumMsc_plc() As WhereParameter
                Get
                    ' Pairs the bare column name with the Parameter that carries the SQL type and
                    ' size. The operand starts as EQUAL.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_plc, Parameters.NumMsc_plc, WhereParameter.Operand.EQUAL)
                    ' Registration happens inside the getter, so just reading the property adds a
                    ' condition to the query, even if the caller never sets a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_plc, Parameters.Conta_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ResCnt_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ResCnt_plc, Parameters.ResCnt_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_plc, Parameters.Desc_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_plc, Parameters.Tipo_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_plc, Parameters.Anexos_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaReduz_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaReduz_plc, Parameters.ContaReduz_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_plc, Parameters.Ano_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaReferencial_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaReferencial_plc, Parameters.ContaReferencial_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as the other nine tear-off properties: a new parameter, registered at
            ''' once, with no caching.
            ''' </summary>
            Public ReadOnly Property NaturezaSPEDContabil_plc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaSPEDContabil_plc, Parameters.NaturezaSPEDContabil_plc, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used only to reach the owning entity's Query through _clause._entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' One tear-off per clause, made on the first read. The column properties below go through
        ''' it whenever their cache slot is empty.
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
        ''' Caches the first tear-off result in _NumMsc_plc_W. Until WhereClauseReset runs, every
        ''' read returns that one registered parameter instead of registering another.
        ''' </summary>
        Public ReadOnly Property NumMsc_plc() As WhereParameter 
            Get
                If _NumMsc_plc_W Is Nothing Then
                    _NumMsc_plc_W = TearOff.NumMsc_plc
                End If
                Return _NumMsc_plc_W
            End Get
        End Property

        Public ReadOnly Property Conta_plc() As WhereParameter 
            Get
                If _Conta_plc_W Is Nothing Then
                    _Conta_plc_W = TearOff.Conta_plc
                End If
                Return _Conta_plc_W
            End Get
        End Property

        Public ReadOnly Property ResCnt_plc() As WhereParameter 
            Get
                If _ResCnt_plc_W Is Nothing Then
                    _ResCnt_plc_W = TearOff.ResCnt_plc
                End If
                Return _ResCnt_plc_W
            End Get
        End Property

        Public ReadOnly Property Desc_plc() As WhereParameter 
            Get
                If _Desc_plc_W Is Nothing Then
                    _Desc_plc_W = TearOff.Desc_plc
                End If
                Return _Desc_plc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_plc() As WhereParameter 
            Get
                If _Tipo_plc_W Is Nothing Then
                    _Tipo_plc_W = TearOff.Tipo_plc
                End If
                Return _Tipo_plc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_plc() As WhereParameter 
            Get
                If _Anexos_plc_W Is Nothing Then
                    _Anexos_plc_W = TearOff.Anexos_plc
                End If
                Return _Anexos_plc_W
            End Get
        End Property

        Public ReadOnly Property ContaReduz_plc() As WhereParameter 
            Get
                If _ContaReduz_plc_W Is Nothing Then
                    _ContaReduz_plc_W = TearOff.ContaReduz_plc
                End If
                Return _ContaReduz_plc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumMsc_plc: there is one Ano_plc condition per clause until a reset.
        ''' </summary>
        Public ReadOnly Property Ano_plc() As WhereParameter 
            Get
                If _Ano_plc_W Is Nothing Then
                    _Ano_plc_W = TearOff.Ano_plc
                End If
                Return _Ano_plc_W
            End Get
        End Property

        Public ReadOnly Property ContaReferencial_plc() As WhereParameter 
            Get
                If _ContaReferencial_plc_W Is Nothing Then
                    _ContaReferencial_plc_W = TearOff.ContaReferencial_plc
                End If
                Return _ContaReferencial_plc_W
            End Get
        End Property

        Public ReadOnly Property NaturezaSPEDContabil_plc() As WhereParameter 
            Get
                If _NaturezaSPEDContabil_plc_W Is Nothing Then
                    _NaturezaSPEDContabil_plc_W = TearOff.NaturezaSPEDContabil_plc
                End If
                Return _NaturezaSPEDContabil_plc_W
            End Get
        End Property


        ''' <summary>
        ''' Cache slots, one per column. Each is filled on the first read of its property and
        ''' cleared only by WhereClauseReset.
        ''' </summary>
        private _NumMsc_plc_W As WhereParameter = Nothing
        private _Conta_plc_W As WhereParameter = Nothing
        private _ResCnt_plc_W As WhereParameter = Nothing
        private _Desc_plc_W As WhereParameter = Nothing
        private _Tipo_plc_W As WhereParameter = Nothing
        private _Anexos_plc_W As WhereParameter = Nothing
        private _ContaReduz_plc_W As WhereParameter = Nothing
        private _Ano_plc_W As WhereParameter = Nothing
        private _ContaReferencial_plc_W As WhereParameter = Nothing
        private _NaturezaSPEDContabil_plc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the filter state: the cached parameters here and the where
        ''' parameters held by the Query. Clearing only the caches would leave the earlier
        ''' conditions in the query. Flushing only the query would leave the properties handing back
        ''' parameters from before the flush.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumMsc_plc_W = Nothing
        _Conta_plc_W = Nothing
        _ResCnt_plc_W = Nothing
        _Desc_plc_W = Nothing
        _Tipo_plc_W = Nothing
        _Anexos_plc_W = Nothing
        _ContaReduz_plc_W = Nothing
        _Ano_plc_W = Nothing
        _ContaReferencial_plc_W = Nothing
        _NaturezaSPEDContabil_plc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity passed in by the outer Where property, which is the _PlanoContas instance
        ''' itself.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Not cleared by WhereClauseReset, because the tear-off holds only its back-reference and
        ''' no per-query state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Lazily creates the single WhereClause for this entity, so its caches persist across calls
    ''' until WhereClauseReset.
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
    ''' Mirror of WhereClause for aggregate columns. The cached properties return one
    ''' AggregateParameter per column, while TearOff registers a new one on each read through
    ''' Query.AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' The entity supplies the Query that receives every aggregate parameter created through
        ''' this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read builds a new AggregateParameter from the column name and its
        ''' Parameter and adds it to the Query immediately. Unlike the where tear-off, no operand is
        ''' given.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property NumMsc_plc() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate parameter. Because
                    ' registration happens on read, reading the property is enough to add it to
                    ' the Query's aggregate parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_plc, Parameters.NumMsc_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_plc, Parameters.Conta_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ResCnt_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ResCnt_plc, Parameters.ResCnt_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_plc, Parameters.Desc_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_plc, Parameters.Tipo_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_plc, Parameters.Anexos_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaReduz_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaReduz_plc, Parameters.ContaReduz_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_plc, Parameters.Ano_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaReferencial_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaReferencial_plc, Parameters.ContaReferencial_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last of the ten tear-off columns. The list matches CreateParameters and ColumnNames
            ''' one for one, in the same order.
            ''' </summary>
            Public ReadOnly Property NaturezaSPEDContabil_plc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaSPEDContabil_plc, Parameters.NaturezaSPEDContabil_plc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reaches the Query through _clause._entity, the same way the where tear-off does.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Built once per AggregateClause and reused by every cached property.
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
        ''' The first read registers the NumMsc_plc aggregate parameter. Later reads return it
        ''' without registering again.
        ''' </summary>
        Public ReadOnly Property NumMsc_plc() As AggregateParameter 
            Get
                If _NumMsc_plc_W Is Nothing Then
                    _NumMsc_plc_W = TearOff.NumMsc_plc
                End If
                Return _NumMsc_plc_W
            End Get
        End Property

        Public ReadOnly Property Conta_plc() As AggregateParameter 
            Get
                If _Conta_plc_W Is Nothing Then
                    _Conta_plc_W = TearOff.Conta_plc
                End If
                Return _Conta_plc_W
            End Get
        End Property

        Public ReadOnly Property ResCnt_plc() As AggregateParameter 
            Get
                If _ResCnt_plc_W Is Nothing Then
                    _ResCnt_plc_W = TearOff.ResCnt_plc
                End If
                Return _ResCnt_plc_W
            End Get
        End Property

        Public ReadOnly Property Desc_plc() As AggregateParameter 
            Get
                If _Desc_plc_W Is Nothing Then
                    _Desc_plc_W = TearOff.Desc_plc
                End If
                Return _Desc_plc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_plc() As AggregateParameter 
            Get
                If _Tipo_plc_W Is Nothing Then
                    _Tipo_plc_W = TearOff.Tipo_plc
                End If
                Return _Tipo_plc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_plc() As AggregateParameter 
            Get
                If _Anexos_plc_W Is Nothing Then
                    _Anexos_plc_W = TearOff.Anexos_plc
                End If
                Return _Anexos_plc_W
            End Get
        End Property

        Public ReadOnly Property ContaReduz_plc() As AggregateParameter 
            Get
                If _ContaReduz_plc_W Is Nothing Then
                    _ContaReduz_plc_W = TearOff.ContaReduz_plc
                End If
                Return _ContaReduz_plc_W
            End Get
        End Property

        Public ReadOnly Property Ano_plc() As AggregateParameter 
            Get
                If _Ano_plc_W Is Nothing Then
                    _Ano_plc_W = TearOff.Ano_plc
                End If
                Return _Ano_plc_W
            End Get
        End Property

        Public ReadOnly Property ContaReferencial_plc() As AggregateParameter 
            Get
                If _ContaReferencial_plc_W Is Nothing Then
                    _ContaReferencial_plc_W = TearOff.ContaReferencial_plc
                End If
                Return _ContaReferencial_plc_W
            End Get
        End Property

        Public ReadOnly Property NaturezaSPEDContabil_plc() As AggregateParameter 
            Get
                If _NaturezaSPEDContabil_plc_W Is Nothing Then
                    _NaturezaSPEDContabil_plc_W = TearOff.NaturezaSPEDContabil_plc
                End If
                Return _NaturezaSPEDContabil_plc_W
            End Get
        End Property


        ''' <summary>
        ''' Per-column cache slots, emptied only by AggregateClauseReset.
        ''' </summary>
        private _NumMsc_plc_W As AggregateParameter = Nothing
        private _Conta_plc_W As AggregateParameter = Nothing
        private _ResCnt_plc_W As AggregateParameter = Nothing
        private _Desc_plc_W As AggregateParameter = Nothing
        private _Tipo_plc_W As AggregateParameter = Nothing
        private _Anexos_plc_W As AggregateParameter = Nothing
        private _ContaReduz_plc_W As AggregateParameter = Nothing
        private _Ano_plc_W As AggregateParameter = Nothing
        private _ContaReferencial_plc_W As AggregateParameter = Nothing
        private _NaturezaSPEDContabil_plc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Empties the ten caches and then the Query's aggregate parameters. Afterwards the next
        ''' property read registers a new parameter instead of returning one from before the flush.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumMsc_plc_W = Nothing
        _Conta_plc_W = Nothing
        _ResCnt_plc_W = Nothing
        _Desc_plc_W = Nothing
        _Tipo_plc_W = Nothing
        _Anexos_plc_W = Nothing
        _ContaReduz_plc_W = Nothing
        _Ano_plc_W = Nothing
        _ContaReferencial_plc_W = Nothing
        _NaturezaSPEDContabil_plc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily creates the single AggregateClause bound to this entity.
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

#Region "Insert Method"
    ''' <summary>
    ''' Builds a positional INSERT from the ten parameters of CreateParameters. Each column name is
    ''' the parameter name with '@' removed and put in brackets, and each column gets one '?'
    ''' placeholder. Column order and parameter order always match because both come from the same
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strparam As StringBuilder = New StringBuilder()
        Dim strParamValue As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim p As Parameter
        ' The loop leaves a trailing comma in both builders, which ToString(0, Length - 1) trims
        ' below. With @NumMsc_plc and @Conta_plc the builders hold '[NumMsc_plc],[Conta_plc],' and
        ' '?,?,', which become '[NumMsc_plc],[Conta_plc]' and '?,?'.
        For Each p In cmd.Parameters
            strparam.Append("[")
            strparam.Append(p.Name.Replace("@", ""))
            strparam.Append("],")
            strParamValue.Append("?,")
        Next
        ' The trimming needs at least one parameter. CreateParameters always appends ten, so
        ' Length - 1 is never negative here. The result is INSERT INTO [PlanoContas] with ten
        ' bracketed columns and ten '?' marks, using the QuerySource set in the constructor.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strparam.ToString(0, strparam.Length - 1), strParamValue.ToString(0, strParamValue.Length - 1))
        Return cmd
    End Function
#End Region	

#Region "Update Method"
    ''' <summary>
    ''' The base GetSQLUpdate produces the update text from the same ten parameters, so a column
    ''' added to CreateParameters also reaches the update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return (cmd)
    End Function
#End Region	


#Region "Delete Methods"
    ''' <summary>
    ''' Delete uses only the three key parameters, appended in the same order that
    ''' GetPrimaryKeyFields lists them. CriaDeclaracaoParametros writes the declaration text for
    ''' them first, and the DELETE with the key predicate is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumMsc_plc)
        cmd.Parameters.Append(Parameters.Conta_plc)
        cmd.Parameters.Append(Parameters.Ano_plc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return (cmd)
    End Function
#End Region

    ''' <summary>
    ''' The single list of the table's ten columns, in a fixed order, shared by the insert and
    ''' update builders. Adding or removing a column here changes both statements.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.NumMsc_plc)
        cmd.Parameters.Append(Parameters.Conta_plc)
        cmd.Parameters.Append(Parameters.ResCnt_plc)
        cmd.Parameters.Append(Parameters.Desc_plc)
        cmd.Parameters.Append(Parameters.Tipo_plc)
        cmd.Parameters.Append(Parameters.Anexos_plc)
        cmd.Parameters.Append(Parameters.ContaReduz_plc)
        cmd.Parameters.Append(Parameters.Ano_plc)
        cmd.Parameters.Append(Parameters.ContaReferencial_plc)
        cmd.Parameters.Append(Parameters.NaturezaSPEDContabil_plc)
    End Sub

    ''' <summary>
    ''' Composite key of three columns. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads
    ''' all supply exactly these three.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumMsc_plc", "Conta_plc", "Ano_plc"}
    End Function

#Region "Where Clause"

    ''' <summary>
    ''' Moves the current row to the zero-based position Index by rewinding and stepping forward. An
    ''' Index at or beyond RowCount lands on the last row: with RowCount 5 and Index 7, Rewind sits
    ''' on row 0 and the loop runs i = 0 to 3, four moves, ending on row 4. An Index of 0 or below
    ''' only rewinds. Any other Index makes Index moves, so Index 2 ends on row 2.
    ''' </summary>
    Public Sub Item(Index as Integer)
        Dim i as integer
        
        '*******************************************************
        '* OBS: Pode nﾃ｣o funcionar para todos os  providers QUE NAO 
        '* SEJA SQL PUTZ PRECISA DO MOVENEXT
        '*********************************************************
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 moves. With RowCount 0 or 1 the
            ' loop body does not run, and the position stays where Rewind left it.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If
        ' This check comes after the RowCount branch. A negative Index on an empty recordset is
        ' therefore handled by the first branch, and this line only sees values below RowCount.
        If (index <= 0) then Me.Rewind(): Exit Sub
        ' A loop from 0 to Index - 1 makes exactly Index MoveNext calls, always starting again
        ' from the first row rather than from the current position.
        Me.Rewind(): For i = 0 To (index -1): Me.MoveNext: Next

    End Sub

    
    ''' <summary>
    ''' Creates the JoinsProxy on the first read and hands it to Query.SetJoins once, so the Query
    ''' and later reads share the same list. Joins are looked up in it by alias through its default
    ''' Item property.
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



#End Region


#Region "Add_New/Insert/Update/Delete BY ENTITY"

    ''' <summary>
    ''' The one validation entry point for AddNew, Insert and Alter. It delegates to the not-null
    ''' check, and its Catch only rethrows, so callers see the original exception and stack.
    ''' </summary>
    Private Sub ValidaDados(objPlanoContasInfo As PlanoContasInfo)
        Try 
            ValidaDadosNotNull(objPlanoContasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumMsc_plc As Int16, Conta_plc As String, Ano_plc As Int16)
       
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that the info object leaves as Nothing, each followed
    ''' by a comma, and throws ExceptionValoresInvalidos with that list. Only Conta_plc is checked,
    ''' so a missing Conta_plc gives the list 'Conta_plc,' and every other column passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPlanoContasInfo As PlanoContasInfo)
        Dim camposNotNull as String = ""
        Try
            If objPlanoContasInfo.Conta_plc Is Nothing Then
                camposNotNull  = camposNotNull  + "Conta_plc" + ","
            End If
            
            ' A non-empty list means at least one checked column was missing.
            If Not camposNotNull  = "" Then
                Throw new ExceptionValoresInvalidos("", camposNotNull)
            End If
        Catch ex As Exception
        Throw
        End Try
    End Sub

''' <summary>
''' Validates the info, then picks the target row. If rows are loaded, FindByPrimaryKey moves to the
''' row with the same three key values, and a new row is added only when that search ends at Eof.
''' With no rows loaded, a new row is always added. A matching loaded row is therefore overwritten
''' in place rather than duplicated, and the values below go into whichever row is current.
''' </summary>
Public Overloads Sub AddNew(objPlanoContasInfo As PlanoContasInfo)
        Try
            
            ValidaDados(objPlanoContasInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPlanoContasInfo)
                If Me.DefaultView.Eof Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' NumMsc_plc and Conta_plc are copied without a null check. ValidaDados has already
            ' required Conta_plc.
            NumMsc_plc = objPlanoContasInfo.NumMsc_plc
            Conta_plc = objPlanoContasInfo.Conta_plc
            
            ' The nullable columns all follow one pattern: a column that is null in the info is
            ' set null in the row, and otherwise its value is copied. When an existing row is
            ' overwritten, an old value is therefore cleared rather than kept.
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().ResCnt_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().ResCnt_plc)
            Else
                ResCnt_plc = objPlanoContasInfo.ResCnt_plc
            End If
            
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().Desc_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().Desc_plc)
            Else
                Desc_plc = objPlanoContasInfo.Desc_plc
            End If
            
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().Tipo_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().Tipo_plc)
            Else
                Tipo_plc = objPlanoContasInfo.Tipo_plc
            End If
            
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().Anexos_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().Anexos_plc)
            Else
                Anexos_plc = objPlanoContasInfo.Anexos_plc
            End If
            
            ' ContaReduz_plc and Ano_plc are copied without consulting IsColumnNull, the same way
            ' GetInfoData reads them back.
            ContaReduz_plc = objPlanoContasInfo.ContaReduz_plc
            
            Ano_plc = objPlanoContasInfo.Ano_plc
            
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().ContaReferencial_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().ContaReferencial_plc)
            Else
                ContaReferencial_plc = objPlanoContasInfo.ContaReferencial_plc
            End If
            
            If objPlanoContasInfo.IsColumnNull(objPlanoContasInfo.ColumnNames().NaturezaSPEDContabil_plc) Then
                Me.SetColumnNull(objPlanoContasInfo.ColumnNames().NaturezaSPEDContabil_plc)
            Else
                NaturezaSPEDContabil_plc = objPlanoContasInfo.NaturezaSPEDContabil_plc
            End If
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info without Conta_plc raises ExceptionValoresInvalidos before
    ''' the base Insert is reached.
    ''' </summary>
    Public Sub Insert(objPlanoContasInfo As PlanoContasInfo)
        Try
            ValidaDados(objPlanoContasInfo)
            MyBase.Insert(objPlanoContasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then hand the info to the base Alter.
    ''' </summary>
    Public Sub Alter(objPlanoContasInfo As PlanoContasInfo)
        Try
            ValidaDados(objPlanoContasInfo)
            MyBase.Alter(objPlanoContasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the three key values in a new info object and forwards it to the info overload, so
    ''' both overloads share the same base delete and the same local row removal.
    ''' </summary>
    Public Sub Delete(NumMsc_plc As Int16, Conta_plc As String, Ano_plc As Int16)
Try
            ValidaDELETE(NumMsc_plc, Conta_plc, Ano_plc)
Dim objPlanoContasInfo As PlanoContasInfo = new PlanoContasInfo()
objPlanoContasInfo.NumMsc_plc = NumMsc_plc
objPlanoContasInfo.Conta_plc = Conta_plc
objPlanoContasInfo.Ano_plc = Ano_plc
Delete(objPlanoContasInfo)
Catch ex As Exception
Throw
End Try			
    End Sub


    ''' <summary>
    ''' Removes the row through the base Delete, then mirrors the removal in the loaded rows. When
    ''' rows are loaded, it saves the current position and filter and uses a key-only info object to
    ''' find the row. If the row is found, it is deleted from the view and the change is accepted
    ''' for that row. The saved position and filter are then restored, so the caller returns to
    ''' where it was.
    ''' </summary>
    Public Sub Delete(objPlanoContasInfo As PlanoContasInfo)
        Dim _PlanoContas As PlanoContas = New PlanoContas
        Try
            ValidaDELETE(objPlanoContasInfo.NumMsc_plc, objPlanoContasInfo.Conta_plc, objPlanoContasInfo.Ano_plc)
            MyBase.Delete(objPlanoContasInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info that carries only the key, so the other fields of
                ' the caller's object play no part in locating the row.
                Dim objPlanoContasInfoFind As PlanoContasInfo = New PlanoContasInfo()
                objPlanoContasInfoFind.NumMsc_plc = objPlanoContasInfo.NumMsc_plc
                objPlanoContasInfoFind.Conta_plc = objPlanoContasInfo.Conta_plc
                objPlanoContasInfoFind.Ano_plc = objPlanoContasInfo.Ano_plc
                
                MyBase.FindByPrimaryKey(objPlanoContasInfoFind)
                ' Eof after the search means the row is not among the loaded rows. That is not an
                ' error, and nothing more is removed.
                If Not Me.DefaultView.Eof Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, pairing with the ArmazenarPosicaoEFiltro
                ' call above.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when Eof or Bof is
    ''' true, that is, when there is no current row; then a blank info object is returned.
    ''' Nullable columns that are null in the row are left unset in the result.
    ''' </summary>
    Public Function GetInfoData() As PlanoContasInfo
        Dim objPlanoContasInfo As PlanoContasInfo = New PlanoContasInfo()
        If Not Me.DefaultView.Eof AndAlso Not Me.DefaultView.Bof Then
            objPlanoContasInfo.NumMsc_plc = NumMsc_plc
            objPlanoContasInfo.Conta_plc = Conta_plc
            If Not IsColumnNull("ResCnt_plc") Then
                objPlanoContasInfo.ResCnt_plc = ResCnt_plc
            End If
            If Not IsColumnNull("Desc_plc") Then
                objPlanoContasInfo.Desc_plc = Desc_plc
            End If
            If Not IsColumnNull("Tipo_plc") Then
                objPlanoContasInfo.Tipo_plc = Tipo_plc
            End If
            If Not IsColumnNull("Anexos_plc") Then
                objPlanoContasInfo.Anexos_plc = Anexos_plc
            End If
            ' The key columns and ContaReduz_plc are read without a null check, matching how
            ' AddNew writes them, so an info from GetInfoData can be passed back to AddNew to
            ' overwrite the same row.
            objPlanoContasInfo.ContaReduz_plc = ContaReduz_plc
            objPlanoContasInfo.Ano_plc = Ano_plc
            If Not IsColumnNull("ContaReferencial_plc") Then
                objPlanoContasInfo.ContaReferencial_plc = ContaReferencial_plc
            End If
            If Not IsColumnNull("NaturezaSPEDContabil_plc") Then
                objPlanoContasInfo.NaturezaSPEDContabil_plc = NaturezaSPEDContabil_plc
            End If
        End If
        Return objPlanoContasInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every property read calls CriaADODBAParameter
    ''' again with the '@'-prefixed name, the SQL type and the size. The names with '@' removed are
    ''' the column names used by the insert builder and by the join key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumMsc_plc As Parameter 
            Get
                ' Size 0 is passed for the fixed-width numeric types. Only the VarChar columns
                ' carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_plc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_plc As Parameter 
            Get
                ' VarChar of length 25. Its typed property Conta_plc is a String, and it is the
                ' column that ValidaDadosNotNull checks.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_plc", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property ResCnt_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ResCnt_plc", SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_plc", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt matches the Byte property Tipo_plc and its string form, which SetByteAsString
        ''' parses.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_plc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_plc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaReduz_plc As Parameter 
            Get
                ' Int matches the Integer property ContaReduz_plc. The SmallInt parameters pair
                ' with the Int16 properties NumMsc_plc and Ano_plc.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaReduz_plc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ano_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_plc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaReferencial_plc As Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaReferencial_plc", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NaturezaSPEDContabil_plc As Parameter 
            Get
                ' VarChar of length 2, the shortest text column.
                Return UAUADODBUtil.CriaADODBAParameter("@NaturezaSPEDContabil_plc", SqlDbType.VarChar, 2)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, identical to the property names. The where, aggregate and join
    ''' clauses build their conditions from these.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumMsc_plc As String = "NumMsc_plc"
        Public Const Conta_plc As String = "Conta_plc"
        Public Const ResCnt_plc As String = "ResCnt_plc"
        Public Const Desc_plc As String = "Desc_plc"
        Public Const Tipo_plc As String = "Tipo_plc"
        Public Const Anexos_plc As String = "Anexos_plc"
        Public Const ContaReduz_plc As String = "ContaReduz_plc"
        Public Const Ano_plc As String = "Ano_plc"
        Public Const ContaReferencial_plc As String = "ContaReferencial_plc"
        Public Const NaturezaSPEDContabil_plc As String = "NaturezaSPEDContabil_plc"

    End Class

    ''' <summary>
    ''' Exposes the same ten names as instance properties for COM clients. It is the only nested
    ''' type marked ComClass; the other public nested types are ComVisible(False).
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class PlanoContasColumnNames

        Public ReadOnly Property NumMsc_plc() As String
            Get
                Return ColumnNames.NumMsc_plc
            End Get
        End Property

        Public ReadOnly Property Conta_plc() As String
            Get
                Return ColumnNames.Conta_plc
            End Get
        End Property

        Public ReadOnly Property ResCnt_plc() As String
            Get
                Return ColumnNames.ResCnt_plc
            End Get
        End Property

        Public ReadOnly Property Desc_plc() As String
            Get
                Return ColumnNames.Desc_plc
            End Get
        End Property

        Public ReadOnly Property Tipo_plc() As String
            Get
                Return ColumnNames.Tipo_plc
            End Get
        End Property

        Public ReadOnly Property Anexos_plc() As String
            Get
                Return ColumnNames.Anexos_plc
            End Get
        End Property

        Public ReadOnly Property ContaReduz_plc() As String
            Get
                Return ColumnNames.ContaReduz_plc
            End Get
        End Property

        Public ReadOnly Property Ano_plc() As String
            Get
                Return ColumnNames.Ano_plc
            End Get
        End Property

        Public ReadOnly Property ContaReferencial_plc() As String
            Get
                Return ColumnNames.ContaReferencial_plc
            End Get
        End Property

        Public ReadOnly Property NaturezaSPEDContabil_plc() As String
            Get
                Return ColumnNames.NaturezaSPEDContabil_plc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain holder of one Field per column. Its properties neither create nor check a Field; they
    ''' only store and return what is assigned.
    ''' </summary>
    Private Class MyFields
        Private _NumMsc_plc As Field
        Private _Conta_plc As Field
        Private _ResCnt_plc As Field
        Private _Desc_plc As Field
        Private _Tipo_plc As Field
        Private _Anexos_plc As Field
        Private _ContaReduz_plc As Field
        Private _Ano_plc As Field
        Private _ContaReferencial_plc As Field
        Private _NaturezaSPEDContabil_plc As Field

        Public Property NumMsc_plc() As Field
            Get
                Return _NumMsc_plc
            End Get
            Set(ByVal Value As Field)
                _NumMsc_plc = Value
            End Set
        End Property

        Public Property Conta_plc() As Field
            Get
                Return _Conta_plc
            End Get
            Set(ByVal Value As Field)
                _Conta_plc = Value
            End Set
        End Property

        Public Property ResCnt_plc() As Field
            Get
                Return _ResCnt_plc
            End Get
            Set(ByVal Value As Field)
                _ResCnt_plc = Value
            End Set
        End Property

        Public Property Desc_plc() As Field
            Get
                Return _Desc_plc
            End Get
            Set(ByVal Value As Field)
                _Desc_plc = Value
            End Set
        End Property

        Public Property Tipo_plc() As Field
            Get
                Return _Tipo_plc
            End Get
            Set(ByVal Value As Field)
                _Tipo_plc = Value
            End Set
        End Property

        Public Property Anexos_plc() As Field
            Get
                Return _Anexos_plc
            End Get
            Set(ByVal Value As Field)
                _Anexos_plc = Value
            End Set
        End Property

        Public Property ContaReduz_plc() As Field
            Get
                Return _ContaReduz_plc
            End Get
            Set(ByVal Value As Field)
                _ContaReduz_plc = Value
            End Set
        End Property

        Public Property Ano_plc() As Field
            Get
                Return _Ano_plc
            End Get
            Set(ByVal Value As Field)
                _Ano_plc = Value
            End Set
        End Property

        Public Property ContaReferencial_plc() As Field
            Get
                Return _ContaReferencial_plc
            End Get
            Set(ByVal Value As Field)
                _ContaReferencial_plc = Value
            End Set
        End Property

        Public Property NaturezaSPEDContabil_plc() As Field
            Get
                Return _NaturezaSPEDContabil_plc
            End Get
            Set(ByVal Value As Field)
                _NaturezaSPEDContabil_plc = Value
            End Set
        End Property
    End Class
#End Region	

#Region "Properties" 
        ''' <summary>
        ''' Typed accessors: each one passes the column's Field slot and name to Getfield and then
        ''' reads or writes through the base typed helper, here GetShort and setshort for the
        ''' SmallInt column.
        ''' </summary>
        Public Overridable Property NumMsc_plc() As Int16
            Get
                Return Me.GetShort(Me.Getfield(fields.NumMsc_plc, "NumMsc_plc"))
            End Get
            Set(ByVal Value As Int16)
                Me.setshort (Me.Getfield(fields.NumMsc_plc, "NumMsc_plc"), Value)
            End Set
        End Property

        Public Overridable Property Conta_plc() As String
            Get
                Return Me.GetString(Me.Getfield(fields.Conta_plc, "Conta_plc"))
            End Get
            Set(ByVal Value As String)
                Me.setstring (Me.Getfield(fields.Conta_plc, "Conta_plc"), Value)
            End Set
        End Property

        Public Overridable Property ResCnt_plc() As String
            Get
                Return Me.GetString(Me.Getfield(fields.ResCnt_plc, "ResCnt_plc"))
            End Get
            Set(ByVal Value As String)
                Me.setstring (Me.Getfield(fields.ResCnt_plc, "ResCnt_plc"), Value)
            End Set
        End Property

        Public Overridable Property Desc_plc() As String
            Get
                Return Me.GetString(Me.Getfield(fields.Desc_plc, "Desc_plc"))
            End Get
            Set(ByVal Value As String)
                Me.setstring (Me.Getfield(fields.Desc_plc, "Desc_plc"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte accessors for a TinyInt column, reading through GetByte and writing through
        ''' setbyte.
        ''' </summary>
        Public Overridable Property Tipo_plc() As Byte
            Get
                Return Me.GetByte(Me.Getfield(fields.Tipo_plc, "Tipo_plc"))
            End Get
            Set(ByVal Value As Byte)
                Me.setbyte (Me.Getfield(fields.Tipo_plc, "Tipo_plc"), Value)
            End Set
        End Property

        Public Overridable Property Anexos_plc() As Byte
            Get
                Return Me.GetByte(Me.Getfield(fields.Anexos_plc, "Anexos_plc"))
            End Get
            Set(ByVal Value As Byte)
                Me.setbyte (Me.Getfield(fields.Anexos_plc, "Anexos_plc"), Value)
            End Set
        End Property

        Public Overridable Property ContaReduz_plc() As Integer
            Get
                Return Me.GetInteger(Me.Getfield(fields.ContaReduz_plc, "ContaReduz_plc"))
            End Get
            Set(ByVal Value As Integer)
                Me.setinteger (Me.Getfield(fields.ContaReduz_plc, "ContaReduz_plc"), Value)
            End Set
        End Property

        Public Overridable Property Ano_plc() As Int16
            Get
                Return Me.GetShort(Me.Getfield(fields.Ano_plc, "Ano_plc"))
            End Get
            Set(ByVal Value As Int16)
                Me.setshort (Me.Getfield(fields.Ano_plc, "Ano_plc"), Value)
            End Set
        End Property

        Public Overridable Property ContaReferencial_plc() As String
            Get
                Return Me.GetString(Me.Getfield(fields.ContaReferencial_plc, "ContaReferencial_plc"))
            End Get
            Set(ByVal Value As String)
                Me.setstring (Me.Getfield(fields.ContaReferencial_plc, "ContaReferencial_plc"), Value)
            End Set
        End Property

        Public Overridable Property NaturezaSPEDContabil_plc() As String
            Get
                Return Me.GetString(Me.Getfield(fields.NaturezaSPEDContabil_plc, "NaturezaSPEDContabil_plc"))
            End Get
            Set(ByVal Value As String)
                Me.setstring (Me.Getfield(fields.NaturezaSPEDContabil_plc, "NaturezaSPEDContabil_plc"), Value)
            End Set
        End Property


#Region "String Properties" 

        ''' <summary>
        ''' String form of NumMsc_plc. A null column reads as empty, and writing an empty string
        ''' stores null instead of parsing. VB string equality treats Nothing as empty, so assigning
        ''' Nothing also sets the column null. Any other text is converted by SetShortAsString and
        ''' written through the typed property.
        ''' </summary>
        Public Overridable Property s_NumMsc_plc() As String
            Get
                If Me.IsColumnNull("NumMsc_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.Getfield(fields.NumMsc_plc, "NumMsc_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NumMsc_plc")
                Else
                    NumMsc_plc = Me.SetShortAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Conta_plc() As String
            Get
                If Me.IsColumnNull("Conta_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.Getfield(fields.Conta_plc, "Conta_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                ' Empty text stores null here even for Conta_plc, which ValidaDadosNotNull
                ' requires in an info object. This property does not run that check.
                If String.Empty = value Then
                    Me.SetColumnNull("Conta_plc")
                Else
                    Conta_plc = Me.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_ResCnt_plc() As String
            Get
                If Me.IsColumnNull("ResCnt_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.Getfield(fields.ResCnt_plc, "ResCnt_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ResCnt_plc")
                Else
                    ResCnt_plc = Me.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Desc_plc() As String
            Get
                If Me.IsColumnNull("Desc_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.Getfield(fields.Desc_plc, "Desc_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Desc_plc")
                Else
                    Desc_plc = Me.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern for a Byte column: s_Tipo_plc = "3" goes through SetByteAsString and then
        ''' Tipo_plc, while s_Tipo_plc = "" sets the column null.
        ''' </summary>
        Public Overridable Property s_Tipo_plc() As String
            Get
                If Me.IsColumnNull("Tipo_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.Getfield(fields.Tipo_plc, "Tipo_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Tipo_plc")
                Else
                    Tipo_plc = Me.SetByteAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Anexos_plc() As String
            Get
                If Me.IsColumnNull("Anexos_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.Getfield(fields.Anexos_plc, "Anexos_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Anexos_plc")
                Else
                    Anexos_plc = Me.SetByteAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Integer column handled the same way. Reading a null ContaReduz_plc through this property
        ''' returns an empty string rather than calling GetIntegerAsString.
        ''' </summary>
        Public Overridable Property s_ContaReduz_plc() As String
            Get
                If Me.IsColumnNull("ContaReduz_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(Me.Getfield(fields.ContaReduz_plc, "ContaReduz_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ContaReduz_plc")
                Else
                    ContaReduz_plc = Me.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Ano_plc is a key column but follows the same rules as the others: empty text sets it
        ''' null.
        ''' </summary>
        Public Overridable Property s_Ano_plc() As String
            Get
                If Me.IsColumnNull("Ano_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.Getfield(fields.Ano_plc, "Ano_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Ano_plc")
                Else
                    Ano_plc = Me.SetShortAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_ContaReferencial_plc() As String
            Get
                If Me.IsColumnNull("ContaReferencial_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.Getfield(fields.ContaReferencial_plc, "ContaReferencial_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ContaReferencial_plc")
                Else
                    ContaReferencial_plc = Me.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_NaturezaSPEDContabil_plc() As String
            Get
                If Me.IsColumnNull("NaturezaSPEDContabil_plc") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.Getfield(fields.NaturezaSPEDContabil_plc, "NaturezaSPEDContabil_plc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NaturezaSPEDContabil_plc")
                Else
                    NaturezaSPEDContabil_plc = Me.SetStringAsString(Value)
                End If
            End Set
        End Property


#End Region  


#End Region  

#Region "Where Clause"
''' <summary>
''' Describes the conditions of one joined table by wrapping the JoinParameter stored under an alias
''' in JoinsProxy. The column properties cache JoinConditions taken from the tear-off, and
''' AddJoinCondition links a column of another joined alias. AddResultColumn and ClearResultColumn
''' edit the columns returned from the joined table.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinClause

    #Region "TearOff's class"

    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, each property first looks in JoinConditions by
    ''' column name and reuses any existing condition. Reading the same column twice therefore never
    ''' adds a second condition to the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

    
        Public ReadOnly Property NumMsc_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                ' Lookups here use the bare column name, while JoinClause.AddJoinCondition looks
                ' up keys of the form [alias].[column].
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMsc_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumMsc_plc)
                Else
                    ' A new condition takes only the column name and the parameter from this
                    ' table. The remaining arguments are fixed: an empty string, operand EQUAL,
                    ' False and two Nothing values.
                    where = New JoinCondition(ColumnNames.NumMsc_plc, Parameters.NumMsc_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property Conta_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.Conta_plc)
                Else
                    where = New JoinCondition(ColumnNames.Conta_plc, Parameters.Conta_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property ResCnt_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ResCnt_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.ResCnt_plc)
                Else
                    where = New JoinCondition(ColumnNames.ResCnt_plc, Parameters.ResCnt_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property Desc_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.Desc_plc)
                Else
                    where = New JoinCondition(ColumnNames.Desc_plc, Parameters.Desc_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.Tipo_plc)
                Else
                    where = New JoinCondition(ColumnNames.Tipo_plc, Parameters.Tipo_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.Anexos_plc)
                Else
                    where = New JoinCondition(ColumnNames.Anexos_plc, Parameters.Anexos_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property ContaReduz_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaReduz_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.ContaReduz_plc)
                Else
                    where = New JoinCondition(ColumnNames.ContaReduz_plc, Parameters.ContaReduz_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property Ano_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.Ano_plc)
                Else
                    where = New JoinCondition(ColumnNames.Ano_plc, Parameters.Ano_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property ContaReferencial_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaReferencial_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.ContaReferencial_plc)
                Else
                    where = New JoinCondition(ColumnNames.ContaReferencial_plc, Parameters.ContaReferencial_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property

        Public ReadOnly Property NaturezaSPEDContabil_plc() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NaturezaSPEDContabil_plc) Then
                    where = Me._clause.JoinConditions(ColumnNames.NaturezaSPEDContabil_plc)
                Else
                    where = New JoinCondition(ColumnNames.NaturezaSPEDContabil_plc, Parameters.NaturezaSPEDContabil_plc, "", WhereParameter.Operand.EQUAL, False, Nothing, Nothing)
                    Me._clause.AddJoinCondition(where)
                End If
                    
                Return where
            End Get
        End Property


        ''' <summary>
        ''' Holds the JoinParameter itself rather than a JoinClause, so the conditions live in the
        ''' parameter's dictionary and outlast this tear-off.
        ''' </summary>
        Private _clause as JoinParameter
    End Class
    #End Region	

    ''' <summary>
    ''' JoinsProxy.Item creates a new instance on every lookup, so all lasting state sits in the
    ''' JoinParameter passed here.
    ''' </summary>
    Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
    End Sub

   
    ''' <summary>
    ''' Tear-off made on the first read and bound to the same JoinParameter.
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
    ''' Adds a column of the joined table to the result, by name, through the JoinParameter.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub
    
    ''' <summary>
    ''' Removes every join condition, including those reached through the column properties.
    ''' Cached J fields in this instance are set back to Nothing too.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        Me._joinparameter.JoinConditions.Clear()
        Me._NumMsc_plc_J = Nothing
        Me._Conta_plc_J = Nothing
        Me._ResCnt_plc_J = Nothing
        Me._Desc_plc_J = Nothing
        Me._Tipo_plc_J = Nothing
        Me._Anexos_plc_J = Nothing
        Me._ContaReduz_plc_J = Nothing
        Me._Ano_plc_J = Nothing
        Me._ContaReferencial_plc_J = Nothing
        Me._NaturezaSPEDContabil_plc_J = Nothing
    End Sub

    
    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
        Dim parameterName as String = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"            
if Me._joinparameter.JoinConditions.ContainsKey(parameterName) Then
return Me._joinparameter.JoinConditions (parameterName)
        End If

        Dim join As JoinCondition = New JoinCondition(parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        Me._joinparameter.AddJoinCondition(join)

        return join
    End Function
    
    
    ''' <summary>
    ''' Caches the tear-off result. The tear-off itself reuses conditions by column name, so a fresh
    ''' JoinClause from JoinsProxy still reaches the same condition.
    ''' </summary>
    Public ReadOnly Property NumMsc_plc() As JoinCondition 
        Get
            If _NumMsc_plc_J Is Nothing Then
                _NumMsc_plc_J = TearOff.NumMsc_plc
            End If
            Return _NumMsc_plc_J
        End Get
    End Property

    Public ReadOnly Property Conta_plc() As JoinCondition 
        Get
            If _Conta_plc_J Is Nothing Then
                _Conta_plc_J = TearOff.Conta_plc
            End If
            Return _Conta_plc_J
        End Get
    End Property

    Public ReadOnly Property ResCnt_plc() As JoinCondition 
        Get
            If _ResCnt_plc_J Is Nothing Then
                _ResCnt_plc_J = TearOff.ResCnt_plc
            End If
            Return _ResCnt_plc_J
        End Get
    End Property

    Public ReadOnly Property Desc_plc() As JoinCondition 
        Get
            If _Desc_plc_J Is Nothing Then
                _Desc_plc_J = TearOff.Desc_plc
            End If
            Return _Desc_plc_J
        End Get
    End Property

    Public ReadOnly Property Tipo_plc() As JoinCondition 
        Get
            If _Tipo_plc_J Is Nothing Then
                _Tipo_plc_J = TearOff.Tipo_plc
            End If
            Return _Tipo_plc_J
        End Get
    End Property

    Public ReadOnly Property Anexos_plc() As JoinCondition 
        Get
            If _Anexos_plc_J Is Nothing Then
                _Anexos_plc_J = TearOff.Anexos_plc
            End If
            Return _Anexos_plc_J
        End Get
    End Property

    Public ReadOnly Property ContaReduz_plc() As JoinCondition 
        Get
            If _ContaReduz_plc_J Is Nothing Then
                _ContaReduz_plc_J = TearOff.ContaReduz_plc
            End If
            Return _ContaReduz_plc_J
        End Get
    End Property

    Public ReadOnly Property Ano_plc() As JoinCondition 
        Get
            If _Ano_plc_J Is Nothing Then
                _Ano_plc_J = TearOff.Ano_plc
            End If
            Return _Ano_plc_J
        End Get
    End Property

    Public ReadOnly Property ContaReferencial_plc() As JoinCondition 
        Get
            If _ContaReferencial_plc_J Is Nothing Then
                _ContaReferencial_plc_J = TearOff.ContaReferencial_plc
            End If
            Return _ContaReferencial_plc_J
        End Get
    End Property

    Public ReadOnly Property NaturezaSPEDContabil_plc() As JoinCondition 
        Get
            If _NaturezaSPEDContabil_plc_J Is Nothing Then
                _NaturezaSPEDContabil_plc_J = TearOff.NaturezaSPEDContabil_plc
            End If
            Return _NaturezaSPEDContabil_plc_J
        End Get
    End Property


    ''' <summary>
    ''' Per-instance caches, cleared by ClearJoinConditions. They last only as long as the
    ''' JoinClause that JoinsProxy.Item returned.
    ''' </summary>
    Private _NumMsc_plc_J As JoinCondition = Nothing
    Private _Conta_plc_J As JoinCondition = Nothing
    Private _ResCnt_plc_J As JoinCondition = Nothing
    Private _Desc_plc_J As JoinCondition = Nothing
    Private _Tipo_plc_J As JoinCondition = Nothing
    Private _Anexos_plc_J As JoinCondition = Nothing
    Private _ContaReduz_plc_J As JoinCondition = Nothing
    Private _Ano_plc_J As JoinCondition = Nothing
    Private _ContaReferencial_plc_J As JoinCondition = Nothing
    Private _NaturezaSPEDContabil_plc_J As JoinCondition = Nothing
    
    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' List of join parameters keyed by alias, shared with the Query through the entity's Joins
''' property.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _ 
Public Class JoinsProxy
    Inherits ListJoinsParameter
    
    ''' <summary>
    ''' Returns a new JoinClause over the stored JoinParameter for a known alias, and Nothing for an
    ''' unknown one. Chaining a column property onto an unknown alias therefore raises a
    ''' NullReferenceException.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item (ByVal JoinedAlias as String) As JoinClause
        Get
            If MyBase.Contains (JoinedAlias) Then
                Return new JoinClause(MyBase.Item(JoinedAlias))
            End If
            
            Return Nothing
        End Get
    End Property
End Class

''' <summary>
''' Set on the first read of Joins and registered with the Query at that moment.
''' </summary>
Private _joins As JoinsProxy = Nothing
#End Region	
End Class
